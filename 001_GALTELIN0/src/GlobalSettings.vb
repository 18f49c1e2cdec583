' A settings form that loads saved user settings into its controls, lets the user edit them, and
' writes them back through DataBaseFunctions. On load, GetSavedUserSettings fills every box and
' checkbox. On save, the same controls are read back into a UserSettings value and handed to
' SaveUserSettings, so a field added to one of these two methods needs a matching line in the
' other. Checkboxes are stored as the integers 1 and 0. The three weight boxes keep a live total
' in ttlWgh through their TextChanged handlers.
Imports System.Security.AccessControl
Imports EvteRio.Windows.iGridLib


Public Class GlobalSettings
    ''' <summary>
    ''' Applies one chosen folder to the default folder box and to all thirteen per-file path boxes
    ''' at once; the Default...File name boxes are left as they are.
    ''' </summary>
    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
        ' Cancelling the dialog leaves every path box unchanged.
        If FolderBrowser.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim SelectedFolder As String = FolderBrowser.SelectedPath
        DefaultFolder.Text = SelectedFolder
        MkdbPath.Text = SelectedFolder
        MkrpPath.Text = SelectedFolder
        AmrpPath.Text = SelectedFolder
        ClrpPath.Text = SelectedFolder
        CldbPath.Text = SelectedFolder
        EfrvPath.Text = SelectedFolder
        RfctPath.Text = SelectedFolder
        OptpPath.Text = SelectedFolder
        CptfPath.Text = SelectedFolder
        efaaPath.Text = SelectedFolder
        fnduPath.Text = SelectedFolder
        fndbPath.Text = SelectedFolder
        fxdbPath.Text = SelectedFolder
    End Sub
    Private Sub btnSaveSettings_Click(sender As Object, e As EventArgs) Handles btnSaveSettings.Click

        ' Builds the settings value field by field from the controls, in the same field order that
        ' the Load handler reads them back.
        Dim settings As PublicStructures.UserSettings
        settings.DfltFolder = DefaultFolder.Text
        settings.MkdbFile = DefaultMkdbFile.Text
        settings.MkdbPath = MkdbPath.Text
        settings.MkrpFile = DefaultMkrpFile.Text
        settings.MkrpPath = MkrpPath.Text
        settings.AmrpFile = DefaultAmrpFile.Text
        settings.AmrpPath = AmrpPath.Text
        settings.ClrpFile = DefaultClrpFile.Text
        settings.ClrpPath = ClrpPath.Text
        settings.CldbFile = DefaultCldbFile.Text
        settings.CldbPath = CldbPath.Text
        settings.EfrvFile = DefaultEfrvFile.Text
        settings.EfrvPath = EfrvPath.Text
        settings.RfctFile = DefaultRfctFile.Text
        settings.RfctPath = RfctPath.Text
        settings.OptpFile = DefaultOptpFile.Text
        settings.OptpPath = OptpPath.Text
        settings.CptfFile = DefaultCptfFile.Text
        settings.CptfPath = CptfPath.Text
        settings.EfaaFile = DefaultEfaaFile.Text
        settings.EfaaPath = efaaPath.Text
        settings.FnduFile = DefaultFnduFile.Text
        settings.FnduPath = fnduPath.Text
        settings.FndbFile = DefaultFndbFile.Text
        settings.FndbPath = fndbPath.Text
        settings.FxdbFile = DefaultFxDbFile.Text
        settings.FxdbPath = fxdbPath.Text
        ' Each checkbox becomes 1 when checked and 0 otherwise; this 1/0 encoding is what the Load
        ' handler tests for with "= 1".
        If CheckP1.Checked = True Then
            settings.P1 = 1
        Else settings.P1 = 0
        End If
        If CheckP2.Checked = True Then
            settings.P2 = 1
        Else settings.P2 = 0
        End If
        If CheckP3.Checked = True Then
            settings.P3 = 1
        Else settings.P3 = 0
        End If
        If CheckP4.Checked = True Then
            settings.P4 = 1
        Else settings.P4 = 0
        End If
        If CheckP5.Checked = True Then
            settings.P5 = 1
        Else settings.P5 = 0
        End If
        If CheckP6.Checked = True Then
            settings.P6 = 1
        Else settings.P6 = 0
        End If
        If CheckP7.Checked = True Then
            settings.P7 = 1
        Else settings.P7 = 0
        End If
        If CheckMktRsk1.Checked = True Then
            settings.M1 = 1
        Else settings.M1 = 0
        End If
        If CheckMktRsk2.Checked = True Then
            settings.M2 = 1
        Else settings.M2 = 0
        End If
        If CheckMktRsk3.Checked = True Then
            settings.M3 = 1
        Else settings.M3 = 0
        End If
        If CheckMktRsk4.Checked = True Then
            settings.M4 = 1
        Else settings.M4 = 0
        End If
        If CheckMktRsk5.Checked = True Then
            settings.M5 = 1
        Else settings.M5 = 0
        End If
        ' CInt raises an exception when the text is not numeric, for example an empty box, so the
        ' handler stops here and SaveUserSettings is never reached; the same holds for the four
        ' CInt conversions below.
        settings.EncryptionKey = CInt(SecurityKey.Text)
        settings.UserRole = txtContactRole.Text
        settings.UserName = txtContactName.Text
        settings.UserPhone = txtContactPhone.Text
        settings.UserEmail = txtContactMail.Text
        settings.UserCompany = txtContactCompany.Text
        settings.Row1 = txtDisclaimer1.Text
        settings.Row2 = txtDisclaimer2.Text
        settings.Row3 = txtDisclaimer3.Text
        settings.Row4 = txtDisclaimer4.Text
        settings.Row5 = txtDisclaimer5.Text
        settings.Row6 = txtDisclaimer6.Text
        ' Portfolio point values and the three weights are stored as integers; CInt rounds
        ' fractional text with banker's rounding, so "2.5" is saved as 2.
        settings.PointSelected = CInt(txtSelectedPortfolio.Text)
        settings.PointGeneric = CInt(txtOtherPortfolios.Text)
        settings.RTwgh = CInt(RTwgh.Text)
        settings.RCwgh = CInt(RCwgh.Text)
        settings.COwgh = CInt(COwgh.Text)
        settings.FreeTrial = txtFreeTrial.Text
        settings.AV_API = txtApiKey.Text
        ' Hands the complete settings value to the database layer; nothing is persisted before
        ' this call.
        DataBaseFunctions.SaveUserSettings(settings)
    End Sub
    ''' <summary>
    ''' Runs when the form opens so that it shows the currently saved values; it mirrors
    ''' btnSaveSettings_Click field for field.
    ''' </summary>
    Private Sub GlobalSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim settings As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        DefaultFolder.Text = settings.DfltFolder
        DefaultMkdbFile.Text = settings.MkdbFile
        MkdbPath.Text = settings.MkdbPath
        DefaultMkrpFile.Text = settings.MkrpFile
        MkrpPath.Text = settings.MkrpPath
        DefaultAmrpFile.Text = settings.AmrpFile
        AmrpPath.Text = settings.AmrpPath
        DefaultClrpFile.Text = settings.ClrpFile
        ClrpPath.Text = settings.ClrpPath
        DefaultCldbFile.Text = settings.CldbFile
        CldbPath.Text = settings.CldbPath
        DefaultEfrvFile.Text = settings.EfrvFile
        EfrvPath.Text = settings.EfrvPath
        DefaultRfctFile.Text = settings.RfctFile
        RfctPath.Text = settings.RfctPath
        DefaultOptpFile.Text = settings.OptpFile
        OptpPath.Text = settings.OptpPath
        DefaultCptfFile.Text = settings.CptfFile
        CptfPath.Text = settings.CptfPath
        DefaultEfaaFile.Text = settings.EfaaFile
        efaaPath.Text = settings.EfaaPath
        DefaultFnduFile.Text = settings.FnduFile
        fnduPath.Text = settings.FnduPath
        DefaultFndbFile.Text = settings.FndbFile
        fndbPath.Text = settings.FndbPath
        DefaultFxDbFile.Text = settings.FxdbFile
        fxdbPath.Text = settings.FxdbPath
        ' Any stored value other than 1 leaves the box unchecked, so only 1 counts as enabled.
        If settings.P1 = 1 Then
            CheckP1.Checked = True
        Else CheckP1.Checked = False
        End If
        If settings.P2 = 1 Then
            CheckP2.Checked = True
        Else CheckP2.Checked = False
        End If
        If settings.P3 = 1 Then
            CheckP3.Checked = True
        Else CheckP3.Checked = False
        End If
        If settings.P4 = 1 Then
            CheckP4.Checked = True
        Else CheckP4.Checked = False
        End If
        If settings.P5 = 1 Then
            CheckP5.Checked = True
        Else CheckP5.Checked = False
        End If
        If settings.P6 = 1 Then
            CheckP6.Checked = True
        Else CheckP6.Checked = False
        End If
        If settings.P7 = 1 Then
            CheckP7.Checked = True
        Else CheckP7.Checked = False
        End If
        If settings.M1 = 1 Then
            ' The string "True" or "False" is converted implicitly to the Boolean that Checked
            ' expects, so these boxes end up in the same state as the P checkboxes above.
            CheckMktRsk1.Checked = "True"
        Else CheckMktRsk1.Checked = "False"
        End If
        If settings.M2 = 1 Then
            CheckMktRsk2.Checked = "True"
        Else CheckMktRsk2.Checked = "False"
        End If
        If settings.M3 = 1 Then
            CheckMktRsk3.Checked = "True"
        Else CheckMktRsk3.Checked = "False"
        End If
        If settings.M4 = 1 Then
            CheckMktRsk4.Checked = "True"
        Else CheckMktRsk4.Checked = "False"
        End If
        If settings.M5 = 1 Then
            CheckMktRsk5.Checked = "True"
        Else CheckMktRsk5.Checked = "False"
        End If
        ' Numbers are shown as text so that the save handler's CInt can read them back unchanged.
        SecurityKey.Text = CStr(settings.EncryptionKey)
        txtContactRole.Text = settings.UserRole
        txtContactName.Text = settings.UserName
        txtContactPhone.Text = settings.UserPhone
        txtContactMail.Text = settings.UserEmail
        txtContactCompany.Text = settings.UserCompany
        txtDisclaimer1.Text = settings.Row1
        txtDisclaimer2.Text = settings.Row2
        txtDisclaimer3.Text = settings.Row3
        txtDisclaimer4.Text = settings.Row4
        txtDisclaimer5.Text = settings.Row5
        txtDisclaimer6.Text = settings.Row6
        txtSelectedPortfolio.Text = CStr(settings.PointSelected)
        txtOtherPortfolios.Text = CStr(settings.PointGeneric)
        ' Setting these three boxes raises their TextChanged events, so ttlWgh is recomputed after
        ' each one and shows the full sum once COwgh is filled.
        RTwgh.Text = CStr(settings.RTwgh)
        RCwgh.Text = CStr(settings.RCwgh)
        COwgh.Text = CStr(settings.COwgh)
        txtFreeTrial.Text = settings.FreeTrial
        txtApiKey.Text = settings.AV_API
    End Sub

    ''' <summary>
    ''' Sums the three weight boxes into ttlWgh as a live check on the weights the user has entered.
    ''' </summary>
    Private Sub TotalWghts()
        ' The locals start at 0, so an empty box adds nothing to the sum.
        Dim RTw, RCw, COw As Integer
        If RTwgh.Text <> "" Then
            ' Non-numeric text also counts as 0 here, so typing never raises an error, unlike the
            ' CInt calls in the save handler.
            If IsNumeric(RTwgh.Text) Then RTw = CInt(RTwgh.Text) Else RTw = 0
        End If
        If RCwgh.Text <> "" Then
            If IsNumeric(RCwgh.Text) Then RCw = CInt(RCwgh.Text) Else RCw = 0
        End If
        If COwgh.Text <> "" Then
            If IsNumeric(COwgh.Text) Then COw = CInt(COwgh.Text) Else COw = 0
        End If

        ' Example: RTwgh "50", RCwgh "30", COwgh empty gives 50 + 30 + 0, so ttlWgh shows "80".
        ttlWgh.Text = CStr(RTw + RCw + COw)

    End Sub

    ''' <summary>
    ''' Each of the three weight boxes recalculates the total on every keystroke, so ttlWgh always
    ''' reflects the current text of all three.
    ''' </summary>
    Private Sub RTwgh_TextChanged(sender As Object, e As EventArgs) Handles RTwgh.TextChanged
        TotalWghts()
    End Sub

    Private Sub RCwgh_TextChanged(sender As Object, e As EventArgs) Handles RCwgh.TextChanged
        TotalWghts()
    End Sub

    Private Sub COwgh_TextChanged(sender As Object, e As EventArgs) Handles COwgh.TextChanged
        TotalWghts()
    End Sub
End Class
