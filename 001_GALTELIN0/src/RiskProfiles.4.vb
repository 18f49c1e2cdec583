' Keeps the risk profile form's input tabs in order. When a min or max box for one of the five
' risk rows on tabs P5 to P7 loses focus, its text is first rewritten through
' PublicFunctions.FixDecimalPoint, and then that tab's consistency check runs; the MaxSigma and
' VarMax boxes are only rewritten. The navigation buttons switch TabRiskProfiles between TabPage1
' and tabs P1 to P7, and each save button calls the same SaveClientRiskProfileSettings whatever
' tab it sits on. ConsistencyCheckP1 to P3 parse the box texts as Double percentages and write
' their verdicts into labels: one per row for min against max, and one per tab for the sums of the
' enabled boxes. These checks only set label text and colour; they change no input and block
' nothing.
Partial Public Class RiskProfiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text is rewritten before ConsistencyCheckP5 is called because the check reads the box
    ''' again, so it works on the rewritten text rather than on what was typed. Every min and max
    ''' handler below follows this same two-step order.
    ''' </summary>
    Private Sub Risk1P5max_Leave(sender As Object, e As EventArgs) Handles Risk1P5max.Leave
        Risk1P5max.Text = PublicFunctions.FixDecimalPoint(Risk1P5max.Text)
        ConsistencyCheckP5()
    End Sub

    Private Sub Risk2P5min_Leave(sender As Object, e As EventArgs) Handles Risk2P5min.Leave
        Risk2P5min.Text = PublicFunctions.FixDecimalPoint(Risk2P5min.Text)
        ConsistencyCheckP5()
    End Sub

    Private Sub Risk2P5max_Leave(sender As Object, e As EventArgs) Handles Risk2P5max.Leave
        Risk2P5max.Text = PublicFunctions.FixDecimalPoint(Risk2P5max.Text)
        ConsistencyCheckP5()
    End Sub

    Private Sub Risk3P5min_Leave(sender As Object, e As EventArgs) Handles Risk3P5min.Leave
        Risk3P5min.Text = PublicFunctions.FixDecimalPoint(Risk3P5min.Text)
        ConsistencyCheckP5()
    End Sub

    Private Sub Risk3P5max_Leave(sender As Object, e As EventArgs) Handles Risk3P5max.Leave
        Risk3P5max.Text = PublicFunctions.FixDecimalPoint(Risk3P5max.Text)
        ConsistencyCheckP5()
    End Sub

    Private Sub Risk4P5min_Leave(sender As Object, e As EventArgs) Handles Risk4P5min.Leave
        Risk4P5min.Text = PublicFunctions.FixDecimalPoint(Risk4P5min.Text)
        ConsistencyCheckP5()
    End Sub

    Private Sub Risk4P5max_Leave(sender As Object, e As EventArgs) Handles Risk4P5max.Leave
        Risk4P5max.Text = PublicFunctions.FixDecimalPoint(Risk4P5max.Text)
        ConsistencyCheckP5()
    End Sub

    Private Sub Risk5P5min_Leave(sender As Object, e As EventArgs) Handles Risk5P5min.Leave
        Risk5P5min.Text = PublicFunctions.FixDecimalPoint(Risk5P5min.Text)
        ConsistencyCheckP5()
    End Sub

    Private Sub Risk5P5max_Leave(sender As Object, e As EventArgs) Handles Risk5P5max.Leave
        Risk5P5max.Text = PublicFunctions.FixDecimalPoint(Risk5P5max.Text)
        ConsistencyCheckP5()
    End Sub

    ''' <summary>
    ''' The MaxSigma and VarMax boxes get only the FixDecimalPoint rewrite; no consistency check
    ''' runs when they lose focus.
    ''' </summary>
    Private Sub MaxSigmaP5_Leave(sender As Object, e As EventArgs) Handles MaxSigmaP5.Leave
        MaxSigmaP5.Text = PublicFunctions.FixDecimalPoint(MaxSigmaP5.Text)
    End Sub

    Private Sub VarMaxP5_Leave(sender As Object, e As EventArgs) Handles VarMaxP5.Leave
        VarMaxP5.Text = PublicFunctions.FixDecimalPoint(VarMaxP5.Text)
    End Sub

    ''' <summary>
    ''' Tab P6 repeats the P5 pattern, and each leave ends in ConsistencyCheckP6, so the P6 labels
    ''' reflect the box just edited.
    ''' </summary>
    Private Sub Risk1P6min_Leave(sender As Object, e As EventArgs) Handles Risk1P6min.Leave
        Risk1P6min.Text = PublicFunctions.FixDecimalPoint(Risk1P6min.Text)
        ConsistencyCheckP6()
    End Sub

    Private Sub Risk1P6max_Leave(sender As Object, e As EventArgs) Handles Risk1P6max.Leave
        Risk1P6max.Text = PublicFunctions.FixDecimalPoint(Risk1P6max.Text)
        ConsistencyCheckP6()
    End Sub

    Private Sub Risk2P6min_Leave(sender As Object, e As EventArgs) Handles Risk2P6min.Leave
        Risk2P6min.Text = PublicFunctions.FixDecimalPoint(Risk2P6min.Text)
        ConsistencyCheckP6()
    End Sub

    Private Sub Risk2P6max_Leave(sender As Object, e As EventArgs) Handles Risk2P6max.Leave
        Risk2P6max.Text = PublicFunctions.FixDecimalPoint(Risk2P6max.Text)
        ConsistencyCheckP6()
    End Sub

    Private Sub Risk3P6min_Leave(sender As Object, e As EventArgs) Handles Risk3P6min.Leave
        Risk3P6min.Text = PublicFunctions.FixDecimalPoint(Risk3P6min.Text)
        ConsistencyCheckP6()
    End Sub

    Private Sub Risk3P6max_Leave(sender As Object, e As EventArgs) Handles Risk3P6max.Leave
        Risk3P6max.Text = PublicFunctions.FixDecimalPoint(Risk3P6max.Text)
        ConsistencyCheckP6()
    End Sub

    Private Sub Risk4P6min_Leave(sender As Object, e As EventArgs) Handles Risk4P6min.Leave
        Risk4P6min.Text = PublicFunctions.FixDecimalPoint(Risk4P6min.Text)
        ConsistencyCheckP6()
    End Sub

    Private Sub Risk4P6max_Leave(sender As Object, e As EventArgs) Handles Risk4P6max.Leave
        Risk4P6max.Text = PublicFunctions.FixDecimalPoint(Risk4P6max.Text)
        ConsistencyCheckP6()
    End Sub

    Private Sub Risk5P6min_Leave(sender As Object, e As EventArgs) Handles Risk5P6min.Leave
        Risk5P6min.Text = PublicFunctions.FixDecimalPoint(Risk5P6min.Text)
        ConsistencyCheckP6()
    End Sub

    Private Sub Risk5P6max_Leave(sender As Object, e As EventArgs) Handles Risk5P6max.Leave
        Risk5P6max.Text = PublicFunctions.FixDecimalPoint(Risk5P6max.Text)
        ConsistencyCheckP6()
    End Sub

    ''' <summary>
    ''' As on P5, the P6 MaxSigma and VarMax boxes are rewritten but not checked.
    ''' </summary>
    Private Sub MaxSigmaP6_Leave(sender As Object, e As EventArgs) Handles MaxSigmaP6.Leave
        MaxSigmaP6.Text = PublicFunctions.FixDecimalPoint(MaxSigmaP6.Text)
    End Sub

    Private Sub VarMaxP6_Leave(sender As Object, e As EventArgs) Handles VarMaxP6.Leave
        VarMaxP6.Text = PublicFunctions.FixDecimalPoint(VarMaxP6.Text)
    End Sub

    ''' <summary>
    ''' Tab P7 repeats the same pattern with ConsistencyCheckP7, covering both the min and max box
    ''' of each of its five rows.
    ''' </summary>
    Private Sub Risk1P7min_Leave(sender As Object, e As EventArgs) Handles Risk1P7min.Leave
        Risk1P7min.Text = PublicFunctions.FixDecimalPoint(Risk1P7min.Text)
        ConsistencyCheckP7()
    End Sub

    Private Sub Risk1P7max_Leave(sender As Object, e As EventArgs) Handles Risk1P7max.Leave
        Risk1P7max.Text = PublicFunctions.FixDecimalPoint(Risk1P7max.Text)
        ConsistencyCheckP7()
    End Sub

    Private Sub Risk2P7min_Leave(sender As Object, e As EventArgs) Handles Risk2P7min.Leave
        Risk2P7min.Text = PublicFunctions.FixDecimalPoint(Risk2P7min.Text)
        ConsistencyCheckP7()
    End Sub

    Private Sub Risk2P7max_Leave(sender As Object, e As EventArgs) Handles Risk2P7max.Leave
        Risk2P7max.Text = PublicFunctions.FixDecimalPoint(Risk2P7max.Text)
        ConsistencyCheckP7()
    End Sub

    Private Sub Risk3P7min_Leave(sender As Object, e As EventArgs) Handles Risk3P7min.Leave
        Risk3P7min.Text = PublicFunctions.FixDecimalPoint(Risk3P7min.Text)
        ConsistencyCheckP7()
    End Sub

    Private Sub Risk3P7max_Leave(sender As Object, e As EventArgs) Handles Risk3P7max.Leave
        Risk3P7max.Text = PublicFunctions.FixDecimalPoint(Risk3P7max.Text)
        ConsistencyCheckP7()
    End Sub

    Private Sub Risk4P7min_Leave(sender As Object, e As EventArgs) Handles Risk4P7min.Leave
        Risk4P7min.Text = PublicFunctions.FixDecimalPoint(Risk4P7min.Text)
        ConsistencyCheckP7()
    End Sub

    Private Sub Risk4P7max_Leave(sender As Object, e As EventArgs) Handles Risk4P7max.Leave
        Risk4P7max.Text = PublicFunctions.FixDecimalPoint(Risk4P7max.Text)
        ConsistencyCheckP7()
    End Sub

    Private Sub Risk5P7min_Leave(sender As Object, e As EventArgs) Handles Risk5P7min.Leave
        Risk5P7min.Text = PublicFunctions.FixDecimalPoint(Risk5P7min.Text)
        ConsistencyCheckP7()
    End Sub

    Private Sub Risk5P7max_Leave(sender As Object, e As EventArgs) Handles Risk5P7max.Leave
        Risk5P7max.Text = PublicFunctions.FixDecimalPoint(Risk5P7max.Text)
        ConsistencyCheckP7()
    End Sub

    ''' <summary>
    ''' The P7 MaxSigma and VarMax boxes are likewise rewritten only.
    ''' </summary>
    Private Sub MaxSigmaP7_Leave(sender As Object, e As EventArgs) Handles MaxSigmaP7.Leave
        MaxSigmaP7.Text = PublicFunctions.FixDecimalPoint(MaxSigmaP7.Text)
    End Sub

    Private Sub VarMaxP7_Leave(sender As Object, e As EventArgs) Handles VarMaxP7.Leave
        VarMaxP7.Text = PublicFunctions.FixDecimalPoint(VarMaxP7.Text)
    End Sub

    ''' <summary>
    ''' All seven back buttons select TabPage1, so changing that target means editing each handler
    ''' separately.
    ''' </summary>
    Private Sub BtnBack1_Click(sender As Object, e As EventArgs) Handles BtnBack1.Click
        TabRiskProfiles.SelectedTab = TabPage1
    End Sub

    Private Sub BtnBack2_Click(sender As Object, e As EventArgs) Handles BtnBack2.Click
        TabRiskProfiles.SelectedTab = TabPage1
    End Sub

    Private Sub BtnBack3_Click(sender As Object, e As EventArgs) Handles BtnBack3.Click
        TabRiskProfiles.SelectedTab = TabPage1
    End Sub

    Private Sub BtnBack4_Click(sender As Object, e As EventArgs) Handles BtnBack4.Click
        TabRiskProfiles.SelectedTab = TabPage1
    End Sub

    Private Sub BtnBack5_Click(sender As Object, e As EventArgs) Handles BtnBack5.Click
        TabRiskProfiles.SelectedTab = TabPage1
    End Sub

    Private Sub BtnBack6_Click(sender As Object, e As EventArgs) Handles BtnBack6.Click
        TabRiskProfiles.SelectedTab = TabPage1
    End Sub

    Private Sub BtnBack7_Click(sender As Object, e As EventArgs) Handles BtnBack7.Click
        TabRiskProfiles.SelectedTab = TabPage1
    End Sub

    ''' <summary>
    ''' BtnP1 to BtnP7 each select the tab page with the same number. Selecting a tab this way runs
    ''' no check, so the labels on the target tab show whatever the last check left there.
    ''' </summary>
    Private Sub BtnP1_Click(sender As Object, e As EventArgs) Handles BtnP1.Click
        TabRiskProfiles.SelectedTab = P1
    End Sub

    Private Sub BtnP2_Click(sender As Object, e As EventArgs) Handles BtnP2.Click
        TabRiskProfiles.SelectedTab = P2
    End Sub

    Private Sub BtnP3_Click(sender As Object, e As EventArgs) Handles BtnP3.Click
        TabRiskProfiles.SelectedTab = P3
    End Sub

    Private Sub BtnP4_Click(sender As Object, e As EventArgs) Handles BtnP4.Click
        TabRiskProfiles.SelectedTab = P4
    End Sub

    Private Sub BtnP5_Click(sender As Object, e As EventArgs) Handles BtnP5.Click
        TabRiskProfiles.SelectedTab = P5
    End Sub

    Private Sub BtnP6_Click(sender As Object, e As EventArgs) Handles BtnP6.Click
        TabRiskProfiles.SelectedTab = P6
    End Sub

    Private Sub BtnP7_Click(sender As Object, e As EventArgs) Handles BtnP7.Click
        TabRiskProfiles.SelectedTab = P7
    End Sub
    ''' <summary>
    ''' Each save button, BtnSaveCrp included, calls SaveClientRiskProfileSettings with no argument,
    ''' so the tab the click came from is not passed on. No consistency check runs here either, so a
    ''' tab showing red labels can still be saved.
    ''' </summary>
    Private Sub BtnSaveP1_Click(sender As Object, e As EventArgs) Handles BtnSaveP1.Click
        SaveClientRiskProfileSettings()
    End Sub

    Private Sub BtnSaveP2_Click(sender As Object, e As EventArgs) Handles BtnSaveP2.Click
        SaveClientRiskProfileSettings()
    End Sub

    Private Sub BtnSaveP3_Click(sender As Object, e As EventArgs) Handles BtnSaveP3.Click
        SaveClientRiskProfileSettings()
    End Sub

    Private Sub BtnSaveP4_Click(sender As Object, e As EventArgs) Handles BtnSaveP4.Click
        SaveClientRiskProfileSettings()
    End Sub

    Private Sub BtnSaveP5_Click(sender As Object, e As EventArgs) Handles BtnSaveP5.Click
        SaveClientRiskProfileSettings()
    End Sub

    Private Sub BtnSaveP6_Click(sender As Object, e As EventArgs) Handles BtnSaveP6.Click
        SaveClientRiskProfileSettings()
    End Sub

    Private Sub BtnSaveP7_Click(sender As Object, e As EventArgs) Handles BtnSaveP7.Click
        SaveClientRiskProfileSettings()
    End Sub

    Private Sub BtnSaveCrp_Click(sender As Object, e As EventArgs) Handles BtnSaveCrp.Click
        SaveClientRiskProfileSettings()
    End Sub

    ''' <summary>
    ''' Checks tab P1 in two passes: first a min-against-max verdict for each of the five rows,
    ''' written to RiskNchkP1, then the sum checks, written to ChkSumP1. Each box's Text goes
    ''' through CType(..., Double), which follows the current culture and throws
    ''' InvalidCastException on text that is not a number. Such an exception stops the routine where
    ''' it occurs, leaving the labels already set and skipping the rest.
    ''' </summary>
    Private Sub ConsistencyCheckP1()

        'Risk1P1
        If (CType(Risk1P1min.Text, Double) / 100) > (CType(Risk1P1max.Text, Double) / 100) Then
            ' This branch is reached when the min exceeds the max. Dividing both sides by 100 does
            ' not change the comparison: min 40 and max 25 give 0.40 > 0.25, so the row shows Min
            ' > Max in red.
            Risk1chkP1.Text = "Min > Max"
            Risk1chkP1.ForeColor = Color.Red
        End If
        ' This test is the complement of the one above, so for ordinary numbers exactly one of the
        ' two branches sets the label. Equal values, such as 20 and 20, count as ok.
        If (CType(Risk1P1min.Text, Double) / 100) <= (CType(Risk1P1max.Text, Double) / 100) Then
            Risk1chkP1.Text = "ok"
            Risk1chkP1.ForeColor = Color.Green
        End If

        'Risk2P1
        If (CType(Risk2P1min.Text, Double) / 100) > (CType(Risk2P1max.Text, Double) / 100) Then
            ' Rows 2 to 5 repeat the same test. Unlike the sums further down, these per-row tests
            ' ignore whether the boxes are enabled, so a disabled row still needs text that
            ' parses.
            Risk2chkP1.Text = "Min > Max"
            Risk2chkP1.ForeColor = Color.Red
        End If
        If (CType(Risk2P1min.Text, Double) / 100) <= (CType(Risk2P1max.Text, Double) / 100) Then
            Risk2chkP1.Text = "ok"
            Risk2chkP1.ForeColor = Color.Green
        End If

        'Risk3P1
        If (CType(Risk3P1min.Text, Double) / 100) > (CType(Risk3P1max.Text, Double) / 100) Then
            Risk3chkP1.Text = "Min > Max"
            Risk3chkP1.ForeColor = Color.Red
        End If
        If (CType(Risk3P1min.Text, Double) / 100) <= (CType(Risk3P1max.Text, Double) / 100) Then
            Risk3chkP1.Text = "ok"
            Risk3chkP1.ForeColor = Color.Green
        End If

        'Risk4P1
        If (CType(Risk4P1min.Text, Double) / 100) > (CType(Risk4P1max.Text, Double) / 100) Then
            Risk4chkP1.Text = "Min > Max"
            Risk4chkP1.ForeColor = Color.Red
        End If
        If (CType(Risk4P1min.Text, Double) / 100) <= (CType(Risk4P1max.Text, Double) / 100) Then
            Risk4chkP1.Text = "ok"
            Risk4chkP1.ForeColor = Color.Green
        End If

        'Risk5P1
        If (CType(Risk5P1min.Text, Double) / 100) > (CType(Risk5P1max.Text, Double) / 100) Then
            Risk5chkP1.Text = "Min > Max"
            Risk5chkP1.ForeColor = Color.Red
        End If
        If (CType(Risk5P1min.Text, Double) / 100) <= (CType(Risk5P1max.Text, Double) / 100) Then
            Risk5chkP1.Text = "ok"
            Risk5chkP1.ForeColor = Color.Green
        End If

        ' Only enabled max boxes are added, so a disabled row contributes nothing to the total
        ' even though the row checks above still parse its text. The total is compared against
        ' 100, as the label's percent message states.
        Dim sumMaxP1 As Double = 0
        If Risk1P1max.Enabled = True Then sumMaxP1 += CType(Risk1P1max.Text, Double)
        If Risk2P1max.Enabled = True Then sumMaxP1 += CType(Risk2P1max.Text, Double)
        If Risk3P1max.Enabled = True Then sumMaxP1 += CType(Risk3P1max.Text, Double)
        If Risk4P1max.Enabled = True Then sumMaxP1 += CType(Risk4P1max.Text, Double)
        If Risk5P1max.Enabled = True Then sumMaxP1 += CType(Risk5P1max.Text, Double)

        ' For example, enabled maxes of 50, 40 and 30 give 120 and pass, while 30, 30 and 20 give
        ' 80 and fail. Because the two tests are complements, ChkSumP1 holds a max verdict for
        ' ordinary numbers before the min check runs.
        If sumMaxP1 >= 100 Then
            ChkSumP1.ForeColor = Color.Green
            ChkSumP1.Text = "ok"
        End If
        If sumMaxP1 < 100 Then
            ChkSumP1.ForeColor = Color.Red
            ChkSumP1.Text = "Sum of all max must be >= 100%"
        End If

        ' Enabled min boxes are summed the same way. This runs after the max verdict so that its
        ' result can replace it.
        Dim sumMinP1 As Double = 0
        If Risk1P1min.Enabled = True Then sumMinP1 += CType(Risk1P1min.Text, Double)
        If Risk2P1min.Enabled = True Then sumMinP1 += CType(Risk2P1min.Text, Double)
        If Risk3P1min.Enabled = True Then sumMinP1 += CType(Risk3P1min.Text, Double)
        If Risk4P1min.Enabled = True Then sumMinP1 += CType(Risk4P1min.Text, Double)
        If Risk5P1min.Enabled = True Then sumMinP1 += CType(Risk5P1min.Text, Double)

        ' This restates ok only when both sums pass. It also requires sumMaxP1 >= 100, so it never
        ' hides a failing max message written above.
        If sumMinP1 <= 100 And sumMaxP1 >= 100 Then
            ChkSumP1.ForeColor = Color.Green
            ChkSumP1.Text = "ok"
        End If
        ' Written last, the min message overrides any earlier verdict: maxes summing to 80 with
        ' mins of 40, 40 and 30 (110) show only the min message, and the max message is lost.
        If sumMinP1 > 100 Then
            ChkSumP1.ForeColor = Color.Red
            ChkSumP1.Text = "Sum of all min must be <= 100%"
        End If

    End Sub
    ''' <summary>
    ''' This applies the ConsistencyCheckP1 rules to tab P2's boxes and writes the results to
    ''' RiskNchkP2 and ChkSumP2. Any change to the rules must be copied into each of these routines,
    ''' or the tabs will judge the same values differently.
    ''' </summary>
    Private Sub ConsistencyCheckP2()

        'Risk1P2
        If (CType(Risk1P2min.Text, Double) / 100) > (CType(Risk1P2max.Text, Double) / 100) Then
            Risk1chkP2.Text = "Min > Max"
            Risk1chkP2.ForeColor = Color.Red
        End If
        ' Complement of the test above; equal min and max count as ok.
        If (CType(Risk1P2min.Text, Double) / 100) <= (CType(Risk1P2max.Text, Double) / 100) Then
            Risk1chkP2.Text = "ok"
            Risk1chkP2.ForeColor = Color.Green
        End If

        'Risk2P2
        If (CType(Risk2P2min.Text, Double) / 100) > (CType(Risk2P2max.Text, Double) / 100) Then
            ' Rows 2 to 5 on P2 are compared regardless of whether their boxes are enabled.
            Risk2chkP2.Text = "Min > Max"
            Risk2chkP2.ForeColor = Color.Red
        End If
        If (CType(Risk2P2min.Text, Double) / 100) <= (CType(Risk2P2max.Text, Double) / 100) Then
            Risk2chkP2.Text = "ok"
            Risk2chkP2.ForeColor = Color.Green
        End If

        'Risk3P2
        If (CType(Risk3P2min.Text, Double) / 100) > (CType(Risk3P2max.Text, Double) / 100) Then
            Risk3chkP2.Text = "Min > Max"
            Risk3chkP2.ForeColor = Color.Red
        End If
        If (CType(Risk3P2min.Text, Double) / 100) <= (CType(Risk3P2max.Text, Double) / 100) Then
            Risk3chkP2.Text = "ok"
            Risk3chkP2.ForeColor = Color.Green
        End If

        'Risk4P2
        If (CType(Risk4P2min.Text, Double) / 100) > (CType(Risk4P2max.Text, Double) / 100) Then
            Risk4chkP2.Text = "Min > Max"
            Risk4chkP2.ForeColor = Color.Red
        End If
        If (CType(Risk4P2min.Text, Double) / 100) <= (CType(Risk4P2max.Text, Double) / 100) Then
            Risk4chkP2.Text = "ok"
            Risk4chkP2.ForeColor = Color.Green
        End If

        'Risk5P2
        If (CType(Risk5P2min.Text, Double) / 100) > (CType(Risk5P2max.Text, Double) / 100) Then
            Risk5chkP2.Text = "Min > Max"
            Risk5chkP2.ForeColor = Color.Red
        End If
        If (CType(Risk5P2min.Text, Double) / 100) <= (CType(Risk5P2max.Text, Double) / 100) Then
            Risk5chkP2.Text = "ok"
            Risk5chkP2.ForeColor = Color.Green
        End If

        ' Only enabled P2 max boxes count toward the total, which must reach 100.
        Dim sumMaxP2 As Double = 0
        If Risk1P2max.Enabled = True Then sumMaxP2 += CType(Risk1P2max.Text, Double)
        If Risk2P2max.Enabled = True Then sumMaxP2 += CType(Risk2P2max.Text, Double)
        If Risk3P2max.Enabled = True Then sumMaxP2 += CType(Risk3P2max.Text, Double)
        If Risk4P2max.Enabled = True Then sumMaxP2 += CType(Risk4P2max.Text, Double)
        If Risk5P2max.Enabled = True Then sumMaxP2 += CType(Risk5P2max.Text, Double)

        If sumMaxP2 >= 100 Then
            ChkSumP2.ForeColor = Color.Green
            ChkSumP2.Text = "ok"
        End If
        If sumMaxP2 < 100 Then
            ChkSumP2.ForeColor = Color.Red
            ChkSumP2.Text = "Sum of all max must be >= 100%"
        End If

        ' The enabled P2 mins are summed after the max verdict so that a min failure can overwrite
        ' it.
        Dim sumMinP2 As Double = 0
        If Risk1P2min.Enabled = True Then sumMinP2 += CType(Risk1P2min.Text, Double)
        If Risk2P2min.Enabled = True Then sumMinP2 += CType(Risk2P2min.Text, Double)
        If Risk3P2min.Enabled = True Then sumMinP2 += CType(Risk3P2min.Text, Double)
        If Risk4P2min.Enabled = True Then sumMinP2 += CType(Risk4P2min.Text, Double)
        If Risk5P2min.Enabled = True Then sumMinP2 += CType(Risk5P2min.Text, Double)

        ' This branch also needs sumMaxP2 >= 100, so it cannot turn a failing max sum back to ok.
        If sumMinP2 <= 100 And sumMaxP2 >= 100 Then
            ChkSumP2.ForeColor = Color.Green
            ChkSumP2.Text = "ok"
        End If
        ' Written last, this replaces whichever message the max check left. For example, mins of
        ' 60 and 50 give 110 and show this message even if the maxes total 150.
        If sumMinP2 > 100 Then
            ChkSumP2.ForeColor = Color.Red
            ChkSumP2.Text = "Sum of all min must be <= 100%"
        End If

    End Sub
    ''' <summary>
    ''' Tab P3 version of the same checks, writing RiskNchkP3 and ChkSumP3. If any box on P3 holds
    ''' text that does not parse, the exception stops the routine before the labels after that point
    ''' are updated.
    ''' </summary>
    Private Sub ConsistencyCheckP3()

        'Risk1P3
        If (CType(Risk1P3min.Text, Double) / 100) > (CType(Risk1P3max.Text, Double) / 100) Then
            Risk1chkP3.Text = "Min > Max"
            Risk1chkP3.ForeColor = Color.Red
        End If
        ' As on the other tabs, min equal to max passes; only a strictly larger min is flagged.
        If (CType(Risk1P3min.Text, Double) / 100) <= (CType(Risk1P3max.Text, Double) / 100) Then
            Risk1chkP3.Text = "ok"
            Risk1chkP3.ForeColor = Color.Green
        End If

        'Risk2P3
        If (CType(Risk2P3min.Text, Double) / 100) > (CType(Risk2P3max.Text, Double) / 100) Then
            Risk2chkP3.Text = "Min > Max"
            Risk2chkP3.ForeColor = Color.Red
        End If
        If (CType(Risk2P3min.Text, Double) / 100) <= (CType(Risk2P3max.Text, Double) / 100) Then
            Risk2chkP3.Text = "ok"
            Risk2chkP3.ForeColor = Color.Green
        End If

        'Risk3P3
        If (CType(Risk3P3min.Text, Double) / 100) > (CType(Risk3P3max.Text, Double) / 100) Then
            Risk3chkP3.Text = "Min > Max"
            Risk3chkP3.ForeColor = Color.Red
        End If
        If (CType(Risk3P3min.Text, Double) / 100) <= (CType(Risk3P3max.Text, Double) / 100) Then
            Risk3chkP3.Text = "ok"
            Risk3chkP3.ForeColor = Color.Green
        End If

        'Risk4P3
        If (CType(Risk4P3min.Text, Double) / 100) > (CType(Risk4P3max.Text, Double) / 100) Then
            Risk4chkP3.Text = "Min > Max"
            Risk4chkP3.ForeColor = Color.Red
        End If
        If (CType(Risk4P3min.Text, Double) / 100) <= (CType(Risk4P3max.Text, Double) / 100) Then
            Risk4chkP3.Text = "ok"
            Risk4chkP3.ForeColor = Color.Green
        End If

        'Risk5P3
        If (CType(Risk5P3min.Text, Double) / 100) > (CType(Risk5P3max.Text, Double) / 100) Then
            Risk5chkP3.Text = "Min > Max"
            Risk5chkP3.ForeColor = Color.Red
        End If
        If (CType(Risk5P3min.Text, Double) / 100) <= (CType(Risk5P3max.Text, Double) / 100) Then
            Risk5chkP3.Text = "ok"
            Risk5chkP3.ForeColor = Color.Green
        End If

        ' The P3 max total counts only enabled boxes, so enabling or disabling a row changes the
        ' result even when no text changes.
        Dim sumMaxP3 As Double = 0
        If Risk1P3max.Enabled = True Then sumMaxP3 += CType(Risk1P3max.Text, Double)
        If Risk2P3max.Enabled = True Then sumMaxP3 += CType(Risk2P3max.Text, Double)
        If Risk3P3max.Enabled = True Then sumMaxP3 += CType(Risk3P3max.Text, Double)
        If Risk4P3max.Enabled = True Then sumMaxP3 += CType(Risk4P3max.Text, Double)
        If Risk5P3max.Enabled = True Then sumMaxP3 += CType(Risk5P3max.Text, Double)

        If sumMaxP3 >= 100 Then
            ChkSumP3.ForeColor = Color.Green
            ChkSumP3.Text = "ok"
        End If
        If sumMaxP3 < 100 Then
            ChkSumP3.ForeColor = Color.Red
            ChkSumP3.Text = "Sum of all max must be >= 100%"
        End If

        ' The P3 min total is built the same way, after the max verdict has been written.
        Dim sumMinP3 As Double = 0
        If Risk1P3min.Enabled = True Then sumMinP3 += CType(Risk1P3min.Text, Double)
        If Risk2P3min.Enabled = True Then sumMinP3 += CType(Risk2P3min.Text, Double)
        If Risk3P3min.Enabled = True Then sumMinP3 += CType(Risk3P3min.Text, Double)
        If Risk4P3min.Enabled = True Then sumMinP3 += CType(Risk4P3min.Text, Double)
        If Risk5P3min.Enabled = True Then sumMinP3 += CType(Risk5P3min.Text, Double)

        ' This sets ok again only when the max sum also passes, which leaves an earlier max
        ' failure in place.
        If sumMinP3 <= 100 And sumMaxP3 >= 100 Then
            ChkSumP3.ForeColor = Color.Green
            ChkSumP3.Text = "ok"
        End If
        ' A min total above 100 is reported last and takes priority over the max message. For
        ' example, mins of 50, 30 and 25 (105) produce this text even when the max total passes.
        If sumMinP3 > 100 Then
            ChkSumP3.ForeColor = Color.Red
            ChkSumP3.Text = "Sum of all min must be <= 100%"
        End If

    End Sub

End Class
