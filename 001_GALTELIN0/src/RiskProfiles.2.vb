' Fills the risk profile form's seven numbered groups of controls from a saved client risk profile
' file. The file path comes from the saved user settings. If that file is missing, the user may
' browse for another, and loading stops unless an existing file results. Each line of the file is
' parsed into one profile record and stored in an array slot chosen by its own profile number, so
' profiles may appear in any order. After the whole file is read, slots 1 to 7 are copied into the
' matching text boxes, combo boxes, rule check boxes and priority text.
Partial Public Class RiskProfiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs top to bottom with no return value. Its only effects are the state of the open-file
    ''' dialog and the values shown in the form's controls.
    ''' </summary>
    Private Sub LoadClientRiskProfileSettings()
        Dim UserSettings As PublicStructures.UserSettings
        ' The saved settings supply both the folder and the file name. Nothing else from them is
        ' used here.
        UserSettings = DataBaseFunctions.GetSavedUserSettings

        ' Setting InitialDirectory as well makes a browse dialog, if one is shown, open in the
        ' configured folder.
        OpenFileClrp.InitialDirectory = UserSettings.ClrpPath
        ' The path is the folder and file name joined with a backslash. For example, folder
        ' "Profiles" and file "risk.txt" give "Profiles\risk.txt". The dialog's FileName doubles
        ' as the variable holding the chosen path.
        OpenFileClrp.FileName = OpenFileClrp.InitialDirectory & "\" & UserSettings.ClrpFile

        ' Only a missing default file leads to the prompt. An existing file is read directly, with
        ' no question asked.
        If FileIO.FileSystem.FileExists(OpenFileClrp.FileName) = False Then
            ' The three answers lead to different paths. Yes opens the browser. No leaves at once.
            ' Cancel falls through unchanged to the second existence check below, which then exits
            ' because the path is still missing.
            Dim result As DialogResult = MessageBox.Show("Do you want to browse your disk?", "Default Clrp file not found", MessageBoxButtons.YesNoCancel)

            If result = DialogResult.Yes Then
                ' ShowDialog's own result is ignored. If the user cancels the browser, FileName
                ' keeps the missing default path, and the check below stops the load. A picked
                ' file replaces FileName.
                OpenFileClrp.ShowDialog()
            End If
            If result = DialogResult.No Then
                Exit Sub
            End If

        End If

        Dim sFile As String = OpenFileClrp.FileName
        ' This second check covers every route through the prompt: Cancel, a cancelled browse, or
        ' a browse that ends on a path that does not exist. Without it the StreamReader would
        ' throw on a missing file.
        If FileIO.FileSystem.FileExists(OpenFileClrp.FileName) = False Then
            Exit Sub
        End If
        ' The whole file is read in one pass before any control is touched. A file with no lines
        ' leaves every slot at its default value, and those defaults are then shown.
        Using stream As New IO.StreamReader(sFile)
        Dim ClientRiskProfile As PublicStructures.ClientRiskProfile
        Dim ReadLine As String
        ' The array has eight slots, 0 to 7. Slot 0 is filled if a line carries profile number 0
        ' but is never displayed. Numbers 1 to 7 map directly to the control groups with suffix 1
        ' to 7.
        Dim RiskProfilesList(7) As PublicStructures.ClientRiskProfile

        ' EndOfStream is tested before each read, so an empty file skips the loop entirely.
        Do While stream.EndOfStream = False
            ReadLine = stream.ReadLine
            ' Each line is treated as one complete profile. A blank or malformed line is handed to
            ' the parser just like any other.
            ClientRiskProfile = DataBaseFunctions.ParseClientRiskProfile(ReadLine)
            ' The parsed profile number picks the slot, and every field is copied into it. A
            ' second line with the same number overwrites the first, so the last line wins. A
            ' number outside 0 to 7 raises IndexOutOfRangeException and stops the load partway.
            RiskProfilesList(ClientRiskProfile.ProfileNum).ProfileNum = ClientRiskProfile.ProfileNum
            RiskProfilesList(ClientRiskProfile.ProfileNum).Risk1Min = ClientRiskProfile.Risk1Min
            RiskProfilesList(ClientRiskProfile.ProfileNum).Risk2Min = ClientRiskProfile.Risk2Min
            RiskProfilesList(ClientRiskProfile.ProfileNum).Risk3Min = ClientRiskProfile.Risk3Min
            RiskProfilesList(ClientRiskProfile.ProfileNum).Risk4Min = ClientRiskProfile.Risk4Min
            RiskProfilesList(ClientRiskProfile.ProfileNum).Risk5Min = ClientRiskProfile.Risk5Min
            RiskProfilesList(ClientRiskProfile.ProfileNum).Risk1Max = ClientRiskProfile.Risk1Max
            RiskProfilesList(ClientRiskProfile.ProfileNum).Risk2Max = ClientRiskProfile.Risk2Max
            RiskProfilesList(ClientRiskProfile.ProfileNum).Risk3Max = ClientRiskProfile.Risk3Max
            RiskProfilesList(ClientRiskProfile.ProfileNum).Risk4Max = ClientRiskProfile.Risk4Max
            RiskProfilesList(ClientRiskProfile.ProfileNum).Risk5Max = ClientRiskProfile.Risk5Max
            RiskProfilesList(ClientRiskProfile.ProfileNum).SigmaMax = ClientRiskProfile.SigmaMax
            RiskProfilesList(ClientRiskProfile.ProfileNum).VarConf = ClientRiskProfile.VarConf
            RiskProfilesList(ClientRiskProfile.ProfileNum).VarTime = ClientRiskProfile.VarTime
            RiskProfilesList(ClientRiskProfile.ProfileNum).VarMax = ClientRiskProfile.VarMax
            RiskProfilesList(ClientRiskProfile.ProfileNum).Rule1ON = ClientRiskProfile.Rule1ON
            RiskProfilesList(ClientRiskProfile.ProfileNum).Rule2ON = ClientRiskProfile.Rule2ON
            RiskProfilesList(ClientRiskProfile.ProfileNum).Rule3ON = ClientRiskProfile.Rule3ON
            RiskProfilesList(ClientRiskProfile.ProfileNum).Priority = ClientRiskProfile.Priority

        Loop
        ' Profile 1 fills the controls ending in P1 and the rule boxes A1, B1 and C1. Each later
        ' block repeats the same mapping for its own profile number.
        Risk1P1min.Text = RiskProfilesList(1).Risk1Min
        Risk2P1min.Text = RiskProfilesList(1).Risk2Min
        Risk3P1min.Text = RiskProfilesList(1).Risk3Min
        Risk4P1min.Text = RiskProfilesList(1).Risk4Min
        Risk5P1min.Text = RiskProfilesList(1).Risk5Min
        Risk1P1max.Text = RiskProfilesList(1).Risk1Max
        Risk2P1max.Text = RiskProfilesList(1).Risk2Max
        Risk3P1max.Text = RiskProfilesList(1).Risk3Max
        Risk4P1max.Text = RiskProfilesList(1).Risk4Max
        Risk5P1max.Text = RiskProfilesList(1).Risk5Max
        MaxSigmaP1.Text = RiskProfilesList(1).SigmaMax
        ' SelectedItem picks the list item equal to the stored text, the value the save reads back.
        ' The same applies to every VarConf and VarTime combo below.
        VarConfP1.SelectedItem = RiskProfilesList(1).VarConf
        VarTimeP1.SelectedItem = RiskProfilesList(1).VarTime
        VarMaxP1.Text = RiskProfilesList(1).VarMax
        ' A rule box is checked only when the stored flag equals "Y". Any other value, including
        ' an empty one, leaves it unchecked, so a box checked before loading is cleared.
        If RiskProfilesList(1).Rule1ON = "Y" Then A1.Checked = True Else A1.Checked = False
        If RiskProfilesList(1).Rule2ON = "Y" Then B1.Checked = True Else B1.Checked = False
        If RiskProfilesList(1).Rule3ON = "Y" Then C1.Checked = True Else C1.Checked = False

        ' Only the exact stored texts "Most conservative" and "Less conservative" are recognised.
        ' They are shown with a capitalised second word.
        If RiskProfilesList(1).Priority = "Most conservative" Then
            Priority1.Text = "Most Conservative"
        ElseIf RiskProfilesList(1).Priority = "Less conservative" Then
            Priority1.Text = "Less Conservative"
        Else
            ' An unrecognised or empty priority falls back to Most Conservative, the same text as
            ' the first branch. A profile missing from the file therefore shows that priority.
            Priority1.Text = "Most Conservative"
        End If

        ' Profile 2 fills its groups the same way as profile 1, from slot 2.
        Risk1P2min.Text = RiskProfilesList(2).Risk1Min
        Risk2P2min.Text = RiskProfilesList(2).Risk2Min
        Risk3P2min.Text = RiskProfilesList(2).Risk3Min
        Risk4P2min.Text = RiskProfilesList(2).Risk4Min
        Risk5P2min.Text = RiskProfilesList(2).Risk5Min
        Risk1P2max.Text = RiskProfilesList(2).Risk1Max
        Risk2P2max.Text = RiskProfilesList(2).Risk2Max
        Risk3P2max.Text = RiskProfilesList(2).Risk3Max
        Risk4P2max.Text = RiskProfilesList(2).Risk4Max
        Risk5P2max.Text = RiskProfilesList(2).Risk5Max
        MaxSigmaP2.Text = RiskProfilesList(2).SigmaMax
        VarConfP2.SelectedItem = RiskProfilesList(2).VarConf
        VarTimeP2.SelectedItem = RiskProfilesList(2).VarTime
        VarMaxP2.Text = RiskProfilesList(2).VarMax
        If RiskProfilesList(2).Rule1ON = "Y" Then A2.Checked = True Else A2.Checked = False
        If RiskProfilesList(2).Rule2ON = "Y" Then B2.Checked = True Else B2.Checked = False
        If RiskProfilesList(2).Rule3ON = "Y" Then C2.Checked = True Else C2.Checked = False

        If RiskProfilesList(2).Priority = "Most conservative" Then
            Priority2.Text = "Most Conservative"
        ElseIf RiskProfilesList(2).Priority = "Less conservative" Then
            Priority2.Text = "Less Conservative"
        Else
            Priority2.Text = "Most Conservative"
        End If

        ' Profile 3 fills its groups from slot 3. A profile that has no line in the file shows the
        ' default field values of its slot.
        Risk1P3min.Text = RiskProfilesList(3).Risk1Min
        Risk2P3min.Text = RiskProfilesList(3).Risk2Min
        Risk3P3min.Text = RiskProfilesList(3).Risk3Min
        Risk4P3min.Text = RiskProfilesList(3).Risk4Min
        Risk5P3min.Text = RiskProfilesList(3).Risk5Min
        Risk1P3max.Text = RiskProfilesList(3).Risk1Max
        Risk2P3max.Text = RiskProfilesList(3).Risk2Max
        Risk3P3max.Text = RiskProfilesList(3).Risk3Max
        Risk4P3max.Text = RiskProfilesList(3).Risk4Max
        Risk5P3max.Text = RiskProfilesList(3).Risk5Max
        MaxSigmaP3.Text = RiskProfilesList(3).SigmaMax
        VarConfP3.SelectedItem = RiskProfilesList(3).VarConf
        VarTimeP3.SelectedItem = RiskProfilesList(3).VarTime
        VarMaxP3.Text = RiskProfilesList(3).VarMax
        If RiskProfilesList(3).Rule1ON = "Y" Then A3.Checked = True Else A3.Checked = False
        If RiskProfilesList(3).Rule2ON = "Y" Then B3.Checked = True Else B3.Checked = False
        If RiskProfilesList(3).Rule3ON = "Y" Then C3.Checked = True Else C3.Checked = False

        If RiskProfilesList(3).Priority = "Most conservative" Then
            Priority3.Text = "Most Conservative"
        ElseIf RiskProfilesList(3).Priority = "Less conservative" Then
            Priority3.Text = "Less Conservative"
        Else
            Priority3.Text = "Most Conservative"
        End If

        ' Profile 4 fills its groups from slot 4.
        Risk1P4min.Text = RiskProfilesList(4).Risk1Min
        Risk2P4min.Text = RiskProfilesList(4).Risk2Min
        Risk3P4min.Text = RiskProfilesList(4).Risk3Min
        Risk4P4min.Text = RiskProfilesList(4).Risk4Min
        Risk5P4min.Text = RiskProfilesList(4).Risk5Min
        Risk1P4max.Text = RiskProfilesList(4).Risk1Max
        Risk2P4max.Text = RiskProfilesList(4).Risk2Max
        Risk3P4max.Text = RiskProfilesList(4).Risk3Max
        Risk4P4max.Text = RiskProfilesList(4).Risk4Max
        Risk5P4max.Text = RiskProfilesList(4).Risk5Max
        MaxSigmaP4.Text = RiskProfilesList(4).SigmaMax
        VarConfP4.SelectedItem = RiskProfilesList(4).VarConf
        VarTimeP4.SelectedItem = RiskProfilesList(4).VarTime
        VarMaxP4.Text = RiskProfilesList(4).VarMax

        ' Profile 4's rule flags use the same "Y" test as the other groups.
        If RiskProfilesList(4).Rule1ON = "Y" Then A4.Checked = True Else A4.Checked = False
        If RiskProfilesList(4).Rule2ON = "Y" Then B4.Checked = True Else B4.Checked = False
        If RiskProfilesList(4).Rule3ON = "Y" Then C4.Checked = True Else C4.Checked = False

        If RiskProfilesList(4).Priority = "Most conservative" Then
            Priority4.Text = "Most Conservative"
        ElseIf RiskProfilesList(4).Priority = "Less conservative" Then
            Priority4.Text = "Less Conservative"
        Else
            Priority4.Text = "Most Conservative"
        End If

        ' Profile 5 fills its groups from slot 5.
        Risk1P5min.Text = RiskProfilesList(5).Risk1Min
        Risk2P5min.Text = RiskProfilesList(5).Risk2Min
        Risk3P5min.Text = RiskProfilesList(5).Risk3Min
        Risk4P5min.Text = RiskProfilesList(5).Risk4Min
        Risk5P5min.Text = RiskProfilesList(5).Risk5Min
        Risk1P5max.Text = RiskProfilesList(5).Risk1Max
        Risk2P5max.Text = RiskProfilesList(5).Risk2Max
        Risk3P5max.Text = RiskProfilesList(5).Risk3Max
        Risk4P5max.Text = RiskProfilesList(5).Risk4Max
        Risk5P5max.Text = RiskProfilesList(5).Risk5Max
        MaxSigmaP5.Text = RiskProfilesList(5).SigmaMax
        VarConfP5.SelectedItem = RiskProfilesList(5).VarConf
        VarTimeP5.SelectedItem = RiskProfilesList(5).VarTime
        VarMaxP5.Text = RiskProfilesList(5).VarMax

        If RiskProfilesList(5).Rule1ON = "Y" Then A5.Checked = True Else A5.Checked = False
        If RiskProfilesList(5).Rule2ON = "Y" Then B5.Checked = True Else B5.Checked = False
        If RiskProfilesList(5).Rule3ON = "Y" Then C5.Checked = True Else C5.Checked = False

        ' Same priority mapping and fallback as above.
        If RiskProfilesList(5).Priority = "Most conservative" Then
            Priority5.Text = "Most Conservative"
        ElseIf RiskProfilesList(5).Priority = "Less conservative" Then
            Priority5.Text = "Less Conservative"
        Else
            Priority5.Text = "Most Conservative"
        End If

        ' Profile 6 fills its groups from slot 6.
        Risk1P6min.Text = RiskProfilesList(6).Risk1Min
        Risk2P6min.Text = RiskProfilesList(6).Risk2Min
        Risk3P6min.Text = RiskProfilesList(6).Risk3Min
        Risk4P6min.Text = RiskProfilesList(6).Risk4Min
        Risk5P6min.Text = RiskProfilesList(6).Risk5Min
        Risk1P6max.Text = RiskProfilesList(6).Risk1Max
        Risk2P6max.Text = RiskProfilesList(6).Risk2Max
        Risk3P6max.Text = RiskProfilesList(6).Risk3Max
        Risk4P6max.Text = RiskProfilesList(6).Risk4Max
        Risk5P6max.Text = RiskProfilesList(6).Risk5Max
        MaxSigmaP6.Text = RiskProfilesList(6).SigmaMax
        VarConfP6.SelectedItem = RiskProfilesList(6).VarConf
        VarTimeP6.SelectedItem = RiskProfilesList(6).VarTime
        VarMaxP6.Text = RiskProfilesList(6).VarMax

        If RiskProfilesList(6).Rule1ON = "Y" Then A6.Checked = True Else A6.Checked = False
        If RiskProfilesList(6).Rule2ON = "Y" Then B6.Checked = True Else B6.Checked = False
        If RiskProfilesList(6).Rule3ON = "Y" Then C6.Checked = True Else C6.Checked = False
        ' Here the priority test follows the rule boxes directly, with the same mapping as the
        ' other groups.
        If RiskProfilesList(6).Priority = "Most conservative" Then
            Priority6.Text = "Most Conservative"
        ElseIf RiskProfilesList(6).Priority = "Less conservative" Then
            Priority6.Text = "Less Conservative"
        Else
            Priority6.Text = "Most Conservative"
        End If

        ' Profile 7 fills its groups from slot 7, the highest index the array holds.
        Risk1P7min.Text = RiskProfilesList(7).Risk1Min
        Risk2P7min.Text = RiskProfilesList(7).Risk2Min
        Risk3P7min.Text = RiskProfilesList(7).Risk3Min
        Risk4P7min.Text = RiskProfilesList(7).Risk4Min
        Risk5P7min.Text = RiskProfilesList(7).Risk5Min
        Risk1P7max.Text = RiskProfilesList(7).Risk1Max
        Risk2P7max.Text = RiskProfilesList(7).Risk2Max
        Risk3P7max.Text = RiskProfilesList(7).Risk3Max
        Risk4P7max.Text = RiskProfilesList(7).Risk4Max
        Risk5P7max.Text = RiskProfilesList(7).Risk5Max
        MaxSigmaP7.Text = RiskProfilesList(7).SigmaMax
        VarConfP7.SelectedItem = RiskProfilesList(7).VarConf
        VarTimeP7.SelectedItem = RiskProfilesList(7).VarTime
        VarMaxP7.Text = RiskProfilesList(7).VarMax
        ' The last rule boxes set here are A7, B7 and C7.
        If RiskProfilesList(7).Rule1ON = "Y" Then A7.Checked = True Else A7.Checked = False
        If RiskProfilesList(7).Rule2ON = "Y" Then B7.Checked = True Else B7.Checked = False
        If RiskProfilesList(7).Rule3ON = "Y" Then C7.Checked = True Else C7.Checked = False

        ' The final priority uses the same two recognised texts and the same Most Conservative
        ' fallback.
        If RiskProfilesList(7).Priority = "Most conservative" Then
            Priority7.Text = "Most Conservative"
        ElseIf RiskProfilesList(7).Priority = "Less conservative" Then
            Priority7.Text = "Less Conservative"
        Else
            Priority7.Text = "Most Conservative"
        End If
        ' The reader stays open while all seven groups are filled; End Using closes it after the
        ' last control is set, or when an exception leaves the block.
        End Using
    End Sub


End Class
