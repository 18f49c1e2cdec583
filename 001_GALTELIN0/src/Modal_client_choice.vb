''' <summary>
''' Lets the user pick a client from the client file; ClientCode is the code of the chosen one.
''' </summary>
Public Class Modal_client_choice

    Private Clienti() As PublicStructures.Customer

    Public ReadOnly Property ClientCode As String
        Get
            If ComboClient.SelectedIndex < 0 Then Return ""
            Return Clienti(ComboClient.SelectedIndex).CustCode
        End Get
    End Property

    Private Sub Modal_client_choice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Clienti = DataBaseFunctions.GetAllClientData().Where(Function(c) c.CustName <> "").ToArray()
        For Each Cliente In Clienti
            ComboClient.Items.Add(Cliente.CustCode & " - " & Cliente.CustName & " " & Cliente.CustSurname)
        Next
    End Sub
End Class
