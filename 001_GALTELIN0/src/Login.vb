''' <summary>
''' Sign-in to the vendor's data service. The subscriber page is read through URLLogin and
''' ParseUserData; only a matching address and password with an expiry not yet passed set the
''' main form's status to "Connected", which UserStatus and CheckLogin read.
''' </summary>
Public Class Login

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Dim Utente As PublicStructures.EfUser = WebFunctions.ParseUserData(WebFunctions.GetHtmlCode(WebFunctions.URLLogin(TxtMail.Text)))
        If TxtMail.Text <> "" And Utente.UserMail = TxtMail.Text And Utente.UserPwd = TxtPwd.Text And Utente.UserExpiry >= Today Then
            frmMain.Tools_Status.Text = "Connected"
            Me.Close()
        Else
            MsgBox("Log-in non riuscito: indirizzo, password o abbonamento non validi", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
End Class
