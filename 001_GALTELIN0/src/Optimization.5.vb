' Builds each selected market's risk profile, fills a pairwise correlation grid, and keeps the
' per-asset return, volatility and autocorrelation fields of the optimization form in step with
' the twelve asset combo boxes. A combo selection drives the main path: it loads expected return
' and volatility, optionally fetches autocorrelation from the web, and rebuilds the whole rho grid
' from every filled combo and a saved .rfct file. It then flags duplicate selections and resets
' leverage. The risk lookups read two grids on the form, DataGridRisk and then DataGridAuto when
' the stored risk is "Auto". The Leave and PictureBox handlers only reformat or reload single text
' boxes.
Imports System.IO
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts from defaults and overwrites them from the first DataGridRisk row whose column 0
    ''' equals the code: column 5 duration, 6 rating, 4 risk, 7 market type. A code with no row
    ''' keeps Duration 0, "na" fields and risk "Very high".
    ''' </summary>
    Private Function GetMktRiskProfile(ByVal MarketCode As String, ByVal DomesticFx As String) As PublicStructures.MarketRisk
        GetMktRiskProfile.MktName = PublicFunctions.GetMktName(MarketCode)
        GetMktRiskProfile.MktCode = MarketCode
        GetMktRiskProfile.AssetClass = PublicFunctions.GetMktClass(GetMktRiskProfile.MktName)
        GetMktRiskProfile.Crncy = PublicFunctions.GetMktCrncy(GetMktRiskProfile.MktName)
        GetMktRiskProfile.Duration = 0
        GetMktRiskProfile.Rating = "na"
        GetMktRiskProfile.Risk = "Very high"
        GetMktRiskProfile.MktType = "na"
        For yy = 0 To DataGridRisk.Rows.Count - 1
            ' The first matching row wins because of Exit For, so a duplicated code in the grid
            ' uses only its upper row.
            If DataGridRisk.Item(0, yy).Value = GetMktRiskProfile.MktCode Then
                GetMktRiskProfile.Duration = DataGridRisk.Item(5, yy).Value
                GetMktRiskProfile.Rating = DataGridRisk.Item(6, yy).Value
                GetMktRiskProfile.Risk = DataGridRisk.Item(4, yy).Value
                GetMktRiskProfile.MktType = DataGridRisk.Item(7, yy).Value
                Exit For
            End If
        Next
        ' "Auto" is a stored marker, not a final level: the level is computed from DataGridAuto
        ' using the fields loaded above, so those must be filled before this call.
        If GetMktRiskProfile.Risk = "Auto" Then GetMktRiskProfile.Risk = AssignAutoMRP(GetMktRiskProfile, DomesticFx)
    End Function
    ''' <summary>
    ''' Finds the first DataGridAuto row whose columns 0 to 3 equal the market's asset class,
    ''' duration, rating and market type. It returns column 4 when the market currency equals the
    ''' domestic one, otherwise column 5. With no matching row the result stays "Very low".
    ''' </summary>
    Private Function AssignAutoMRP(ByVal Mercato As PublicStructures.MarketRisk, ByVal DomesticCrncy As String) As String
        AssignAutoMRP = "Very low"
        For xx = 0 To DataGridAuto.Rows.Count - 1
            If DataGridAuto.Item(0, xx).Value = Mercato.AssetClass Then
                ' Duration is compared to the cell value, so a market with the default duration 0
                ' only matches a row whose duration cell compares equal to 0.
                If DataGridAuto.Item(1, xx).Value = Mercato.Duration Then
                    If DataGridAuto.Item(2, xx).Value = Mercato.Rating Then
                        If DataGridAuto.Item(3, xx).Value = Mercato.MktType Then
                            ' Exactly one of these two assignments applies, because the currencies
                            ' are either equal or not; for example a market priced in the domestic
                            ' currency takes column 4.
                            If Mercato.Crncy = DomesticCrncy Then AssignAutoMRP = DataGridAuto.Item(4, xx).Value
                            If Mercato.Crncy <> DomesticCrncy Then AssignAutoMRP = DataGridAuto.Item(5, xx).Value
                            Exit For
                        End If
                    End If
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Rebuilds DataGridRho from scratch on every call. It adds one row per unordered pair of
    ''' selected markets, including each market paired with itself. It then fills column 4 with the
    ''' rho read from the saved .rfct file, matching the pair in either order.
    ''' </summary>
    Private Sub BuildRhoPairs()
        ' cosi ci sono anche le rhos di autocorrelazione
        Dim Settings As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        ' Twelve slots, one per combo box; slots of empty combos stay Nothing, and Nothing
        ' compares equal to "" in VB string comparison, so the pair loop below skips them.
        Dim Markets(11) As String
        If ComboAsset1.Text <> "" Then Markets(0) = PublicFunctions.GetMktCode(ComboAsset1.Text)
        If ComboAsset2.Text <> "" Then Markets(1) = PublicFunctions.GetMktCode(ComboAsset2.Text)
        If ComboAsset3.Text <> "" Then Markets(2) = PublicFunctions.GetMktCode(ComboAsset3.Text)
        If ComboAsset4.Text <> "" Then Markets(3) = PublicFunctions.GetMktCode(ComboAsset4.Text)
        If ComboAsset5.Text <> "" Then Markets(4) = PublicFunctions.GetMktCode(ComboAsset5.Text)
        If ComboAsset6.Text <> "" Then Markets(5) = PublicFunctions.GetMktCode(ComboAsset6.Text)
        If ComboAsset7.Text <> "" Then Markets(6) = PublicFunctions.GetMktCode(ComboAsset7.Text)
        If ComboAsset8.Text <> "" Then Markets(7) = PublicFunctions.GetMktCode(ComboAsset8.Text)
        If ComboAsset9.Text <> "" Then Markets(8) = PublicFunctions.GetMktCode(ComboAsset9.Text)
        If ComboAsset10.Text <> "" Then Markets(9) = PublicFunctions.GetMktCode(ComboAsset10.Text)
        If ComboAsset11.Text <> "" Then Markets(10) = PublicFunctions.GetMktCode(ComboAsset11.Text)
        If ComboAsset12.Text <> "" Then Markets(11) = PublicFunctions.GetMktCode(ComboAsset12.Text)
        DataGridRho.Rows.Clear()
        DataGridRho.RowTemplate.Height = 18
        ' Starting jj at yy gives the upper triangle plus the diagonal: with 12 filled combos that
        ' is 12*13/2 = 78 rows, and with 3 filled combos it is 6 rows.
        For yy = 0 To 11             ' create cartesian table with column name code,name for mkt1,mkt2 = same fori loop, but for j it starts from i
            For jj = yy To 11
                ' Each row holds code and name of the first market, then code and name of the
                ' second; column 4 is left empty until a rho is found.
                If Markets(yy) <> "" Then If Markets(jj) <> "" Then DataGridRho.Rows.Add(Markets(yy), GetMktName(Markets(yy)), Markets(jj), GetMktName(Markets(jj)))
            Next
        Next
        ' dopo che ho costruito 12*13/2= 78 record, vado a leggere il file salvato.rfct e metto i rho nella DGridRho
        OpenFileRfct.InitialDirectory = Settings.RfctPath
        ' The default path is the saved folder joined with the saved file name, so both user
        ' settings must be filled for the file to be found without prompting.
        OpenFileRfct.FileName = OpenFileRfct.InitialDirectory & "\" & Settings.RfctFile
        If Not FileIO.FileSystem.FileExists(OpenFileRfct.FileName) Then
            ' Yes opens the file picker, No leaves with the rho column empty, and Cancel falls
            ' through to the existence check below.
            Select Case MessageBox.Show("Vuoi cercare nel computer locale?", "File .rfct non trovato", MessageBoxButtons.YesNoCancel)
                Case DialogResult.Yes : OpenFileRfct.ShowDialog() : Exit Select
                Case DialogResult.No : Exit Sub
            End Select
        End If
        Dim PathRfct As String = OpenFileRfct.FileName
        ' This second check covers Cancel, a closed picker and a chosen path that does not exist,
        ' so the read below only runs on an existing file.
        If Not FileIO.FileSystem.FileExists(OpenFileRfct.FileName) Then Exit Sub
        Dim RhosFile() As String = File.ReadAllLines(PathRfct)
        Dim NumOfRhos As Integer = RhosFile.Count
        ' For each grid row the file lines are scanned in order and the first line naming the same
        ' two markets, in either order, supplies the rho; rows with no matching line keep an empty
        ' rho cell.
        For jj = 0 To DataGridRho.Rows.Count - 1
            For ii = 0 To NumOfRhos - 1
                Dim RhosData As PublicStructures.SavedCorrelations = ParseSavedCorr(RhosFile(ii))
                ' This matches the stored order, Mkt1 to the row's first code and Mkt2 to its
                ' second.
                If RhosData.Mkt1 = DataGridRho.Item(0, jj).Value And
                    RhosData.Mkt2 = DataGridRho.Item(2, jj).Value Then DataGridRho.Item(4, jj).Value = PublicFunctions.FormatRho(RhosData.Rho) : Exit For
                ' This matches the reversed order, so a file line A,B also fills a row built as
                ' B,A; a self pair A,A matches either test.
                If RhosData.Mkt2 = DataGridRho.Item(0, jj).Value And
                    RhosData.Mkt1 = DataGridRho.Item(2, jj).Value Then DataGridRho.Item(4, jj).Value = PublicFunctions.FormatRho(RhosData.Rho) : Exit For
            Next
        Next
    End Sub

    ''' <summary>
    ''' Toggling this option repopulates the asset combo lists; what the option filters is decided
    ''' inside PopulateCombos.
    ''' </summary>
    Private Sub CheckPositive_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPositive.CheckedChanged
        PopulateCombos()
    End Sub


    ''' <summary>
    ''' Every Vol and Ret box reformats its own text through FormatPct when it loses focus, so typed
    ''' values are shown in one percentage format before other code reads them.
    ''' </summary>
    Private Sub Vol1_Leave(sender As Object, e As EventArgs) Handles Vol1.Leave
        Vol1.Text = PublicFunctions.FormatPct(Vol1.Text)
    End Sub
    Private Sub Vol2_Leave(sender As Object, e As EventArgs) Handles Vol2.Leave
        Vol2.Text = PublicFunctions.FormatPct(Vol2.Text)
    End Sub
    Private Sub Vol3_Leave(sender As Object, e As EventArgs) Handles Vol3.Leave
        Vol3.Text = PublicFunctions.FormatPct(Vol3.Text)
    End Sub
    Private Sub Vol4_Leave(sender As Object, e As EventArgs) Handles Vol4.Leave
        Vol4.Text = PublicFunctions.FormatPct(Vol4.Text)
    End Sub
    Private Sub Vol5_Leave(sender As Object, e As EventArgs) Handles Vol5.Leave
        Vol5.Text = PublicFunctions.FormatPct(Vol5.Text)
    End Sub
    Private Sub Vol6_Leave(sender As Object, e As EventArgs) Handles Vol6.Leave
        Vol6.Text = PublicFunctions.FormatPct(Vol6.Text)
    End Sub
    Private Sub Vol7_Leave(sender As Object, e As EventArgs) Handles Vol7.Leave
        Vol7.Text = PublicFunctions.FormatPct(Vol7.Text)
    End Sub
    Private Sub Vol8_Leave(sender As Object, e As EventArgs) Handles Vol8.Leave
        Vol8.Text = PublicFunctions.FormatPct(Vol8.Text)
    End Sub
    Private Sub Vol9_Leave(sender As Object, e As EventArgs) Handles Vol9.Leave
        Vol9.Text = PublicFunctions.FormatPct(Vol9.Text)
    End Sub
    Private Sub Vol10_Leave(sender As Object, e As EventArgs) Handles Vol10.Leave
        Vol10.Text = PublicFunctions.FormatPct(Vol10.Text)
    End Sub
    Private Sub Vol11_Leave(sender As Object, e As EventArgs) Handles Vol11.Leave
        Vol11.Text = PublicFunctions.FormatPct(Vol11.Text)
    End Sub
    Private Sub Vol12_Leave(sender As Object, e As EventArgs) Handles Vol12.Leave
        Vol12.Text = PublicFunctions.FormatPct(Vol12.Text)
    End Sub


    ''' <summary>
    ''' Ret1 is also reformatted on a click, so clicking into the box normalizes its text too.
    ''' </summary>
    Private Sub Ret1_Leave(sender As Object, e As EventArgs) Handles Ret1.Leave, Ret1.Click
        Ret1.Text = PublicFunctions.FormatPct(Ret1.Text)
    End Sub
    Private Sub Ret2_Leave(sender As Object, e As EventArgs) Handles Ret2.Leave
        Ret2.Text = PublicFunctions.FormatPct(Ret2.Text)
    End Sub
    Private Sub Ret3_Leave(sender As Object, e As EventArgs) Handles Ret3.Leave
        Ret3.Text = PublicFunctions.FormatPct(Ret3.Text)
    End Sub
    Private Sub Ret4_Leave(sender As Object, e As EventArgs) Handles Ret4.Leave
        Ret4.Text = PublicFunctions.FormatPct(Ret4.Text)
    End Sub
    Private Sub Ret5_Leave(sender As Object, e As EventArgs) Handles Ret5.Leave
        Ret5.Text = PublicFunctions.FormatPct(Ret5.Text)
    End Sub
    Private Sub Ret6_Leave(sender As Object, e As EventArgs) Handles Ret6.Leave
        Ret6.Text = PublicFunctions.FormatPct(Ret6.Text)
    End Sub
    Private Sub Ret7_Leave(sender As Object, e As EventArgs) Handles Ret7.Leave
        Ret7.Text = PublicFunctions.FormatPct(Ret7.Text)
    End Sub
    Private Sub Ret8_Leave(sender As Object, e As EventArgs) Handles Ret8.Leave
        Ret8.Text = PublicFunctions.FormatPct(Ret8.Text)
    End Sub
    Private Sub Ret9_Leave(sender As Object, e As EventArgs) Handles Ret9.Leave
        Ret9.Text = PublicFunctions.FormatPct(Ret9.Text)
    End Sub
    Private Sub Ret10_Leave(sender As Object, e As EventArgs) Handles Ret10.Leave
        Ret10.Text = PublicFunctions.FormatPct(Ret10.Text)
    End Sub
    Private Sub Ret11_Leave(sender As Object, e As EventArgs) Handles Ret11.Leave
        Ret11.Text = PublicFunctions.FormatPct(Ret11.Text)
    End Sub
    Private Sub Ret12_Leave(sender As Object, e As EventArgs) Handles Ret12.Leave
        Ret12.Text = PublicFunctions.FormatPct(Ret12.Text)
    End Sub

    ''' <summary>
    ''' Each picture box restores its row's return to the model value: the 9m expected return for
    ''' the chosen forecast source, converted to a 12m base. Any manual edit in that Ret box is
    ''' discarded, and the Vol box is left alone.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Ret1.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset1.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Ret2.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset2.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Ret3.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset3.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Ret4.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset4.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        Ret5.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset5.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        Ret6.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset6.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7.Click
        Ret7.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset7.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        Ret8.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset8.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox9_Click(sender As Object, e As EventArgs) Handles PictureBox9.Click
        Ret9.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset9.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox10_Click(sender As Object, e As EventArgs) Handles PictureBox10.Click
        Ret10.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset10.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox11_Click(sender As Object, e As EventArgs) Handles PictureBox11.Click
        Ret11.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset11.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub
    Private Sub PictureBox12_Click(sender As Object, e As EventArgs) Handles PictureBox12.Click
        Ret12.Text = FormatPct(PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(ComboAsset12.Text, GetSelectedRefReturn()).ExpRet9m, "9m", "12m"))
    End Sub

    ''' <summary>
    ''' Maps the forecast combo index to a source key: 0 QLYS, 1 QLYSadj, 2 LT, 3 LTadj, 4 NSF. With
    ''' no selection (index -1) or any higher index the initial "NSF" stays; for example index 2
    ''' returns "LT".
    ''' </summary>
    Private Function GetSelectedRefReturn() As String
        GetSelectedRefReturn = "NSF"
        If ComboPrevisioni.SelectedIndex = 0 Then GetSelectedRefReturn = "QLYS"
        If ComboPrevisioni.SelectedIndex = 1 Then GetSelectedRefReturn = "QLYSadj"
        If ComboPrevisioni.SelectedIndex = 2 Then GetSelectedRefReturn = "LT"
        If ComboPrevisioni.SelectedIndex = 3 Then GetSelectedRefReturn = "LTadj"
        If ComboPrevisioni.SelectedIndex = 4 Then GetSelectedRefReturn = "NSF"
    End Function
    ''' <summary>
    ''' Refreshes row 1 after a new asset is picked: it loads return, volatility and optional
    ''' autocorrelation, rebuilds the rho grid and flags a duplicate. It then applies the row's
    ''' autocorrelation setting, updates the selected-markets list and sets leverage back to 1. Rows
    ''' 2 to 7 repeat these steps with their own controls.
    ''' </summary>
    Private Sub ComboAsset1_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboAsset1.SelectedValueChanged
        Status1.Show()
        Status1.Image = My.Resources.download
        ' Refresh repaints the download icon right away, because the lookups and web call below
        ' run on the UI thread and would otherwise hide it until they finish.
        Status1.Refresh()
        ComboAsset1.ForeColor = Color.Black
        Check1.Checked = True
        Dim AssetRetVol As PublicStructures.SavedRetsAndVols = GetMktExpRetVol(ComboAsset1.Text, GetSelectedRefReturn())
        ' The stored 9m expected return is converted to a 12m base before display, the same
        ' conversion the PictureBox1 reset uses.
        Ret1.Text = FormatPct(ReturnBaseChanged(AssetRetVol.ExpRet9m, "9m", "12m"))
        ' Volatility is taken as the stored ExpVol1w value and only formatted, with no change of
        ' base.
        Vol1.Text = FormatPct(AssetRetVol.ExpVol1w)
        ' With the adjustment on, the autocorrelation is downloaded and parsed for the market code
        ' on each selection; otherwise it is set to 0 and no web request is made.
        If AutocorrAdj.Checked Then AutoCorr1.Text = FormatRho(WebFunctions.ParseAutoCorr(WebFunctions.GetHtmlCode(WebFunctions.URLAutoCorr(PublicFunctions.GetMktCode(ComboAsset1.Text)))).AutoCorr)
        If Not AutocorrAdj.Checked Then AutoCorr1.Text = 0
        ' The rho grid is rebuilt for every filled combo, not just this one, so each selection
        ' rereads the .rfct file and may show its prompt.
        BuildRhoPairs()
        Status1.Hide()
        ' The duplicate check runs after the download icon is hidden, so its icon stays visible
        ' and the row is unchecked, leaving an already selected asset unchecked in this row.
        If AssetDoppio(ComboAsset1.Text) Then
            Status1.Image = My.Resources.duplicate1 : Status1.Show()
            Check1.Checked = False
        End If
        ' SetAutoCorr1 runs only after the AutoCorr box and the Check box have their final values
        ' for this selection.
        SetAutoCorr1()
        UpdateSelectedMktsList()
        ' Leverage goes back to 1 on every new selection, dropping any earlier value in this row.
        Lev1.Value = 1
    End Sub
    ''' <summary>
    ''' Same steps as row 1, using the row 2 combo, status icon, check box, Ret, Vol, AutoCorr and
    ''' Lev controls.
    ''' </summary>
    Private Sub ComboAsset2_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboAsset2.SelectedValueChanged
        Status2.Show()
        Status2.Image = My.Resources.download
        Status2.Refresh()
        ComboAsset2.ForeColor = Color.Black
        Check2.Checked = True
        Dim AssetRetVol As PublicStructures.SavedRetsAndVols = GetMktExpRetVol(ComboAsset2.Text, GetSelectedRefReturn())
        Ret2.Text = FormatPct(ReturnBaseChanged(AssetRetVol.ExpRet9m, "9m", "12m"))
        Vol2.Text = FormatPct(AssetRetVol.ExpVol1w)
        ' The download happens only with AutocorrAdj on; when it is off, a stored 0 replaces the
        ' previous row 2 autocorrelation.
        If AutocorrAdj.Checked Then AutoCorr2.Text = FormatRho(WebFunctions.ParseAutoCorr(WebFunctions.GetHtmlCode(WebFunctions.URLAutoCorr(PublicFunctions.GetMktCode(ComboAsset2.Text)))).AutoCorr)
        If Not AutocorrAdj.Checked Then AutoCorr2.Text = 0
        BuildRhoPairs()
        Status2.Hide()
        ' A duplicate shows the duplicate icon and unchecks row 2 after the rho grid has been
        ' rebuilt.
        If AssetDoppio(ComboAsset2.Text) Then
            Status2.Image = My.Resources.duplicate1 : Status2.Show()
            Check2.Checked = False
        End If
        SetAutoCorr2()
        UpdateSelectedMktsList()
        Lev2.Value = 1
    End Sub
    ''' <summary>
    ''' Row 3 runs on SelectedIndexChanged, so it fires when the selected index changes; the steps
    ''' are otherwise those of row 1.
    ''' </summary>
    Private Sub ComboAsset3_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboAsset3.SelectedIndexChanged
        Status3.Show()
        Status3.Image = My.Resources.download
        Status3.Refresh()
        ComboAsset3.ForeColor = Color.Black
        Check3.Checked = True
        Dim AssetRetVol As PublicStructures.SavedRetsAndVols = GetMktExpRetVol(ComboAsset3.Text, GetSelectedRefReturn())
        Ret3.Text = FormatPct(ReturnBaseChanged(AssetRetVol.ExpRet9m, "9m", "12m"))
        Vol3.Text = FormatPct(AssetRetVol.ExpVol1w)
        If AutocorrAdj.Checked Then AutoCorr3.Text = FormatRho(WebFunctions.ParseAutoCorr(WebFunctions.GetHtmlCode(WebFunctions.URLAutoCorr(PublicFunctions.GetMktCode(ComboAsset3.Text)))).AutoCorr)
        If Not AutocorrAdj.Checked Then AutoCorr3.Text = 0
        ' As in every row, the full grid and the .rfct match are redone here, not just the pairs
        ' involving row 3.
        BuildRhoPairs()
        Status3.Hide()
        If AssetDoppio(ComboAsset3.Text) Then
            Status3.Image = My.Resources.duplicate1 : Status3.Show()
            Check3.Checked = False
        End If
        ' The row 3 autocorrelation setting is applied after the duplicate check has set Check3.
        SetAutoCorr3()
        UpdateSelectedMktsList()
        Lev3.Value = 1
    End Sub
    ''' <summary>
    ''' Same steps as row 1 for the row 4 controls.
    ''' </summary>
    Private Sub ComboAsset4_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboAsset4.SelectedValueChanged
        Status4.Show()
        Status4.Image = My.Resources.download
        Status4.Refresh()
        ComboAsset4.ForeColor = Color.Black
        Check4.Checked = True
        Dim AssetRetVol As PublicStructures.SavedRetsAndVols = GetMktExpRetVol(ComboAsset4.Text, GetSelectedRefReturn())
        Ret4.Text = FormatPct(ReturnBaseChanged(AssetRetVol.ExpRet9m, "9m", "12m"))
        Vol4.Text = FormatPct(AssetRetVol.ExpVol1w)
        If AutocorrAdj.Checked Then AutoCorr4.Text = FormatRho(WebFunctions.ParseAutoCorr(WebFunctions.GetHtmlCode(WebFunctions.URLAutoCorr(PublicFunctions.GetMktCode(ComboAsset4.Text)))).AutoCorr)
        If Not AutocorrAdj.Checked Then AutoCorr4.Text = 0
        BuildRhoPairs()
        Status4.Hide()
        ' Duplicate detection for row 4 comes after the rho rebuild, so the grid still holds pairs
        ' for the duplicated code.
        If AssetDoppio(ComboAsset4.Text) Then
            Status4.Image = My.Resources.duplicate1 : Status4.Show()
            Check4.Checked = False
        End If
        SetAutoCorr4()
        UpdateSelectedMktsList()
        Lev4.Value = 1
    End Sub
    ''' <summary>
    ''' Same steps as row 1 for the row 5 controls.
    ''' </summary>
    Private Sub ComboAsset5_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboAsset5.SelectedValueChanged
        Status5.Show()
        Status5.Image = My.Resources.download
        Status5.Refresh()
        ComboAsset5.ForeColor = Color.Black
        Check5.Checked = True
        Dim AssetRetVol As PublicStructures.SavedRetsAndVols = GetMktExpRetVol(ComboAsset5.Text, GetSelectedRefReturn())
        Ret5.Text = FormatPct(ReturnBaseChanged(AssetRetVol.ExpRet9m, "9m", "12m"))
        Vol5.Text = FormatPct(AssetRetVol.ExpVol1w)
        If AutocorrAdj.Checked Then AutoCorr5.Text = FormatRho(WebFunctions.ParseAutoCorr(WebFunctions.GetHtmlCode(WebFunctions.URLAutoCorr(PublicFunctions.GetMktCode(ComboAsset5.Text)))).AutoCorr)
        If Not AutocorrAdj.Checked Then AutoCorr5.Text = 0
        BuildRhoPairs()
        Status5.Hide()
        ' A duplicate in row 5 leaves the duplicate icon shown and Check5 cleared.
        If AssetDoppio(ComboAsset5.Text) Then
            Status5.Image = My.Resources.duplicate1 : Status5.Show()
            Check5.Checked = False
        End If
        SetAutoCorr5()
        UpdateSelectedMktsList()
        Lev5.Value = 1
    End Sub
    ''' <summary>
    ''' Same steps as row 1 for the row 6 controls.
    ''' </summary>
    Private Sub ComboAsset6_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboAsset6.SelectedValueChanged
        Status6.Show()
        Status6.Image = My.Resources.download
        Status6.Refresh()
        ComboAsset6.ForeColor = Color.Black
        Check6.Checked = True
        Dim AssetRetVol As PublicStructures.SavedRetsAndVols = GetMktExpRetVol(ComboAsset6.Text, GetSelectedRefReturn())
        Ret6.Text = FormatPct(ReturnBaseChanged(AssetRetVol.ExpRet9m, "9m", "12m"))
        Vol6.Text = FormatPct(AssetRetVol.ExpVol1w)
        If AutocorrAdj.Checked Then AutoCorr6.Text = FormatRho(WebFunctions.ParseAutoCorr(WebFunctions.GetHtmlCode(WebFunctions.URLAutoCorr(PublicFunctions.GetMktCode(ComboAsset6.Text)))).AutoCorr)
        If Not AutocorrAdj.Checked Then AutoCorr6.Text = 0
        ' The rebuild includes row 6's new code in every pair row, with its self pair on the
        ' diagonal.
        BuildRhoPairs()
        Status6.Hide()
        If AssetDoppio(ComboAsset6.Text) Then
            Status6.Image = My.Resources.duplicate1 : Status6.Show()
            Check6.Checked = False
        End If
        SetAutoCorr6()
        UpdateSelectedMktsList()
        Lev6.Value = 1
    End Sub
    ''' <summary>
    ''' Same steps as row 1 for the row 7 controls.
    ''' </summary>
    Private Sub ComboAsset7_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboAsset7.SelectedValueChanged
        Status7.Show()
        Status7.Image = My.Resources.download
        Status7.Refresh()
        ComboAsset7.ForeColor = Color.Black
        Check7.Checked = True
        Dim AssetRetVol As PublicStructures.SavedRetsAndVols = GetMktExpRetVol(ComboAsset7.Text, GetSelectedRefReturn())
        Ret7.Text = FormatPct(ReturnBaseChanged(AssetRetVol.ExpRet9m, "9m", "12m"))
        Vol7.Text = FormatPct(AssetRetVol.ExpVol1w)
        If AutocorrAdj.Checked Then AutoCorr7.Text = FormatRho(WebFunctions.ParseAutoCorr(WebFunctions.GetHtmlCode(WebFunctions.URLAutoCorr(PublicFunctions.GetMktCode(ComboAsset7.Text)))).AutoCorr)
        If Not AutocorrAdj.Checked Then AutoCorr7.Text = 0
        BuildRhoPairs()
        Status7.Hide()
        If AssetDoppio(ComboAsset7.Text) Then
            Status7.Image = My.Resources.duplicate1 : Status7.Show()
            Check7.Checked = False
        End If
        ' The row 7 autocorrelation setting, the selected-markets list and leverage reset follow
        ' in the same order as in the other rows.
        SetAutoCorr7()
        UpdateSelectedMktsList()
        Lev7.Value = 1
    End Sub

End Class
