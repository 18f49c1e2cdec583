' Holds the event handlers of the Optimization form, which repeats the same set of controls for
' twelve asset rows numbered 1 to 12. Each row has a Resize button that expands or collapses its
' properties panel, and Min and Max boxes that are passed through FormatPct when focus leaves
' them. Each row also has a ChkAutoCorr box that fills AutoCorr either from a call chain keyed on
' the row's ComboAsset text or with "0", and a Short checkbox whose state sets the Flag picture
' and tooltip, with a click on Flag flipping Short. Every ComboClass change calls the shared
' PopulateCombos, the step-size box calls TtlSim after formatting, and CountActiveAssets counts
' the ticked Check boxes. Apart from ToolTip1 and the calls into PopulateCombos and TtlSim, each
' numbered handler touches only controls carrying its own number.
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles row 8's properties panel between a 16-pixel collapsed strip and a 160-pixel expanded
    ''' box. The panel's current Height is the only state, so no separate flag has to be kept in
    ''' step with it. Expanding adds a single border, a Beige background, the previous image and the
    ''' hide caption. Collapsing restores no border, FloralWhite, the _next image and the show/edit
    ''' caption.
    ''' </summary>
    Private Sub Resize8_Click(sender As Object, e As EventArgs) Handles Resize8.Click
        ' The test is for exactly 16, so a panel whose height holds any other value is collapsed
        ' to 16 on the first click rather than expanded.
        If Panel_8.Height = 16 Then
            Panel_8.Height = 160
            Panel_8.BorderStyle = BorderStyle.FixedSingle
            Panel_8.BackColor = Color.Beige
            ' Raising the expanded panel in the z-order lets its 160-pixel body draw over the
            ' neighbouring controls it now overlaps; the collapse branch does not send it back.
            Panel_8.BringToFront()
            Resize8.Image = My.Resources.previous
            LblResize8.Text = "Nascondi proprietà"
        Else
            ' Any height other than 16 lands here, so this branch also acts as a reset to the
            ' collapsed look.
            Panel_8.Height = 16
            Panel_8.BorderStyle = BorderStyle.None
            Panel_8.BackColor = Color.FloralWhite
            Resize8.Image = My.Resources._next
            LblResize8.Text = "Mostra/modifica proprietà"
        End If
    End Sub

    ''' <summary>
    ''' Same expand/collapse toggle as Resize8_Click, applied to Panel_9, Resize9 and LblResize9.
    ''' </summary>
    Private Sub Resize9_Click(sender As Object, e As EventArgs) Handles Resize9.Click
        If Panel_9.Height = 16 Then
            Panel_9.Height = 160
            Panel_9.BorderStyle = BorderStyle.FixedSingle
            Panel_9.BackColor = Color.Beige
            Panel_9.BringToFront()
            Resize9.Image = My.Resources.previous
            LblResize9.Text = "Nascondi proprietà"
        Else
            Panel_9.Height = 16
            Panel_9.BorderStyle = BorderStyle.None
            Panel_9.BackColor = Color.FloralWhite
            Resize9.Image = My.Resources._next
            LblResize9.Text = "Mostra/modifica proprietà"
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for row 10, using Panel_10, Resize10 and LblResize10.
    ''' </summary>
    Private Sub Resize10_Click(sender As Object, e As EventArgs) Handles Resize10.Click
        If Panel_10.Height = 16 Then
            Panel_10.Height = 160
            Panel_10.BorderStyle = BorderStyle.FixedSingle
            Panel_10.BackColor = Color.Beige
            Panel_10.BringToFront()
            Resize10.Image = My.Resources.previous
            LblResize10.Text = "Nascondi proprietà"
        Else
            Panel_10.Height = 16
            Panel_10.BorderStyle = BorderStyle.None
            Panel_10.BackColor = Color.FloralWhite
            Resize10.Image = My.Resources._next
            LblResize10.Text = "Mostra/modifica proprietà"
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for row 11, using Panel_11, Resize11 and LblResize11.
    ''' </summary>
    Private Sub Resize11_Click(sender As Object, e As EventArgs) Handles Resize11.Click
        If Panel_11.Height = 16 Then
            Panel_11.Height = 160
            Panel_11.BorderStyle = BorderStyle.FixedSingle
            Panel_11.BackColor = Color.Beige
            Panel_11.BringToFront()
            Resize11.Image = My.Resources.previous
            LblResize11.Text = "Nascondi proprietà"
        Else
            Panel_11.Height = 16
            Panel_11.BorderStyle = BorderStyle.None
            Panel_11.BackColor = Color.FloralWhite
            Resize11.Image = My.Resources._next
            LblResize11.Text = "Mostra/modifica proprietà"
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for row 12. The five Resize handlers differ only in the controls they touch, so
    ''' a change to the expanded or collapsed look has to be repeated in each of them.
    ''' </summary>
    Private Sub Resize12_Click(sender As Object, e As EventArgs) Handles Resize12.Click
        If Panel_12.Height = 16 Then
            Panel_12.Height = 160
            Panel_12.BorderStyle = BorderStyle.FixedSingle
            Panel_12.BackColor = Color.Beige
            Panel_12.BringToFront()
            Resize12.Image = My.Resources.previous
            LblResize12.Text = "Nascondi proprietà"
        Else
            Panel_12.Height = 16
            Panel_12.BorderStyle = BorderStyle.None
            Panel_12.BackColor = Color.FloralWhite
            Resize12.Image = My.Resources._next
            LblResize12.Text = "Mostra/modifica proprietà"
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the box with FormatPct of its own text whenever focus leaves it. The raw Text goes
    ''' in with no IsNumeric check, unlike TxtStepSize_Leave, so what the box shows for empty or
    ''' non-numeric text is decided entirely by FormatPct. Leaving the box again without editing
    ''' feeds FormatPct its own earlier output.
    ''' </summary>
    Private Sub Min1_Leave(sender As Object, e As EventArgs) Handles Min1.Leave
        Min1.Text = FormatPct(Min1.Text)
    End Sub

    ''' <summary>
    ''' Rows 2 to 12 repeat the Min1 rule, each reading and writing only its own Min box.
    ''' </summary>
    Private Sub Min2_Leave(sender As Object, e As EventArgs) Handles Min2.Leave
        Min2.Text = FormatPct(Min2.Text)
    End Sub

    Private Sub Min3_Leave(sender As Object, e As EventArgs) Handles Min3.Leave
        Min3.Text = FormatPct(Min3.Text)
    End Sub

    Private Sub Min4_Leave(sender As Object, e As EventArgs) Handles Min4.Leave
        Min4.Text = FormatPct(Min4.Text)
    End Sub

    Private Sub Min5_Leave(sender As Object, e As EventArgs) Handles Min5.Leave
        Min5.Text = FormatPct(Min5.Text)
    End Sub

    Private Sub Min6_Leave(sender As Object, e As EventArgs) Handles Min6.Leave
        Min6.Text = FormatPct(Min6.Text)
    End Sub

    Private Sub Min7_Leave(sender As Object, e As EventArgs) Handles Min7.Leave
        Min7.Text = FormatPct(Min7.Text)
    End Sub

    Private Sub Min8_Leave(sender As Object, e As EventArgs) Handles Min8.Leave
        Min8.Text = FormatPct(Min8.Text)
    End Sub

    Private Sub Min9_Leave(sender As Object, e As EventArgs) Handles Min9.Leave
        Min9.Text = FormatPct(Min9.Text)
    End Sub

    Private Sub Min10_Leave(sender As Object, e As EventArgs) Handles Min10.Leave
        Min10.Text = FormatPct(Min10.Text)
    End Sub

    Private Sub Min11_Leave(sender As Object, e As EventArgs) Handles Min11.Leave
        Min11.Text = FormatPct(Min11.Text)
    End Sub

    Private Sub Min12_Leave(sender As Object, e As EventArgs) Handles Min12.Leave
        Min12.Text = FormatPct(Min12.Text)
    End Sub

    ''' <summary>
    ''' The Max boxes follow the same Leave rule as the Min boxes: text goes in and the FormatPct
    ''' result comes back into the same box. This handler makes no comparison with the matching Min
    ''' box.
    ''' </summary>
    Private Sub Max1_Leave(sender As Object, e As EventArgs) Handles Max1.Leave
        Max1.Text = FormatPct(Max1.Text)
    End Sub

    Private Sub Max2_Leave(sender As Object, e As EventArgs) Handles Max2.Leave
        Max2.Text = FormatPct(Max2.Text)
    End Sub

    Private Sub Max3_Leave(sender As Object, e As EventArgs) Handles Max3.Leave
        Max3.Text = FormatPct(Max3.Text)
    End Sub

    Private Sub Max4_Leave(sender As Object, e As EventArgs) Handles Max4.Leave
        Max4.Text = FormatPct(Max4.Text)
    End Sub

    Private Sub Max5_Leave(sender As Object, e As EventArgs) Handles Max5.Leave
        Max5.Text = FormatPct(Max5.Text)
    End Sub

    Private Sub Max6_Leave(sender As Object, e As EventArgs) Handles Max6.Leave
        Max6.Text = FormatPct(Max6.Text)
    End Sub

    Private Sub Max7_Leave(sender As Object, e As EventArgs) Handles Max7.Leave
        Max7.Text = FormatPct(Max7.Text)
    End Sub

    Private Sub Max8_Leave(sender As Object, e As EventArgs) Handles Max8.Leave
        Max8.Text = FormatPct(Max8.Text)
    End Sub

    Private Sub Max9_Leave(sender As Object, e As EventArgs) Handles Max9.Leave
        Max9.Text = FormatPct(Max9.Text)
    End Sub

    Private Sub Max10_Leave(sender As Object, e As EventArgs) Handles Max10.Leave
        Max10.Text = FormatPct(Max10.Text)
    End Sub

    Private Sub Max11_Leave(sender As Object, e As EventArgs) Handles Max11.Leave
        Max11.Text = FormatPct(Max11.Text)
    End Sub

    Private Sub Max12_Leave(sender As Object, e As EventArgs) Handles Max12.Leave
        Max12.Text = FormatPct(Max12.Text)
    End Sub

    ''' <summary>
    ''' Ticking or unticking recomputes AutoCorr1 through SetAutoCorr1. Rows 1 to 8 listen to
    ''' CheckedChanged, while rows 9 to 12 listen to CheckStateChanged.
    ''' </summary>
    Private Sub ChkAutoCorr1_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr1.CheckedChanged
        SetAutoCorr1()
    End Sub

    Private Sub ChkAutoCorr2_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr2.CheckedChanged
        SetAutoCorr2()
    End Sub

    Private Sub ChkAutoCorr3_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr3.CheckedChanged
        SetAutoCorr3()
    End Sub

    Private Sub ChkAutoCorr4_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr4.CheckedChanged
        SetAutoCorr4()
    End Sub

    Private Sub ChkAutoCorr5_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr5.CheckedChanged
        SetAutoCorr5()
    End Sub

    Private Sub ChkAutoCorr6_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr6.CheckedChanged
        SetAutoCorr6()
    End Sub

    Private Sub ChkAutoCorr7_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr7.CheckedChanged
        SetAutoCorr7()
    End Sub

    Private Sub ChkAutoCorr8_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr8.CheckedChanged
        SetAutoCorr8()
    End Sub

    ''' <summary>
    ''' CheckStateChanged fires on every change of CheckState, including moves to and from
    ''' Indeterminate on a three-state box, while CheckedChanged fires only when the Boolean Checked
    ''' changes. Checked reads True for Indeterminate, so SetAutoCorr9 takes its fetch branch in
    ''' that state. For a two-state box, both events fire on the same clicks.
    ''' </summary>
    Private Sub ChkAutoCorr9_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr9.CheckStateChanged
        SetAutoCorr9()
    End Sub

    Private Sub ChkAutoCorr10_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr10.CheckStateChanged
        SetAutoCorr10()
    End Sub

    Private Sub ChkAutoCorr11_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr11.CheckStateChanged
        SetAutoCorr11()
    End Sub

    Private Sub ChkAutoCorr12_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkAutoCorr12.CheckStateChanged
        SetAutoCorr12()
    End Sub

    ''' <summary>
    ''' Fills AutoCorr1 for the row's selected asset when the box is ticked. The ComboAsset1 text
    ''' goes to GetMktCode, its result to URLAutoCorr, that result to GetHtmlCode, and the
    ''' GetHtmlCode result to ParseAutoCorr; the AutoCorr member of what ParseAutoCorr returns is
    ''' then formatted by FormatRho. In this file only ChkAutoCorr1's handler calls this method, so
    ''' changing ComboAsset1 here does not refresh the shown value until the box is toggled again.
    ''' </summary>
    Private Sub SetAutoCorr1()
        If ChkAutoCorr1.Checked Then
            ' The whole chain runs inside the checkbox event on the UI thread, so the form waits
            ' until it returns. There is no Try block, so an exception anywhere in the chain
            ' leaves through the event handler with AutoCorr1 unchanged.
            AutoCorr1.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset1.Text)))).AutoCorr)
        Else
            ' Unticking writes the literal "0" directly, so this text does not pass through
            ' FormatRho.
            AutoCorr1.Text = "0"
        End If
    End Sub
    ''' <summary>
    ''' Same as SetAutoCorr1 for row 2: ChkAutoCorr2 chooses between the chain fed by ComboAsset2
    ''' and the literal "0".
    ''' </summary>
    Private Sub SetAutoCorr2()
        If ChkAutoCorr2.Checked Then
            AutoCorr2.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset2.Text)))).AutoCorr)
        Else
            AutoCorr2.Text = "0"
        End If
    End Sub
    Private Sub SetAutoCorr3()
        If ChkAutoCorr3.Checked Then
            AutoCorr3.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset3.Text)))).AutoCorr)
        Else
            AutoCorr3.Text = "0"
        End If
    End Sub
    Private Sub SetAutoCorr4()
        If ChkAutoCorr4.Checked Then
            AutoCorr4.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset4.Text)))).AutoCorr)
        Else
            AutoCorr4.Text = "0"
        End If
    End Sub
    Private Sub SetAutoCorr5()
        If ChkAutoCorr5.Checked Then
            AutoCorr5.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset5.Text)))).AutoCorr)
        Else
            AutoCorr5.Text = "0"
        End If
    End Sub
    Private Sub SetAutoCorr6()
        If ChkAutoCorr6.Checked Then
            AutoCorr6.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset6.Text)))).AutoCorr)
        Else
            AutoCorr6.Text = "0"
        End If
    End Sub
    Private Sub SetAutoCorr7()
        If ChkAutoCorr7.Checked Then
            AutoCorr7.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset7.Text)))).AutoCorr)
        Else
            AutoCorr7.Text = "0"
        End If
    End Sub
    Private Sub SetAutoCorr8()
        If ChkAutoCorr8.Checked Then
            AutoCorr8.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset8.Text)))).AutoCorr)
        Else
            AutoCorr8.Text = "0"
        End If
    End Sub
    ''' <summary>
    ''' Same chain for row 9. SetAutoCorr1 through SetAutoCorr12 differ only in the ChkAutoCorr,
    ''' ComboAsset and AutoCorr controls they use, so a change to the chain has to be made in all
    ''' twelve.
    ''' </summary>
    Private Sub SetAutoCorr9()
        If ChkAutoCorr9.Checked Then
            AutoCorr9.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset9.Text)))).AutoCorr)
        Else
            AutoCorr9.Text = "0"
        End If
    End Sub
    Private Sub SetAutoCorr10()
        If ChkAutoCorr10.Checked Then
            AutoCorr10.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset10.Text)))).AutoCorr)
        Else
            AutoCorr10.Text = "0"
        End If
    End Sub
    Private Sub SetAutoCorr11()
        If ChkAutoCorr11.Checked Then
            AutoCorr11.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset11.Text)))).AutoCorr)
        Else
            AutoCorr11.Text = "0"
        End If
    End Sub
    Private Sub SetAutoCorr12()
        If ChkAutoCorr12.Checked Then
            AutoCorr12.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset12.Text)))).AutoCorr)
        Else
            AutoCorr12.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Keeps Flag1's picture and tooltip in step with Short1. Ticked shows Short16 with the
    ''' long-and-short tooltip; unticked shows LongBis16 with the long-only tooltip. The two If
    ''' blocks test opposite values of the same Boolean, so exactly one of them runs on each change.
    ''' </summary>
    Private Sub Short1_CheckedChanged(sender As Object, e As EventArgs) Handles Short1.CheckedChanged
        If Short1.Checked Then
            Flag1.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag1, "Long and short positions")
        End If
        If Not Short1.Checked Then
            Flag1.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag1, "Only long positions")
        End If


    End Sub
    ''' <summary>
    ''' Row 2's copy of the Short1 logic, driving Flag2.
    ''' </summary>
    Private Sub Short2_CheckedChanged(sender As Object, e As EventArgs) Handles Short2.CheckedChanged
        If Short2.Checked Then
            Flag2.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag2, "Long and short positions")
        End If
        If Not Short2.Checked Then
            Flag2.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag2, "Only long positions")
        End If

    End Sub
    Private Sub Short3_CheckedChanged(sender As Object, e As EventArgs) Handles Short3.CheckedChanged
        If Short3.Checked Then
            Flag3.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag3, "Long and short positions")
        End If
        If Not Short3.Checked Then
            Flag3.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag3, "Only long positions")
        End If

    End Sub
    Private Sub Short4_CheckedChanged(sender As Object, e As EventArgs) Handles Short4.CheckedChanged
        If Short4.Checked Then
            Flag4.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag4, "Long and short positions")
        End If
        If Not Short4.Checked Then
            Flag4.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag4, "Only long positions")
        End If

    End Sub
    Private Sub Short5_CheckedChanged(sender As Object, e As EventArgs) Handles Short5.CheckedChanged
        If Short5.Checked Then
            Flag5.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag5, "Long and short positions")
        End If
        If Not Short5.Checked Then
            Flag5.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag5, "Only long positions")
        End If

    End Sub
    Private Sub Short6_CheckedChanged(sender As Object, e As EventArgs) Handles Short6.CheckedChanged
        If Short6.Checked Then
            Flag6.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag6, "Long and short positions")
        End If
        If Not Short6.Checked Then
            Flag6.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag6, "Only long positions")
        End If

    End Sub
    Private Sub Short7_CheckedChanged(sender As Object, e As EventArgs) Handles Short7.CheckedChanged
        If Short7.Checked Then
            Flag7.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag7, "Long and short positions")
        End If
        If Not Short7.Checked Then
            Flag7.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag7, "Only long positions")
        End If

    End Sub
    Private Sub Short8_CheckedChanged(sender As Object, e As EventArgs) Handles Short8.CheckedChanged
        If Short8.Checked Then
            Flag8.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag8, "Long and short positions")
        End If
        If Not Short8.Checked Then
            Flag8.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag8, "Only long positions")
        End If

    End Sub
    Private Sub Short9_CheckedChanged(sender As Object, e As EventArgs) Handles Short9.CheckedChanged
        If Short9.Checked Then
            Flag9.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag9, "Long and short positions")
        End If
        If Not Short9.Checked Then
            Flag9.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag9, "Only long positions")
        End If

    End Sub
    Private Sub Short10_CheckedChanged(sender As Object, e As EventArgs) Handles Short10.CheckedChanged
        If Short10.Checked Then
            Flag10.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag10, "Long and short positions")
        End If
        If Not Short10.Checked Then
            Flag10.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag10, "Only long positions")
        End If

    End Sub
    Private Sub Short11_CheckedChanged(sender As Object, e As EventArgs) Handles Short11.CheckedChanged
        If Short11.Checked Then
            Flag11.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag11, "Long and short positions")
        End If
        If Not Short11.Checked Then
            Flag11.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag11, "Only long positions")
        End If

    End Sub
    ''' <summary>
    ''' Row 12's copy. All twelve Short handlers share ToolTip1, which keeps a separate tooltip text
    ''' per control, so setting Flag12's text leaves the other flags' tooltips as they were.
    ''' </summary>
    Private Sub Short12_CheckedChanged(sender As Object, e As EventArgs) Handles Short12.CheckedChanged
        If Short12.Checked Then
            Flag12.Image = My.Resources.Short16
            ToolTip1.SetToolTip(Flag12, "Long and short positions")
        End If
        If Not Short12.Checked Then
            Flag12.Image = My.Resources.LongBis16
            ToolTip1.SetToolTip(Flag12, "Only long positions")
        End If

    End Sub

    Private Sub ManageAstClass(AstName As String)
        Select Case GetMktClass(AstName)
            Case "Equity"
            Case "Debt"
            Case "Liquidity"
            Case "Commodities"
            Case "Private Equity"
            Case "Real Estate"
        End Select
    End Sub

    ''' <summary>
    ''' Every ComboClass change on any row calls PopulateCombos with no argument, so the changed row
    ''' is not passed along.
    ''' </summary>
    Private Sub ComboClass1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass1.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass2.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass3.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass4.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass5.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass6.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass7.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass8.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass9.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass10.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass11.SelectedIndexChanged
        PopulateCombos()
    End Sub
    Private Sub ComboClass12_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClass12.SelectedIndexChanged
        PopulateCombos()
    End Sub

    ''' <summary>
    ''' Clicking the flag picture inverts Short1.Checked. That always changes the value, so
    ''' Short1_CheckedChanged runs and redraws Flag1, and the picture works as a second toggle for
    ''' the same checkbox.
    ''' </summary>
    Private Sub Flag1_Click(sender As Object, e As EventArgs) Handles Flag1.Click
        Short1.Checked = Not Short1.Checked
    End Sub
    ''' <summary>
    ''' Rows 2 to 12 repeat this, each Flag flipping only its own Short box.
    ''' </summary>
    Private Sub Flag2_Click(sender As Object, e As EventArgs) Handles Flag2.Click
        Short2.Checked = Not Short2.Checked
    End Sub
    Private Sub Flag3_Click(sender As Object, e As EventArgs) Handles Flag3.Click
        Short3.Checked = Not Short3.Checked
    End Sub
    Private Sub Flag4_Click(sender As Object, e As EventArgs) Handles Flag4.Click
        Short4.Checked = Not Short4.Checked
    End Sub
    Private Sub Flag5_Click(sender As Object, e As EventArgs) Handles Flag5.Click
        Short5.Checked = Not Short5.Checked
    End Sub
    Private Sub Flag6_Click(sender As Object, e As EventArgs) Handles Flag6.Click
        Short6.Checked = Not Short6.Checked
    End Sub
    Private Sub Flag7_Click(sender As Object, e As EventArgs) Handles Flag7.Click
        Short7.Checked = Not Short7.Checked
    End Sub
    Private Sub Flag8_Click(sender As Object, e As EventArgs) Handles Flag8.Click
        Short8.Checked = Not Short8.Checked
    End Sub
    Private Sub Flag9_Click(sender As Object, e As EventArgs) Handles Flag9.Click
        Short9.Checked = Not Short9.Checked
    End Sub
    Private Sub Flag10_Click(sender As Object, e As EventArgs) Handles Flag10.Click
        Short10.Checked = Not Short10.Checked
    End Sub
    Private Sub Flag11_Click(sender As Object, e As EventArgs) Handles Flag11.Click
        Short11.Checked = Not Short11.Checked
    End Sub
    Private Sub Flag12_Click(sender As Object, e As EventArgs) Handles Flag12.Click
        Short12.Checked = Not Short12.Checked
    End Sub

    Private Sub TxtStepSize_Leave(sender As Object, e As EventArgs) Handles TxtStepSize.Leave
        ' The percent sign is stripped before CDbl, so "5%" and "5" give the same number. CDbl
        ' parses with the current culture's decimal separator; empty or non-numeric text is left
        ' in the box unformatted and TtlSim is not called.
        ' Unlike the Min and Max boxes, FormatPct receives a Double here, not the raw text.
        If Not IsNumeric(Replace(TxtStepSize.Text, "%", "")) Then Exit Sub
        ' Example: for an entry of "12%", the Replace leaves "12", IsNumeric accepts it, and
        ' FormatPct receives the Double 12. The box then shows FormatPct's text for 12, and a
        ' later visit that strips the percent sign again parses the same number.
        TxtStepSize.Text = FormatPct(CDbl(Replace(TxtStepSize.Text, "%", "")))
        ' TtlSim is called only after the box has been rewritten, so anything it reads from
        ' TxtStepSize sees the formatted text.
        TtlSim()
    End Sub

    ''' <summary>
    ''' Counts how many of the twelve boxes Check1 to Check12 are ticked, giving a value from 0 to
    ''' 12. Each box is tested once by its own If, so the order of the tests does not change the
    ''' result. With no As clause, the function's return type is Object, so callers receive the
    ''' Integer boxed. Example: with Check1, Check5 and Check12 ticked, the count goes 1, 2, 3 and 3
    ''' is returned.
    ''' </summary>
    Private Function CountActiveAssets()
        ' Starting at zero makes the result 0 when no box is ticked.
        Dim AssetsObs As Integer = 0
        If Check1.Checked Then AssetsObs += 1
        If Check2.Checked Then AssetsObs += 1
        If Check3.Checked Then AssetsObs += 1
        If Check4.Checked Then AssetsObs += 1
        If Check5.Checked Then AssetsObs += 1
        If Check6.Checked Then AssetsObs += 1
        If Check7.Checked Then AssetsObs += 1
        If Check8.Checked Then AssetsObs += 1
        If Check9.Checked Then AssetsObs += 1
        If Check10.Checked Then AssetsObs += 1
        If Check11.Checked Then AssetsObs += 1
        If Check12.Checked Then AssetsObs += 1
        Return AssetsObs
    End Function
End Class
