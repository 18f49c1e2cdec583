''' <summary>
''' On a Button1 click, loads the saved FX rates through GetSavedFxList, passing True.
''' </summary>
Public Class TassiFX

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim resu() As PublicStructures.FxRates = DataBaseFunctions.GetSavedFxList(True)

    End Sub
End Class
