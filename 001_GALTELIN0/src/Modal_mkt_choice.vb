''' <summary>
''' Exposes ComboMkt's current text as the MarketOfChoice string property.
''' </summary>
Public Class Modal_mkt_choice
    Public Property MarketOfChoice As String
        Get
            ' Read afresh on each access; the property keeps no value itself.
            Return ComboMkt.Text
        End Get
        Set(value As String)

        End Set
    End Property
End Class
