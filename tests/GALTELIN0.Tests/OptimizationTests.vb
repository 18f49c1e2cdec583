Imports System.Reflection
Imports System.Threading

' Asset allocation (Optimization, OptimChild, PCA) through the forms' own handlers, on markets
' whose returns, volatilities and correlations the test saves in the data folder.
Public Class OptimizationTests

    ' Equity, bond, commodity picked in Optimization, and two more European equities for the
    ' sub-allocation: 9-month return (%), 1-week volatility (%), correlations.
    Shared ReadOnly Names As String() = {"Equity EU - Large cap", "Bond EUR - Global", "Commodities - All", "Equity EU - Mid cap", "Equity EU - Austria"}
    ''' <summary>
    ''' Codes, Ret9m, Vol1w and both indexes of Rho all follow the index order of Names.
    ''' </summary>
    Shared ReadOnly Codes As String() = {"AzE04", "OEU02", "MtP06", "AzE05", "AzE27"}
    Shared ReadOnly Ret9m As Double() = {6, 1.5, 3, 7, 4}
    Shared ReadOnly Vol1w As Double() = {2.5, 0.5, 3, 3, 2.8}
    ''' <summary>
    ''' Rho is symmetric with a unit diagonal. DataWithMarkets saves only its upper triangle.
    ''' </summary>
    Shared ReadOnly Rho As Double(,) = {{1, -0.2, 0.3, 0.8, 0.6}, {-0.2, 1, 0.1, -0.1, -0.1}, {0.3, 0.1, 1, 0.3, 0.2}, {0.8, -0.1, 0.3, 1, 0.5}, {0.6, -0.1, 0.2, 0.5, 1}}

    ''' <summary>Setup on a temp data folder, with the markets' forecasts saved as the forecasts manager saves them.</summary>
    Private Shared Function DataWithMarkets() As String
        Dim dir = TestData.UseTempDataFolder()
        Dim efrv As New List(Of String), rfct As New List(Of String)
        For i = 0 To 4
            efrv.Add(EncodeRetsAndVols(New SavedRetsAndVols With {.Code = Codes(i), .Des = Names(i), .LastUpdate = Today, .ExpRet9m = Ret9m(i), .ExpVol1w = Vol1w(i)}))
            ' Starting j at i saves each pair once, self pairs included: 5 + 4 + 3 + 2 + 1 = 15
            ' correlation lines.
            For j = i To 4
                rfct.Add(EncodeCorrelation(New SavedCorrelations With {.Mkt1 = Codes(i), .Mkt2 = Codes(j), .LastUpdate = Today, .Rho = Rho(i, j)}))
            Next
        Next
        ' WriteAllLines replaces whatever file setup left under these names in the folder.
        File.WriteAllLines(Path.Combine(dir, "Parameters.efrv"), efrv)
        File.WriteAllLines(Path.Combine(dir, "Correlations.rfct"), rfct)
        Return dir
    End Function

    ''' <summary>Opens Optimization as frmMain does, picks the first three markets in slots 1-3 with the saved forecasts.</summary>
    Private Shared Function OpenWithThreeMarkets() As Optimization
        Dim opt As Optimization = Nothing
        ' The form is built and shown inside AnswerDialogs, so any modal dialog raised while it
        ' opens or the combos change is answered. The Empty assert then requires that none
        ' appeared.
        Dim dialogs = TestData.AnswerDialogs(Sub()
                                                 opt = New Optimization
                                                 opt.Show()
                                                 opt.ComboAsset1.SelectedItem = Names(0)
                                                 opt.ComboAsset2.SelectedItem = Names(1)
                                                 opt.ComboAsset3.SelectedItem = Names(2)
                                                 opt.ComboPrevisioni.SelectedIndex = 4
                                             End Sub)
        Assert.Empty(dialogs)
        Return opt
    End Function

    ''' <summary>START, then waits (pumping the worker's Invoke calls) until the button reads START again.</summary>
    Private Shared Function RunFrontier(opt As Optimization) As List(Of String)
        Return TestData.AnswerDialogs(Sub()
                                          opt.btnBG.PerformClick()
                                          Dim t = Now
                                          ' DoEvents lets the worker's Invoke calls run on the
                                          ' test thread, and Sleep keeps the wait from spinning
                                          ' flat out. After three minutes the loop gives up, and
                                          ' the caller's asserts then decide. Returns the titles
                                          ' of any dialogs the run opened.
                                          Do While opt.btnBG.Text <> "START" And Now < t.AddMinutes(3)
                                              Application.DoEvents()
                                              Thread.Sleep(5)
                                          Loop
                                      End Sub)
    End Function

    Private Shared Function Pct(cell As Object) As Double
        ' Strips the brackets and the percent sign, then parses in the current culture and divides
        ' by 100, so "8%" gives 0.08.
        Return CDbl(CStr(cell).Replace("[", "").Replace("]", "").Replace("%", "")) / 100
    End Function

    Private Shared Sub ClickPortfolio(opt As Optimization, row As Integer)
        ' Makes the row's first cell current, then runs the grid's Click handler as a click would.
        opt.GridPortfolios.CurrentCell = opt.GridPortfolios(0, row)
        ClickAnswering(opt, "GridPortfolios_Click")
    End Sub

    <Fact>
    Public Sub Frontier_ThreeMarkets_PortfoliosSumTo100WithinBounds()
        DataWithMarkets()
        Dim opt = OpenWithThreeMarkets()
        ' Saved 9-month return 6% scaled to 12 months; weekly volatility as saved; 3 + 2 + 1 pairs.
        Assert.Equal({0.08, 0.025, 0.02, 0.005}, {opt.Ret1.Text, opt.Vol1.Text, opt.Ret2.Text, opt.Vol2.Text}.Select(Function(t) Pct(t)))
        Assert.Equal(6, opt.DataGridRho.Rows.Count)
        ' Row 1 of DataGridRho is the first cross pair (markets 1 and 2), and column 4 holds its
        ' correlation as FormatRho shows it.
        Assert.Equal(FormatRho(Rho(0, 1)), CStr(opt.DataGridRho(4, 1).Value))
        ' Three weights in 1% steps that sum to 100% give C(102, 2) = 102 * 101 / 2 = 5151 mixes.
        Assert.Equal(5151, CDbl(opt.LblTtlSim.Text))
        ' A market picked twice is flagged and left out; a class filter keeps only its class.
        TestData.AnswerDialogs(Sub() opt.ComboAsset4.SelectedItem = Names(0))
        ' The duplicate slot's check box is cleared, and the market count stays at the three
        ' distinct markets.
        Assert.False(opt.Check4.Checked)
        Assert.Equal("3", opt.TxtNumOfMkts.Text)
        opt.ComboClass12.Text = "Bond"
        ' Picking the class "Bond" leaves only markets whose GetMktClass is "Debt" in the slot's
        ' list.
        Assert.All(opt.ComboAsset12.Items.Cast(Of String), Sub(n) Assert.Equal("Debt", GetMktClass(n)))
        opt.Max1.Text = "50%"
        opt.Min2.Text = "10%"
        ' 1% steps, market 1 at most 50%, market 2 at least 10%: 3366 mixes; an emptied step box changes nothing.
        ClickAnswering(opt, "TxtStepSize_Leave")
        ' Shifting market 2 down by its 10% floor leaves 90 steps over three markets, C(92, 2) =
        ' 4186. Removing the mixes where market 1 has 51 or more steps, C(41, 2) = 820, leaves
        ' 4186 - 820 = 3366.
        Assert.Equal(3366, CDbl(opt.LblTtlSim.Text))
        opt.TxtStepSize.Text = ""
        ClickAnswering(opt, "TxtStepSize_Leave")
        Assert.Equal(3366, CDbl(opt.LblTtlSim.Text))
        opt.TxtStepSize.Text = "1%"
        ' Min1 is raised only after the counts, and the run must respect it: every portfolio's
        ' first weight is checked to be at least 0.2.
        opt.Min1.Text = "20%"

        Assert.Empty(RunFrontier(opt))
        Assert.Equal("START", opt.btnBG.Text)
        Assert.True(CDbl(opt.TxtSimulazioni.Text) > 100)
        Assert.True(opt.GridPortfolios.Rows.Count >= 5)
        Assert.Equal(opt.GridPortfolios.Rows.Count, opt.EFChart.Series("Frontiera").Points.Count)
        For Each r As DataGridViewRow In opt.GridPortfolios.Rows
            Dim w = Enumerable.Range(0, 3).Select(Function(c) Pct(r.Cells(c).Value)).ToArray()
            ' The 0.3% tolerance absorbs the rounding of the three displayed percentages.
            Assert.InRange(w.Sum(), 0.997, 1.003)
            Assert.InRange(w(0), 0.2, 0.5)
            Assert.InRange(w(1), 0.1, 1)
        Next

        ' All returns zero or less and no short: refused, not run.
        opt.Ret1.Text = "-1%" : opt.Ret2.Text = "0%" : opt.Ret3.Text = "-2%"
        ' The grid is emptied first, so a refused run cannot pass on leftover rows.
        opt.GridPortfolios.Rows.Clear()
        ' Exactly one dialog opens (the refusal), and the simulation counter reads "0".
        Assert.Single(RunFrontier(opt))
        Assert.Equal("0", opt.TxtSimulazioni.Text)
        opt.Close()
    End Sub

    <Fact>
    Public Sub Portfolio_ClickShowsDetailsVarShortfallAndSuitability()
        DataWithMarkets()
        Dim opt = OpenWithThreeMarkets()
        RunFrontier(opt)
        Dim last = opt.GridPortfolios.Rows.Count - 1
        ClickPortfolio(opt, last)
        Dim row = opt.GridPortfolios.Rows(last)
        ' Column 1 of GridDetails shows the clicked row's return and volatility in rows 0 and 1,
        ' and its first two weights in rows 5 and 6. The weights are compared to 3 decimals.
        Assert.Equal(CStr(row.Cells(3).Value), CStr(opt.GridDetails(1, 0).Value))
        Assert.Equal(CStr(row.Cells(4).Value), CStr(opt.GridDetails(1, 1).Value))
        Assert.Equal(Pct(row.Cells(0).Value), Pct(opt.GridDetails(1, 5).Value), 3)
        Assert.Equal(Pct(row.Cells(1).Value), Pct(opt.GridDetails(1, 6).Value), 3)
        ' P1 allows 3% volatility and P7 30%: the riskiest portfolio's vol is between.
        Assert.Equal("Vincoli di volatilità, NO", opt.ToolTip1.GetToolTip(opt.ImgP1R2))
        Assert.Equal("Vincoli di volatilità, OK", opt.ToolTip1.GetToolTip(opt.ImgP7R2))

        Dim ret = Pct(opt.GridDetails(1, 0).Value), vol = Pct(opt.GridDetails(1, 1).Value)
        opt.CbConfidence.Text = "99%" : opt.CbFreq.Text = "1month"
        ' The VaR is recomputed on its own path. The yearly return goes to one month, and the
        ' yearly volatility goes down to a week and then up to a month, at 99% over one period.
        ' Shown to one decimal, it must match PortVAR.
        Dim var = GetVar(ReturnBaseChanged(ret, "1y", "1m"), SigmaBasedChangedIID(SigmaBasedChangedIID(vol, "1y", "1w"), "1w", "1m"), 0.99, 1)
        Assert.Equal(FormatPercent(var, 1), opt.PortVAR.Text)
        ' MinRet is typed in percent: "2" is compared against SFprob with 0.02, over 1 "years".
        opt.MinRet.Text = "2"
        ClickAnswering(opt, "MinRet_Leave")
        Assert.Equal(FormatPercent(SFprob(0.02, Pct(opt.SFexpRet.Text), vol, 1, "years"), 2), opt.ShortfallProb.Text)

        ' A target 0.01 off that is not matched at once is found on the second retry.
        Dim getPtf = GetType(Optimization).GetMethod("GetPortfolio", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' GetPortfolio is private, so it is reached by reflection. Both targets are percent values
        ' rounded to 2 decimals, and the return is nudged by 0.01. The weight found must still be
        ' that row's first weight.
        Dim p As OptimalPortfolios = getPtf.Invoke(opt, {Math.Round(ret * 100, 2) + 0.01, Math.Round(vol * 100, 2)})
        Assert.Equal(Pct(row.Cells(0).Value), p.Wgh1, 3)
        opt.Close()
    End Sub

    <Fact>
    Public Sub AveragePortfolio_AddTwo_AveragesWeights_RemoveOne()
        DataWithMarkets()
        Dim opt = OpenWithThreeMarkets()
        RunFrontier(opt)
        ClickPortfolio(opt, 4)
        ClickAnswering(opt, "AddToAvg_Click")
        ' Rows 4 and 12 are two different points of the frontier, so the average differs from both
        ' of them.
        ClickPortfolio(opt, 12)
        ClickAnswering(opt, "AddToAvg_Click")
        Assert.Equal(2, opt.GridAverage.Rows.Count)
        ' The averaged equity weight is the plain mean of the two rows' first column, so 30% and
        ' 50% would show "40.00% - Equity EU - Large cap".
        Dim eq = (Pct(opt.GridPortfolios(0, 4).Value) + Pct(opt.GridPortfolios(0, 12).Value)) / 2
        Assert.Equal(FormatPercent(eq, 2) & " - Equity EU - Large cap", opt.TreeAvgWghts.Nodes(0).Text)
        Dim avgRet = (Pct(opt.GridPortfolios(3, 4).Value) + Pct(opt.GridPortfolios(3, 12).Value)) / 2
        Assert.Equal(avgRet, Pct(opt.TxtAvgRet.Text), 3)

        opt.GridAverage.Rows(0).Selected = True
        ClickAnswering(opt, "RemoveFromAvg_Click")
        ' Once the first added portfolio is removed, the tree shows the remaining one's weight
        ' unaveraged.
        Assert.Equal(FormatPercent(Pct(opt.GridPortfolios(0, 12).Value), 2) & " - Equity EU - Large cap", opt.TreeAvgWghts.Nodes(0).Text)
        opt.Close()
    End Sub

    <Fact>
    Public Sub Frontier_SaveAndLoadOptp_SamePortfolios()
        Dim dir = DataWithMarkets()
        Dim opt = OpenWithThreeMarkets()
        RunFrontier(opt)
        Dim file = Path.Combine(dir, "saved.optp")
        ' The file name is set before the handler runs. AnswerDialogs presses the save dialog's
        ' default button, so the dialog returns this name.
        opt.SaveFileOptp.FileName = file
        ClickAnswering(opt, "BtnSaveFrontier_Click")
        ' The saved file holds one line per frontier row.
        Assert.Equal(opt.GridPortfolios.Rows.Count, IO.File.ReadAllLines(file).Length)

        Dim opt2 As New Optimization
        TestData.AnswerDialogs(Sub() opt2.Show())
        opt2.OpenFileOptp.FileName = file
        ClickAnswering(opt2, "BtnLoadFrontier_Click")
        Assert.Equal(Names(0), opt2.ComboAsset1.Text)
        ' Each row's first five cells are compared as parsed numbers, so the two forms must agree
        ' in value as well as count.
        Dim rowsText = Function(o As Optimization) o.GridPortfolios.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Take(5).Select(Function(c) Pct(c.Value)))).ToArray()
        Assert.Equal(rowsText(opt), rowsText(opt2))
        opt2.Close()
        opt.Close()
    End Sub

    <Fact>
    Public Sub AlternativeMarkets_NoneLocked_Nothing_OneLocked_ListedWithClasses()
        Dim dir = DataWithMarkets()
        Dim opt = OpenWithThreeMarkets()
        ' With no market locked, the search opens exactly one dialog and lists nothing.
        Assert.Single(ClickAnswering(opt, "Button1_Click"))
        Assert.Equal(0, opt.GridAlternatives.Rows.Count)

        opt.UserSelectedMkts.SetItemChecked(0, True)
        ClickAnswering(opt, "Button1_Click")
        ' The lookup is keyed by the market name in column 1, with the class from column 6.
        Dim classOf = opt.GridAlternatives.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells(1).Value), Function(r) CStr(r.Cells(6).Value))
        Assert.Equal("Debt", classOf(Names(1)))
        Assert.Equal("Commodities", classOf(Names(2)))
        opt.FilterClass.SelectedItem = "Debt"
        ' The class filter hides rows rather than removing them, so only the visible rows are
        ' compared.
        Assert.Equal({Names(1)}, opt.GridAlternatives.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible).Select(Function(r) CStr(r.Cells(1).Value)))
        ' With no correlations stored for the locked market there are no alternatives.
        Dim rfct = Path.Combine(dir, "Correlations.rfct")
        ' Every correlation line that contains the first code is dropped, the self pair included.
        File.WriteAllLines(rfct, File.ReadAllLines(rfct).Where(Function(l) Not l.Contains(Codes(0))))
        ClickAnswering(opt, "Button1_Click")
        Assert.Equal(0, opt.GridAlternatives.Rows.Count)
        opt.Close()
    End Sub

    <Fact>
    Public Sub SubAllocation_EquitySplitIntoThreeEquities_SavedAsEfaa()
        Dim dir = DataWithMarkets()
        Dim opt = OpenWithThreeMarkets()
        RunFrontier(opt)
        ClickPortfolio(opt, 10)
        opt.ComboMainPtf.SelectedIndex = 0
        ClickAnswering(opt, "SubAllocation_Click")
        ' The child form is read from the private field EFChildForm, since the test has no other
        ' handle on it.
        Dim ch As OptimChild = GetType(Optimization).GetField("EFChildForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(opt)
        ' frmMain, its MDI parent, is not shown here, so its Load and AfterSelect are raised by hand.
        ClickAnswering(ch, "OptimChild_Load")
        Dim equity = Pct(opt.GridPortfolios(0, 10).Value)
        Assert.Equal(FormatPercent(equity, 2) & " -> " & Names(0), ch.TreeMain.Nodes(0).Text)
        ch.TreeMain.SelectedNode = ch.TreeMain.Nodes(0)
        ClickAnswering(ch, "PopulateSubMktsList")
        ' The list is reordered by position in Names, so only its contents are checked: the
        ' large-cap equity plus the two other European equities.
        Assert.Equal({Names(0), Names(3), Names(4)}, ch.SubAssetList.Items.Cast(Of String).OrderBy(Function(x) Array.IndexOf(Names, x)))
        For i = 0 To 2
            ch.SubAssetList.SetItemChecked(i, True)
        Next
        ' Checking items in code raises no handler here, so the selection handler is run by hand
        ' to update the count.
        ClickAnswering(ch, "SubAssetList_SelectedIndexChanged")
        Assert.Equal("3", ch.lblSelected.Text)

        Assert.Empty(TestData.AnswerDialogs(Sub()
                                                ClickAnswering(ch, "BtnSubAllocation_Click")
                                                Dim t = Now
                                                ' The wait ends when BtnSubAllocation is enabled
                                                ' again, or after two minutes. DoEvents lets the
                                                ' calculation's UI updates run meanwhile.
                                                Do While Not ch.BtnSubAllocation.Enabled And Now < t.AddMinutes(2)
                                                    Application.DoEvents()
                                                Loop
                                            End Sub))
        Dim aa As AssetAllocation() = GetType(OptimChild).GetMethod("GetAAfromBothTrees", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ch, Nothing)
        Assert.Equal(1, aa.Sum(Function(a) a.WghValues), 2)
        ' Only the equity share is split. The Equity-class weights must add back to the parent
        ' portfolio's equity weight, and the whole allocation to 1, to 2 decimals.
        Assert.Equal(equity, aa.Where(Function(a) a.AssetClass = "Equity").Sum(Function(a) a.WghValues), 2)
        ClickAnswering(ch, "btnCalc_Click")
        Assert.NotEqual("", ch.lblNewExpVol.Text)

        ' Save asks a name (InputBox), then the allocation is in the .efaa file.
        ClickAnswering(ch, "BtnSave_Click", "Test AA")
        ' Each line of the .efaa file is parsed back. There is one line per allocation entry, each
        ' under the name typed into the InputBox.
        Dim saved = File.ReadAllLines(Path.Combine(dir, "EfficientAA.efaa")).Select(Function(l) ParseSavedAssetAllocationData(l)).ToArray()
        Assert.Equal(aa.Length, saved.Length)
        Assert.All(saved, Sub(s) Assert.Equal("Test AA", s.AA_name))
        ClickAnswering(ch, "BtnClear_Click")
        Assert.Equal(0, ch.TreeCanditate.Nodes.Count)
        opt.Close()
    End Sub

    <Fact>
    Public Sub Reports_PortfolioAndSubAllocation_PrintTheirPages()
        DataWithMarkets()
        Dim opt = OpenWithThreeMarkets()
        RunFrontier(opt)
        ClickPortfolio(opt, 10)
        ' PrintPages runs the report's page handler on bitmaps. The single portfolio report takes
        ' one page, while the sub-allocation report must need more than one.
        Assert.Equal(1, PrintPages(opt))
        opt.ComboMainPtf.SelectedIndex = 0
        ClickAnswering(opt, "SubAllocation_Click")
        Dim ch As OptimChild = GetType(Optimization).GetField("EFChildForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(opt)
        ClickAnswering(ch, "OptimChild_Load")
        ClickAnswering(ch, "btnCalc_Click")
        Assert.True(PrintPages(ch) > 1)
        opt.Close()
    End Sub

    <Fact>
    Public Sub Pca_NotPositiveDefinite_GivesValidNearestMatrix()
        Using p As New PCA
            p.Show()
            p.TxtNumOfAssets.Text = "3"
            ' This matrix is not positive semi-definite: its determinant is 1 - 0.81 - 0.64 - 0.01
            ' + 2 * 0.9 * 0.8 * 0.1 = -0.316, so one eigenvalue is negative.
            Dim m = {{1, 0.9, 0.1}, {0.9, 1, 0.8}, {0.1, 0.8, 1}}
            For i = 0 To 2
                For j = 0 To 2
                    ' GridCorrel is indexed column first, so (j, i) writes m(i, j) at row i,
                    ' column j. GridFixedCorrel is read back the same way.
                    p.GridCorrel(j, i).Value = m(i, j)
                Next
            Next
            ClickAnswering(p, "BtnRunPca_Click")
            Assert.StartsWith("Non positive semi-definite", p.TxtEsito.Text)
            Assert.Contains(p.EigenList1.Items.Cast(Of Object), Function(v) CDbl(v) < 0)
            Dim f(2, 2) As Double
            For i = 0 To 2
                For j = 0 To 2
                    f(i, j) = CDbl(p.GridFixedCorrel(j, i).Value)
                Next
            Next
            For i = 0 To 2
                ' The fixed matrix must keep a unit diagonal and stay symmetric to 5 decimals.
                Assert.Equal(1, f(i, i), 5)
                For j = 0 To 2
                    Assert.Equal(f(i, j), f(j, i), 5)
                Next
            Next
            ' Eigenvalues down to -0.00001 are accepted, to allow for floating-point error in the
            ' decomposition.
            Assert.All(SpectralDecomp(f).EigenValues, Sub(v) Assert.True(v > -0.00001))

            ' A valid matrix pasted from the clipboard into a 2x2 grid.
            p.TxtNumOfAssets.Text = "2"
            ' Copied from a spreadsheet in the program's culture (it-IT: "0,5").
            Clipboard.SetText("1" & vbTab & CStr(0.5) & vbCrLf & CStr(0.5) & vbTab & "1" & vbCrLf)
            ' The paste fills the 2x2 grid from the tab- and line-separated text.
            ClickAnswering(p, "BtnPaste_Click")
            ClickAnswering(p, "BtnRunPca_Click")
            ' GridCorrel(1, 0) is row 0, column 1, the off-diagonal cell.
            Assert.Equal(0.5, CDbl(p.GridCorrel(1, 0).Value))
            Assert.Equal("This is a valid correlation matrix", p.TxtEsito.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Suitability_RulesPerProfile()
        DataWithMarkets()
        ' All in the bond: vol 0.5% * sqrt(52) = 3.6%, above P1's 3% and within P2's 5%.
        Dim bond = {New AssetAllocation With {.MktCodes = Codes(1), .MktName = Names(1), .WghValues = 1, .WghSigns = 1, .Leverage = 1}}
        ' This is a single full-weight, unleveraged position in the bond market.
        Dim s = Suitability(bond, "EUR", "bond", "NSF")
        Assert.Equal({False, True, True}, {s.P1_Rule2_IsSuitable, s.P2_Rule2_IsSuitable, s.P7_Rule2_IsSuitable})
        ' All in the equity: vol 18.03%, only P7 (30%) allows it; a high-risk market breaks P1's bucket limits.
        Dim eq = {New AssetAllocation With {.MktCodes = Codes(0), .MktName = Names(0), .WghValues = 1, .WghSigns = 1, .Leverage = 1}}
        s = Suitability(eq, "EUR", "equity", "NSF")
        Assert.Equal({False, False, True}, {s.P1_Rule1_IsSuitable, s.P6_Rule2_IsSuitable, s.P7_Rule2_IsSuitable})
        Assert.Equal({False, True}, {s.P1_Rule3_IsSuitable, s.P7_Rule3_IsSuitable})
    End Sub

    <Fact>
    Public Sub VarShortfallAndAutocorrelationScaling()
        ' VaR = return - z * sigma: 2 - 1.6449 * 5 at 95%, the same with the level in percent.
        Assert.Equal(-6.2245, GetVar(2, 5, 0.95, 1), 4)
        ' A confidence level given as 95 is read the same as 0.95.
        Assert.Equal(-6.2245, GetVar(2, 5, 95, 1), 4)
        ' 2.3263 is the one-sided normal quantile at 99%.
        Assert.Equal(2 - 2.3263 * 5, GetVar(2, 5, 0.99, 1), 4)
        ' Shortfall: min 0, expected 5%, sigma 10% over 12 months -> P(z < -0.5).
        Assert.InRange(SFprob(0, 0.05, 0.1, 12, "months"), 0.3075, 0.3095)
        ' Over 36 months the mean grows with t but sigma only with its square root, so z = -0.15 /
        ' (0.1 * sqrt(3)) ≈ -0.87 and the probability drops below the 12-month one.
        Assert.True(SFprob(0, 0.05, 0.1, 36, "months") < SFprob(0, 0.05, 0.1, 12, "months"))
        ' Autocorrelation: none gives square-root-of-time, positive widens, negative narrows.
        Assert.Equal(SigmaBasedChangedIID(0.02, "1w", "3m"), SigmaScalingAR(0.02, "3m", 0), 4)
        ' For two weekly steps with autocorrelation 0.3, the variance is 2 + 2 * 0.3 = 2.6 times
        ' the weekly one, so sigma ≈ 0.02 * 1.612 ≈ 0.0322.
        Assert.Equal(0.02 * Math.Sqrt(2 + 2 * 0.3), SigmaScalingAR(0.02, "2w", 0.3), 6)
        Assert.True(SigmaScalingAR(0.02, "1y", 0.2) > SigmaBasedChangedIID(0.02, "1w", "1y"))
        Assert.True(SigmaScalingAR(0.02, "1y", -0.2) < SigmaBasedChangedIID(0.02, "1w", "1y"))
        ' 9-month returns scale linearly to 12 months.
        Assert.Equal(8, ReturnBaseChanged(6, "9m", "12m"), 6)
        ' A simulated path with no volatility: 52 weekly steps of a 5.2% yearly drift make one year.
        Assert.Equal(100 * Math.Exp(0.052), MC_SinglePath(100, 0.052, 0, 52)(52), 6)
    End Sub

    <Fact>
    Public Sub Frontier_NonNumericBox_RefusedAndStartsAgain()
        DataWithMarkets()
        Dim opt = OpenWithThreeMarkets()
        Dim ret2 = opt.Ret2.Text
        ' A non-numeric box gets exactly one refusal dialog, and the button goes back to START.
        ' After the old text is restored, the next run completes normally.
        opt.Ret2.Text = "x"
        Assert.Single(RunFrontier(opt))
        Assert.Equal("START", opt.btnBG.Text)
        opt.Ret2.Text = ret2
        Assert.Empty(RunFrontier(opt))
        Assert.True(opt.GridPortfolios.Rows.Count >= 5)
        opt.Close()
    End Sub

    <Fact>
    Public Sub AveragePortfolio_VarRuleOnProfileHorizon()
        Dim dir = DataWithMarkets()
        ' Only the VaR rule on: P1 allows a 3% loss over 1 month at 95%, P7 30%.
        Dim clrp = Path.Combine(dir, "CrpSettings.clrp")
        ' Both rule flags are switched off in the settings file before the form opens, leaving
        ' only the VaR rule on.
        File.WriteAllText(clrp, File.ReadAllText(clrp).Replace("<Rule1Active>Y</>", "<Rule1Active>N</>").Replace("<Rule2Active>Y</>", "<Rule2Active>N</>"))
        Dim opt = OpenWithThreeMarkets()
        RunFrontier(opt)
        ClickPortfolio(opt, opt.GridPortfolios.Rows.Count - 1)
        ClickAnswering(opt, "AddToAvg_Click")
        ' The riskiest portfolio, 8% and 18% a year, over 1 month: 8%/12 - 1.6449 * 18% * sqrt(1/12) = -7.9%.
        Dim ret = Pct(opt.TxtAvgRet.Text), vol = Pct(opt.TxtAvgVol.Text)
        ' Over one month: 0.08 / 12 - 1.6449 * 0.18 * sqrt(1 / 12) ≈ 0.0067 - 0.0855 = -0.079.
        ' That loss exceeds P1's 3% but stays within P7's 30%.
        Assert.InRange(GetVar(ReturnBaseChanged(ret, "1y", "1m"), SigmaBasedChangedIID(vol, "1y", "1m"), 0.95, 1), -0.3, -0.03)
        Assert.Equal("non adeguato per rischio molto basso", opt.ToolTip1.GetToolTip(opt.P1lbl))
        Assert.Equal("adeguato per rischio molto alto", opt.ToolTip1.GetToolTip(opt.P7lbl))
        opt.Close()
    End Sub

    <Fact>
    Public Sub Genetic_RemoveDuplicates_KeepsEachMarketOnceWithItsWeights()
        ' A market drawn twice keeps one slot holding both weights; the others keep theirs.
        Dim ind As New Individual With {.MktArray = {Codes(0), Codes(1), Codes(0), Codes(2)}, .WghArray = {20, 30, 40, 10}}
        ' The repeated code keeps its first slot with 20 + 40 = 60. The other markets keep their
        ' order of first appearance.
        Dim r = RemoveDuplicates(ind)
        Assert.Equal({Codes(0), Codes(1), Codes(2)}, r.MktArray)
        Assert.Equal({60, 30, 10}, r.WghArray)
    End Sub

End Class
