''' <summary>
''' Asks for the Alpha Vantage key and keeps it in the saved user settings (AV_API), where the
''' symbol search and the price look-ups read it.
''' </summary>
Public Class Modal_Alpha_Vantage

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Dim settings As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        settings.AV_API = TxtApiKey.Text
        DataBaseFunctions.SaveUserSettings(settings)
    End Sub
End Class
