' Collects the seven client risk profiles typed into this form and writes them to a file the user
' picks, one encoded line per profile in order 1 to 7. PreSettings reads the saved user settings
' and enables or greys out each of the five risk bands of profile 1, depending on whether that
' band's flag equals 1. The Leave handlers run when a box loses focus. Each one rewrites the box's
' text through FixDecimalPoint, and the risk min/max handlers then run the consistency check for
' the profile that box belongs to.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Drawing.Imaging
Imports System.IO
Imports GALTELIN._0.PublicFunctions
Imports GALTELIN._0.PublicStructures
Partial Public Class RiskProfiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one ClientRiskProfile per profile column straight from the controls' current contents
    ''' and saves them. It performs no validation of its own, so any checking has to happen earlier,
    ''' in the Leave handlers.
    ''' </summary>
    Private Sub SaveClientRiskProfileSettings()
        ' If the dialog is cancelled, no writer is created, so no file is created or truncated.
        If (SaveFileClrp.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ' A StreamWriter built from a path creates the file or overwrites an existing one, so
            ' a save always replaces the previous contents instead of appending.
            Dim writer As New StreamWriter(SaveFileClrp.FileName)
            ' The bounds are 0 to 7, which gives eight elements. Index 0 is never filled or
            ' written, so profiles keep their natural 1-based numbers, matching the P1–P7 control
            ' suffixes.
            Dim rp(7) As ClientRiskProfile
            ' ProfileNum is set explicitly, so each encoded line carries its own profile number
            ' and does not depend on its position in the file.
            rp(1).ProfileNum = 1
            ' The min and max values come from the raw Text of the boxes, in whatever form
            ' FixDecimalPoint last left them.
            rp(1).Risk1Min = Risk1P1min.Text
            rp(1).Risk2Min = Risk2P1min.Text
            rp(1).Risk3Min = Risk3P1min.Text
            rp(1).Risk4Min = Risk4P1min.Text
            rp(1).Risk5Min = Risk5P1min.Text
            rp(1).Risk1Max = Risk1P1max.Text
            rp(1).Risk2Max = Risk2P1max.Text
            rp(1).Risk3Max = Risk3P1max.Text
            rp(1).Risk4Max = Risk4P1max.Text
            rp(1).Risk5Max = Risk5P1max.Text
            rp(1).SigmaMax = MaxSigmaP1.Text
            ' SelectedItem is Nothing when no entry is chosen in the list, and that value goes
            ' into the profile unchanged.
            rp(1).VarConf = VarConfP1.SelectedItem
            rp(1).VarTime = VarTimeP1.SelectedItem
            rp(1).VarMax = VarMaxP1.Text
            ' Checked is Boolean, so exactly one If of each pair runs, and every rule flag ends up
            ' as either "Y" or "N". For example, A1 ticked and B1 unticked gives Rule1ON "Y" and
            ' Rule2ON "N".
            If A1.Checked = True Then rp(1).Rule1ON = "Y"
            If A1.Checked = False Then rp(1).Rule1ON = "N"
            If B1.Checked = True Then rp(1).Rule2ON = "Y"
            If B1.Checked = False Then rp(1).Rule2ON = "N"
            If C1.Checked = True Then rp(1).Rule3ON = "Y"
            If C1.Checked = False Then rp(1).Rule3ON = "N"
            ' Priority is copied as typed. No Leave handler here normalizes it.
            rp(1).Priority = Priority1.Text

            ' The profile 2 block repeats the profile 1 pattern with the P2 boxes and the A2/B2/C2
            ' check boxes. Any new field has to be added to all seven blocks, using the matching
            ' suffix in each one.
            rp(2).ProfileNum = 2
            rp(2).Risk1Min = Risk1P2min.Text
            rp(2).Risk2Min = Risk2P2min.Text
            rp(2).Risk3Min = Risk3P2min.Text
            rp(2).Risk4Min = Risk4P2min.Text
            rp(2).Risk5Min = Risk5P2min.Text
            rp(2).Risk1Max = Risk1P2max.Text
            rp(2).Risk2Max = Risk2P2max.Text
            rp(2).Risk3Max = Risk3P2max.Text
            rp(2).Risk4Max = Risk4P2max.Text
            rp(2).Risk5Max = Risk5P2max.Text
            rp(2).SigmaMax = MaxSigmaP2.Text
            rp(2).VarConf = VarConfP2.SelectedItem
            rp(2).VarTime = VarTimeP2.SelectedItem
            rp(2).VarMax = VarMaxP2.Text
            If A2.Checked = True Then rp(2).Rule1ON = "Y"
            If A2.Checked = False Then rp(2).Rule1ON = "N"
            If B2.Checked = True Then rp(2).Rule2ON = "Y"
            If B2.Checked = False Then rp(2).Rule2ON = "N"
            If C2.Checked = True Then rp(2).Rule3ON = "Y"
            If C2.Checked = False Then rp(2).Rule3ON = "N"
            rp(2).Priority = Priority2.Text

            ' Profile 3 reads the P3 controls and the A3/B3/C3 check boxes in the same field order
            ' as profile 1.
            rp(3).ProfileNum = 3
            rp(3).Risk1Min = Risk1P3min.Text
            rp(3).Risk2Min = Risk2P3min.Text
            rp(3).Risk3Min = Risk3P3min.Text
            rp(3).Risk4Min = Risk4P3min.Text
            rp(3).Risk5Min = Risk5P3min.Text
            rp(3).Risk1Max = Risk1P3max.Text
            rp(3).Risk2Max = Risk2P3max.Text
            rp(3).Risk3Max = Risk3P3max.Text
            rp(3).Risk4Max = Risk4P3max.Text
            rp(3).Risk5Max = Risk5P3max.Text
            rp(3).SigmaMax = MaxSigmaP3.Text
            rp(3).VarConf = VarConfP3.SelectedItem
            rp(3).VarTime = VarTimeP3.SelectedItem
            rp(3).VarMax = VarMaxP3.Text
            If A3.Checked = True Then rp(3).Rule1ON = "Y"
            If A3.Checked = False Then rp(3).Rule1ON = "N"
            If B3.Checked = True Then rp(3).Rule2ON = "Y"
            If B3.Checked = False Then rp(3).Rule2ON = "N"
            If C3.Checked = True Then rp(3).Rule3ON = "Y"
            If C3.Checked = False Then rp(3).Rule3ON = "N"
            rp(3).Priority = Priority3.Text

            ' Profile 4 reads the P4 controls and the A4/B4/C4 check boxes.
            rp(4).ProfileNum = 4
            rp(4).Risk1Min = Risk1P4min.Text
            rp(4).Risk2Min = Risk2P4min.Text
            rp(4).Risk3Min = Risk3P4min.Text
            rp(4).Risk4Min = Risk4P4min.Text
            rp(4).Risk5Min = Risk5P4min.Text
            rp(4).Risk1Max = Risk1P4max.Text
            rp(4).Risk2Max = Risk2P4max.Text
            rp(4).Risk3Max = Risk3P4max.Text
            rp(4).Risk4Max = Risk4P4max.Text
            rp(4).Risk5Max = Risk5P4max.Text
            rp(4).SigmaMax = MaxSigmaP4.Text
            rp(4).VarConf = VarConfP4.SelectedItem
            rp(4).VarTime = VarTimeP4.SelectedItem
            rp(4).VarMax = VarMaxP4.Text
            If A4.Checked = True Then rp(4).Rule1ON = "Y"
            If A4.Checked = False Then rp(4).Rule1ON = "N"
            If B4.Checked = True Then rp(4).Rule2ON = "Y"
            If B4.Checked = False Then rp(4).Rule2ON = "N"
            If C4.Checked = True Then rp(4).Rule3ON = "Y"
            If C4.Checked = False Then rp(4).Rule3ON = "N"
            rp(4).Priority = Priority4.Text

            ' Profile 5 reads the P5 controls and the A5/B5/C5 check boxes.
            rp(5).ProfileNum = 5
            rp(5).Risk1Min = Risk1P5min.Text
            rp(5).Risk2Min = Risk2P5min.Text
            rp(5).Risk3Min = Risk3P5min.Text
            rp(5).Risk4Min = Risk4P5min.Text
            rp(5).Risk5Min = Risk5P5min.Text
            rp(5).Risk1Max = Risk1P5max.Text
            rp(5).Risk2Max = Risk2P5max.Text
            rp(5).Risk3Max = Risk3P5max.Text
            rp(5).Risk4Max = Risk4P5max.Text
            rp(5).Risk5Max = Risk5P5max.Text
            rp(5).SigmaMax = MaxSigmaP5.Text
            rp(5).VarConf = VarConfP5.SelectedItem
            rp(5).VarTime = VarTimeP5.SelectedItem
            rp(5).VarMax = VarMaxP5.Text
            If A5.Checked = True Then rp(5).Rule1ON = "Y"
            If A5.Checked = False Then rp(5).Rule1ON = "N"
            If B5.Checked = True Then rp(5).Rule2ON = "Y"
            If B5.Checked = False Then rp(5).Rule2ON = "N"
            If C5.Checked = True Then rp(5).Rule3ON = "Y"
            If C5.Checked = False Then rp(5).Rule3ON = "N"
            rp(5).Priority = Priority5.Text

            ' Profile 6 reads the P6 controls and the A6/B6/C6 check boxes.
            rp(6).ProfileNum = 6
            rp(6).Risk1Min = Risk1P6min.Text
            rp(6).Risk2Min = Risk2P6min.Text
            rp(6).Risk3Min = Risk3P6min.Text
            rp(6).Risk4Min = Risk4P6min.Text
            rp(6).Risk5Min = Risk5P6min.Text
            rp(6).Risk1Max = Risk1P6max.Text
            rp(6).Risk2Max = Risk2P6max.Text
            rp(6).Risk3Max = Risk3P6max.Text
            rp(6).Risk4Max = Risk4P6max.Text
            rp(6).Risk5Max = Risk5P6max.Text
            rp(6).SigmaMax = MaxSigmaP6.Text
            rp(6).VarConf = VarConfP6.SelectedItem
            rp(6).VarTime = VarTimeP6.SelectedItem
            rp(6).VarMax = VarMaxP6.Text
            If A6.Checked = True Then rp(6).Rule1ON = "Y"
            If A6.Checked = False Then rp(6).Rule1ON = "N"
            If B6.Checked = True Then rp(6).Rule2ON = "Y"
            If B6.Checked = False Then rp(6).Rule2ON = "N"
            If C6.Checked = True Then rp(6).Rule3ON = "Y"
            If C6.Checked = False Then rp(6).Rule3ON = "N"
            rp(6).Priority = Priority6.Text

            ' Profile 7 is the last block, and 7 is also the upper bound of the array and of the
            ' write loop below. Adding an eighth profile means changing all three.
            rp(7).ProfileNum = 7
            rp(7).Risk1Min = Risk1P7min.Text
            rp(7).Risk2Min = Risk2P7min.Text
            rp(7).Risk3Min = Risk3P7min.Text
            rp(7).Risk4Min = Risk4P7min.Text
            rp(7).Risk5Min = Risk5P7min.Text
            rp(7).Risk1Max = Risk1P7max.Text
            rp(7).Risk2Max = Risk2P7max.Text
            rp(7).Risk3Max = Risk3P7max.Text
            rp(7).Risk4Max = Risk4P7max.Text
            rp(7).Risk5Max = Risk5P7max.Text
            rp(7).SigmaMax = MaxSigmaP7.Text
            rp(7).VarConf = VarConfP7.SelectedItem
            rp(7).VarTime = VarTimeP7.SelectedItem
            rp(7).VarMax = VarMaxP7.Text
            If A7.Checked = True Then rp(7).Rule1ON = "Y"
            If A7.Checked = False Then rp(7).Rule1ON = "N"
            If B7.Checked = True Then rp(7).Rule2ON = "Y"
            If B7.Checked = False Then rp(7).Rule2ON = "N"
            If C7.Checked = True Then rp(7).Rule3ON = "Y"
            If C7.Checked = False Then rp(7).Rule3ON = "N"
            rp(7).Priority = Priority7.Text

            ' The loop starts at 1, which skips the unused element 0. The file therefore receives
            ' seven WriteLine calls, in profile order.
            Dim i As Integer
            For i = 1 To 7
                ' Each profile is turned into a single text line by
                ' DataBaseFunctions.EncodeClientRiskProfile, so the line format is whatever that
                ' encoder produces.
                writer.WriteLine(DataBaseFunctions.EncodeClientRiskProfile(rp(i)))
            Next i

            ' Close flushes the writer's buffer and releases the file. Without it, the last lines
            ' could stay unwritten and the file would remain locked.
            writer.Close()
        End If
    End Sub

    ''' <summary>
    ''' Adjusts profile 1's risk-band controls to match the saved user settings. Each band Mn
    ''' controls one row: a label, a min box, a max box and a status label.
    ''' </summary>
    Private Sub PreSettings()
        ' The settings are read once into a local copy, and all five band decisions below use that
        ' same copy.
        Dim mySet As UserSettings = DataBaseFunctions.GetSavedUserSettings

        'Profile #1
        If mySet.M1 = 1 Then
            ' A flag value of exactly 1 turns the band on. The boxes become editable and black,
            ' and the status label is cleared.
            Lbl1P1.ForeColor = Color.Black
            Risk1P1min.Enabled = True
            Risk1P1min.ForeColor = Color.Black
            Risk1P1max.Enabled = True
            Risk1P1max.ForeColor = Color.Black
            Risk1chkP1.ForeColor = Color.Black
            ' Setting the text to an empty string removes any "disabled by user" note left by an
            ' earlier call, so calling this method again after the settings change brings the row
            ' back.
            Risk1chkP1.Text = ""
        End If
        ' Any value other than 1, such as 0 or 2, disables the band. The two Ifs are
        ' complementary, so exactly one branch runs for each band.
        If mySet.M1 <> 1 Then
            Lbl1P1.ForeColor = Color.Gray
            ' Setting Enabled to False stops the user from typing into the min box. Its text stays
            ' as it was, and the save routine still reads it.
            Risk1P1min.Enabled = False
            Risk1P1min.ForeColor = Color.Gray
            Risk1P1max.Enabled = False
            Risk1P1max.ForeColor = Color.Gray
            ' The status label uses DimGray rather than Gray, so it stays a little darker than the
            ' greyed-out boxes.
            Risk1chkP1.ForeColor = Color.DimGray
            Risk1chkP1.Text = "disabled by user"
        End If
        ' Band 2 uses the same pattern, driven by M2. For example, M2 = 1 leaves Risk2P1min and
        ' Risk2P1max editable.
        If mySet.M2 = 1 Then
            Lbl2P1.ForeColor = Color.Black
            Risk2P1min.Enabled = True
            Risk2P1min.ForeColor = Color.Black
            Risk2P1max.Enabled = True
            Risk2P1max.ForeColor = Color.Black
            Risk2chkP1.ForeColor = Color.Black
            Risk2chkP1.Text = ""
        End If
        ' If M2 is not 1, band 2 of profile 1 is greyed out and labelled as disabled by the user.
        If mySet.M2 <> 1 Then
            Lbl2P1.ForeColor = Color.Gray
            Risk2P1min.Enabled = False
            Risk2P1min.ForeColor = Color.Gray
            Risk2P1max.Enabled = False
            Risk2P1max.ForeColor = Color.Gray
            Risk2chkP1.ForeColor = Color.DimGray
            Risk2chkP1.Text = "disabled by user"
        End If
        ' Band 3 follows M3. With M3 = 0, only the second branch applies, and Risk3P1min and
        ' Risk3P1max are disabled.
        If mySet.M3 = 1 Then
            Lbl3P1.ForeColor = Color.Black
            Risk3P1min.Enabled = True
            Risk3P1min.ForeColor = Color.Black
            Risk3P1max.Enabled = True
            Risk3P1max.ForeColor = Color.Black
            Risk3chkP1.ForeColor = Color.Black
            Risk3chkP1.Text = ""
        End If
        If mySet.M3 <> 1 Then
            Lbl3P1.ForeColor = Color.Gray
            Risk3P1min.Enabled = False
            Risk3P1min.ForeColor = Color.Gray
            Risk3P1max.Enabled = False
            Risk3P1max.ForeColor = Color.Gray
            Risk3chkP1.ForeColor = Color.DimGray
            Risk3chkP1.Text = "disabled by user"
        End If
        ' Band 4 follows M4 in the same way.
        If mySet.M4 = 1 Then
            Lbl4P1.ForeColor = Color.Black
            Risk4P1min.Enabled = True
            Risk4P1min.ForeColor = Color.Black
            Risk4P1max.Enabled = True
            Risk4P1max.ForeColor = Color.Black
            Risk4chkP1.ForeColor = Color.Black
            Risk4chkP1.Text = ""
        End If
        If mySet.M4 <> 1 Then
            Lbl4P1.ForeColor = Color.Gray
            Risk4P1min.Enabled = False
            Risk4P1min.ForeColor = Color.Gray
            Risk4P1max.Enabled = False
            Risk4P1max.ForeColor = Color.Gray
            Risk4chkP1.ForeColor = Color.DimGray
            Risk4chkP1.Text = "disabled by user"
        End If
        ' Band 5 follows M5. It is the last band handled in this method.
        If mySet.M5 = 1 Then
            Lbl5P1.ForeColor = Color.Black
            Risk5P1min.Enabled = True
            Risk5P1min.ForeColor = Color.Black
            Risk5P1max.Enabled = True
            Risk5P1max.ForeColor = Color.Black
            Risk5chkP1.ForeColor = Color.Black
            Risk5chkP1.Text = ""
        End If
        ' If M5 is not 1, the band 5 boxes of profile 1 are disabled and greyed, and the "disabled
        ' by user" note is shown.
        If mySet.M5 <> 1 Then
            Lbl5P1.ForeColor = Color.Gray
            Risk5P1min.Enabled = False
            Risk5P1min.ForeColor = Color.Gray
            Risk5P1max.Enabled = False
            Risk5P1max.ForeColor = Color.Gray
            Risk5chkP1.ForeColor = Color.DimGray
            Risk5chkP1.Text = "disabled by user"
        End If
    End Sub

    ''' <summary>
    ''' Runs when the band 1 minimum box of profile 1 loses focus. It normalizes the entry and then
    ''' re-checks profile 1 as a whole.
    ''' </summary>
    Private Sub Risk1P1min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk1P1min.Leave
        ' The text is normalized first, so the consistency check and any later save both see the
        ' rewritten value rather than what was typed.
        Risk1P1min.Text = FixDecimalPoint(Risk1P1min.Text)
        ' The check covers profile 1, not just this box, so editing any one min or max value
        ' re-evaluates the whole profile.
        ConsistencyCheckP1()
    End Sub

    ''' <summary>
    ''' The maximum box uses the same normalize-then-check sequence as the minimum box.
    ''' </summary>
    Private Sub Risk1P1max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk1P1max.Leave
        Risk1P1max.Text = FixDecimalPoint(Risk1P1max.Text)
        ConsistencyCheckP1()
    End Sub

    ''' <summary>
    ''' Bands 2 to 5 of profile 1 repeat this pair of handlers, and each one calls
    ''' ConsistencyCheckP1.
    ''' </summary>
    Private Sub Risk2P1min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk2P1min.Leave
        Risk2P1min.Text = FixDecimalPoint(Risk2P1min.Text)
        ConsistencyCheckP1()
    End Sub

    Private Sub Risk2P1max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk2P1max.Leave
        Risk2P1max.Text = FixDecimalPoint(Risk2P1max.Text)
        ConsistencyCheckP1()
    End Sub

    Private Sub Risk3P1min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk3P1min.Leave
        Risk3P1min.Text = FixDecimalPoint(Risk3P1min.Text)
        ConsistencyCheckP1()
    End Sub

    Private Sub Risk3P1max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk3P1max.Leave
        Risk3P1max.Text = FixDecimalPoint(Risk3P1max.Text)
        ConsistencyCheckP1()
    End Sub

    Private Sub Risk4P1min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk4P1min.Leave
        Risk4P1min.Text = FixDecimalPoint(Risk4P1min.Text)
        ConsistencyCheckP1()
    End Sub

    Private Sub Risk4P1max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk4P1max.Leave
        Risk4P1max.Text = FixDecimalPoint(Risk4P1max.Text)
        ConsistencyCheckP1()
    End Sub

    ''' <summary>
    ''' Band 5 of profile 1. Like the other bands, its handler still runs the check when the box has
    ''' been disabled by PreSettings, if it receives and then loses focus.
    ''' </summary>
    Private Sub Risk5P1min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk5P1min.Leave
        Risk5P1min.Text = FixDecimalPoint(Risk5P1min.Text)
        ConsistencyCheckP1()
    End Sub

    Private Sub Risk5P1max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk5P1max.Leave
        Risk5P1max.Text = FixDecimalPoint(Risk5P1max.Text)
        ConsistencyCheckP1()
    End Sub

    ''' <summary>
    ''' The sigma limit is only normalized. No consistency check follows, so changing it does not
    ''' re-evaluate the profile.
    ''' </summary>
    Private Sub MaxSigmaP1_Leave(sender As System.Object, e As System.EventArgs) Handles MaxSigmaP1.Leave
        MaxSigmaP1.Text = FixDecimalPoint(MaxSigmaP1.Text)
    End Sub
    ''' <summary>
    ''' The VaR limit is handled like the sigma limit: it is normalized only.
    ''' </summary>
    Private Sub VarMaxP1_Leave(sender As System.Object, e As System.EventArgs) Handles VarMaxP1.Leave
        VarMaxP1.Text = FixDecimalPoint(VarMaxP1.Text)
    End Sub
    ''' <summary>
    ''' The profile 2 handlers follow the same scheme but call ConsistencyCheckP2. Each box must
    ''' call the check that matches its own P-number suffix.
    ''' </summary>
    Private Sub Risk1P2min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk1P2min.Leave
        Risk1P2min.Text = FixDecimalPoint(Risk1P2min.Text)
        ConsistencyCheckP2()
    End Sub

    Private Sub Risk1P2max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk1P2max.Leave
        Risk1P2max.Text = FixDecimalPoint(Risk1P2max.Text)
        ConsistencyCheckP2()
    End Sub

    Private Sub Risk2P2min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk2P2min.Leave
        Risk2P2min.Text = FixDecimalPoint(Risk2P2min.Text)
        ConsistencyCheckP2()
    End Sub

    Private Sub Risk2P2max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk2P2max.Leave
        Risk2P2max.Text = FixDecimalPoint(Risk2P2max.Text)
        ConsistencyCheckP2()
    End Sub

    Private Sub Risk3P2min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk3P2min.Leave
        Risk3P2min.Text = FixDecimalPoint(Risk3P2min.Text)
        ConsistencyCheckP2()
    End Sub

    Private Sub Risk3P2max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk3P2max.Leave
        Risk3P2max.Text = FixDecimalPoint(Risk3P2max.Text)
        ConsistencyCheckP2()
    End Sub

    Private Sub Risk4P2min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk4P2min.Leave
        Risk4P2min.Text = FixDecimalPoint(Risk4P2min.Text)
        ConsistencyCheckP2()
    End Sub

    Private Sub Risk4P2max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk4P2max.Leave
        Risk4P2max.Text = FixDecimalPoint(Risk4P2max.Text)
        ConsistencyCheckP2()
    End Sub

    Private Sub Risk5P2min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk5P2min.Leave
        Risk5P2min.Text = FixDecimalPoint(Risk5P2min.Text)
        ConsistencyCheckP2()
    End Sub

    Private Sub Risk5P2max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk5P2max.Leave
        Risk5P2max.Text = FixDecimalPoint(Risk5P2max.Text)
        ConsistencyCheckP2()
    End Sub

    ''' <summary>
    ''' Profile 2's sigma and VaR limit boxes are normalized only.
    ''' </summary>
    Private Sub MaxSigmaP2_Leave(sender As System.Object, e As System.EventArgs) Handles MaxSigmaP2.Leave
        MaxSigmaP2.Text = FixDecimalPoint(MaxSigmaP2.Text)
    End Sub
    Private Sub VarMaxP2_Leave(sender As System.Object, e As System.EventArgs) Handles VarMaxP2.Leave
        VarMaxP2.Text = FixDecimalPoint(VarMaxP2.Text)
    End Sub
    ''' <summary>
    ''' The profile 3 min and max handlers call ConsistencyCheckP3 after normalizing.
    ''' </summary>
    Private Sub Risk1P3min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk1P3min.Leave
        Risk1P3min.Text = FixDecimalPoint(Risk1P3min.Text)
        ConsistencyCheckP3()
    End Sub

    Private Sub Risk1P3max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk1P3max.Leave
        Risk1P3max.Text = FixDecimalPoint(Risk1P3max.Text)
        ConsistencyCheckP3()
    End Sub

    Private Sub Risk2P3min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk2P3min.Leave
        Risk2P3min.Text = FixDecimalPoint(Risk2P3min.Text)
        ConsistencyCheckP3()
    End Sub

    Private Sub Risk2P3max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk2P3max.Leave
        Risk2P3max.Text = FixDecimalPoint(Risk2P3max.Text)
        ConsistencyCheckP3()
    End Sub

    Private Sub Risk3P3min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk3P3min.Leave
        Risk3P3min.Text = FixDecimalPoint(Risk3P3min.Text)
        ConsistencyCheckP3()
    End Sub

    Private Sub Risk3P3max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk3P3max.Leave
        Risk3P3max.Text = FixDecimalPoint(Risk3P3max.Text)
        ConsistencyCheckP3()
    End Sub

    Private Sub Risk4P3min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk4P3min.Leave
        Risk4P3min.Text = FixDecimalPoint(Risk4P3min.Text)
        ConsistencyCheckP3()
    End Sub

    Private Sub Risk4P3max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk4P3max.Leave
        Risk4P3max.Text = FixDecimalPoint(Risk4P3max.Text)
        ConsistencyCheckP3()
    End Sub

    Private Sub Risk5P3min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk5P3min.Leave
        Risk5P3min.Text = FixDecimalPoint(Risk5P3min.Text)
        ConsistencyCheckP3()
    End Sub

    Private Sub Risk5P3max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk5P3max.Leave
        Risk5P3max.Text = FixDecimalPoint(Risk5P3max.Text)
        ConsistencyCheckP3()
    End Sub

    ''' <summary>
    ''' Profile 3's sigma and VaR limit boxes are normalized only.
    ''' </summary>
    Private Sub MaxSigmaP3_Leave(sender As System.Object, e As System.EventArgs) Handles MaxSigmaP3.Leave
        MaxSigmaP3.Text = FixDecimalPoint(MaxSigmaP3.Text)
    End Sub
    Private Sub VarMaxP3_Leave(sender As System.Object, e As System.EventArgs) Handles VarMaxP3.Leave
        VarMaxP3.Text = FixDecimalPoint(VarMaxP3.Text)
    End Sub
    ''' <summary>
    ''' The profile 4 min and max handlers call ConsistencyCheckP4 after normalizing.
    ''' </summary>
    Private Sub Risk1P4min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk1P4min.Leave
        Risk1P4min.Text = FixDecimalPoint(Risk1P4min.Text)
        ConsistencyCheckP4()
    End Sub

    Private Sub Risk1P4max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk1P4max.Leave
        Risk1P4max.Text = FixDecimalPoint(Risk1P4max.Text)
        ConsistencyCheckP4()
    End Sub

    Private Sub Risk2P4min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk2P4min.Leave
        Risk2P4min.Text = FixDecimalPoint(Risk2P4min.Text)
        ConsistencyCheckP4()
    End Sub

    Private Sub Risk2P4max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk2P4max.Leave
        Risk2P4max.Text = FixDecimalPoint(Risk2P4max.Text)
        ConsistencyCheckP4()
    End Sub

    Private Sub Risk3P4min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk3P4min.Leave
        Risk3P4min.Text = FixDecimalPoint(Risk3P4min.Text)
        ConsistencyCheckP4()
    End Sub

    Private Sub Risk3P4max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk3P4max.Leave
        Risk3P4max.Text = FixDecimalPoint(Risk3P4max.Text)
        ConsistencyCheckP4()
    End Sub

    Private Sub Risk4P4min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk4P4min.Leave
        Risk4P4min.Text = FixDecimalPoint(Risk4P4min.Text)
        ConsistencyCheckP4()
    End Sub

    Private Sub Risk4P4max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk4P4max.Leave
        Risk4P4max.Text = FixDecimalPoint(Risk4P4max.Text)
        ConsistencyCheckP4()
    End Sub

    Private Sub Risk5P4min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk5P4min.Leave
        Risk5P4min.Text = FixDecimalPoint(Risk5P4min.Text)
        ConsistencyCheckP4()
    End Sub

    Private Sub Risk5P4max_Leave(sender As System.Object, e As System.EventArgs) Handles Risk5P4max.Leave
        Risk5P4max.Text = FixDecimalPoint(Risk5P4max.Text)
        ConsistencyCheckP4()
    End Sub

    ''' <summary>
    ''' Profile 4's sigma and VaR limit boxes are normalized only.
    ''' </summary>
    Private Sub MaxSigmaP4_Leave(sender As System.Object, e As System.EventArgs) Handles MaxSigmaP4.Leave
        MaxSigmaP4.Text = FixDecimalPoint(MaxSigmaP4.Text)
    End Sub
    Private Sub VarMaxP4_Leave(sender As System.Object, e As System.EventArgs) Handles VarMaxP4.Leave
        VarMaxP4.Text = FixDecimalPoint(VarMaxP4.Text)
    End Sub
    ''' <summary>
    ''' The profile 5 handlers start here with band 1's minimum box and call ConsistencyCheckP5
    ''' after normalizing.
    ''' </summary>
    Private Sub Risk1P5min_Leave(sender As System.Object, e As System.EventArgs) Handles Risk1P5min.Leave
        Risk1P5min.Text = FixDecimalPoint(Risk1P5min.Text)
        ConsistencyCheckP5()
    End Sub


End Class
