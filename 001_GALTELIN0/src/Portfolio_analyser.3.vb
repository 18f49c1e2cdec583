' Two features of the portfolio analyser form share this code: recalculating the holdings grid,
' and ranking benchmark markets for a single stock. HoldingsRecalc reads each grid row into a
' PortfolioHolding through GetHoldingFromGrid. It converts the row's price into the portfolio
' currency and writes the FX rate, adjusted price and beta-weighted exposure back to the row. The
' benchmarking button builds a list of market codes, either automatically or from three
' checklists. The Add* helpers chain through AddMktCodes, which drops duplicates. Each market is
' regressed against the stock's weekly log returns, and the results are sorted by correlation and
' shown in GridEqtyMkts.
Imports EvteRio.Windows.iGridLib
Imports System.Drawing.Drawing2D
Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the FX, AdjPrice and Exposure cells of every holdings row in the currency typed in
    ''' PtfCrncy. Each row is re-read from the grid, so edits to Qty, LastPrice or Beta made since
    ''' the last run are picked up.
    ''' </summary>
    Private Sub HoldingsRecalc()
        Dim ApsCrncy As String = PtfCrncy.Text.ToString
        For i = 0 To iGholdings.Rows.Count - 1
            Dim ThisRow = GetHoldingFromGrid(i)
            ' GetHoldingFromGrid sets Qty to 0 when the Qty cell is empty, and that default
            ' compares equal to Nothing. Empty or zero-quantity rows are therefore left unchanged.
            If ThisRow.Qty <> Nothing Then
                ' The cross rate is fetched per row, so rows in different asset currencies each
                ' get their own rate. The price is then divided by it, for example a LastPrice of
                ' 110 with a rate of 1.1 gives an adjusted price of 100.
                ThisRow.FxCrossRate = YahooFunctions.EUR_FX_CrossRate(ApsCrncy, ThisRow.AssetCrncy)
                ThisRow.LastPriceAdj = ThisRow.LastPrice / ThisRow.FxCrossRate
                ' Exposure is quantity times adjusted price times beta. For example, 10 shares at
                ' 50 with beta 1.2 give 600.
                If ThisRow.AssetType <> "Bond" Then
                    ThisRow.RefMktAdjExposure = ThisRow.Qty * ThisRow.LastPriceAdj * ThisRow.Beta
                Else
                    ' Bond prices are treated as a percentage of nominal, hence the division by
                    ' 100. For example, 1000 nominal at 98 with beta 0.5 gives 1000 * 98 / 100 *
                    ' 0.5 = 490.
                    ThisRow.RefMktAdjExposure = ThisRow.Qty * ThisRow.LastPriceAdj / 100 * ThisRow.Beta
                End If
                ' GBp-quoted assets are priced in hundredths of the unit, so the exposure is
                ' scaled down by a further factor of 100 after the FX division. The comparison is
                ' case-sensitive, so a currency of "GBP" is not scaled.
                If ThisRow.AssetCrncy = "GBp" Then
                    ThisRow.RefMktAdjExposure /= 100
                End If
                ' FX is stored as a raw number, but AdjPrice and Exposure are stored as formatted
                ' text with the currency code appended. That is why GetHoldingFromGrid has to
                ' strip those cells back to numbers before using them.
                iGholdings.Cells(i, "FX").Value = ThisRow.FxCrossRate
                iGholdings.Cells(i, "AdjPrice").Value = FormatNumber(ThisRow.LastPriceAdj, 4) & " " & ApsCrncy
                iGholdings.Cells(i, "Exposure").Value = FormatNumber(ThisRow.RefMktAdjExposure, 2) & " " & ApsCrncy
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies one grid row into a PortfolioHolding so the recalculation can work on typed fields.
    ''' Cells are read by column key, so renaming a grid column breaks this mapping. If the Qty cell
    ''' is empty, only Qty is set and every other field keeps its default.
    ''' </summary>
    Private Function GetHoldingFromGrid(ByVal RowRef As Integer) As PublicStructures.PortfolioHolding
        Dim TempHold As New PublicStructures.PortfolioHolding
        If IsNothing(iGholdings.Cells(RowRef, "Qty").Value) Then
            TempHold.Qty = 0
        Else
            TempHold.AssetType = iGholdings.Cells(RowRef, "Type").Value
            TempHold.AssetName = iGholdings.Cells(RowRef, "AssetName").Value
            TempHold.AssetID = iGholdings.Cells(RowRef, "ID").Value
            TempHold.AssetCrncy = iGholdings.Cells(RowRef, "Crncy").Value
            TempHold.FxCrossRate = iGholdings.Cells(RowRef, "FX").Value
            TempHold.Qty = iGholdings.Cells(RowRef, "Qty").Value
            ' LastPrice, AdjPrice and Exposure may carry a currency suffix or locale-specific
            ' separators. They are passed through CleanNonNumeric and then FixDecimalPoint before
            ' the string is implicitly converted into the numeric field.
            Dim x As String = PublicFunctions.CleanNonNumeric(iGholdings.Cells(RowRef, "LastPrice").Value)
            x = PublicFunctions.FixDecimalPoint(x)
            TempHold.LastPrice = x
            x = PublicFunctions.CleanNonNumeric(iGholdings.Cells(RowRef, "AdjPrice").Value)
            x = PublicFunctions.FixDecimalPoint(x)
            TempHold.LastPriceAdj = x
            TempHold.RefMarket = iGholdings.Cells(RowRef, "RefMkt").Value
            TempHold.Beta = iGholdings.Cells(RowRef, "Beta").Value
            x = PublicFunctions.CleanNonNumeric(iGholdings.Cells(RowRef, "Exposure").Value)
            x = PublicFunctions.FixDecimalPoint(x)
            TempHold.RefMktAdjExposure = x
            ' PtfCrncy is taken from the form rather than the row, so every holding read in one
            ' pass reports the same portfolio currency.
            TempHold.PtfCrncy = PtfCrncy.Text
            TempHold.HoldingID = iGholdings.Cells(RowRef, "HoldingID").Value
            ' CDate raises an exception if TradeDate is empty or not a convertible date. Any row
            ' with a quantity therefore also needs a valid trade date.
            TempHold.CreationDate = CDate(iGholdings.Cells(RowRef, "TradeDate").Value)
        End If
        Return TempHold
    End Function
    Private Sub Portfolio_analyser_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

    End Sub

    ''' <summary>
    ''' Clears the share count whenever the ticker changes. The company-profile button is enabled
    ''' only for ticker lengths from 2 to 11 characters. For example, "A" and a 12-character string
    ''' both disable it, while "AB" enables it.
    ''' </summary>
    Private Sub StockToSearch_TextChanged(sender As Object, e As EventArgs) Handles AVsymbol.TextChanged
        'Equity Benchmarking Tabpage
        NumOfShares.Text = 0
        If Len(AVsymbol.Text) > 1 And Len(AVsymbol.Text) < 12 Then
            btnCompanyProfile.Enabled = True
        Else
            btnCompanyProfile.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the benchmark search for the ticker in AVsymbol. It collects market codes, downloads
    ''' the stock's weekly history once, then regresses the stock against each market over a fixed
    ''' window. The candidates are sorted by correlation and written to GridEqtyMkts. The UI stays
    ''' blocked for the whole loop, and the labels are refreshed manually so progress stays visible.
    ''' </summary>
    Private Sub btnBenchmarking_Click(sender As Object, e As EventArgs) Handles btnBenchmarking.Click
        Dim MktsToTest() As String
        txtMktStock.Text = ""
        txtStockBeta.Text = ""
        GridEqtyMkts.Rows.Clear()

        Dim TickerSymb As String = AVsymbol.Text.ToString
        ' An empty ticker stops the run before any grid or label is changed beyond the initial
        ' clearing.
        If TickerSymb = "" Then
            MsgBox("Inserire un ticker AlphaVantage valido", MsgBoxStyle.Information)
            Exit Sub
        End If

        lblStatus.Text = ""


        ' In automatic mode, the exchange of the row selected in gridResults picks a domestic
        ' market. The global market set is always appended after it.
        If ChkAuto.Checked = True Then
            ' With no selected row there is no exchange to look up, so the automatic list is
            ' skipped entirely. MktsToTest stays Nothing unless custom selections add codes.
            If IsNothing(gridResults.CurCell) Then
                GoTo RefMktSelected
            End If
            Dim Rw As Integer = gridResults.CurCell.RowIndex
            Dim AssetEx As String = gridResults.Cells(Rw, "AVexch").Value
            Dim tmpDomMkt As String
            ' When RefMktCode returns an empty string, no domestic market is added. MktsToTest is
            ' still Nothing at that point, which AddMktCodes handles by starting a new array.
            tmpDomMkt = RefMktCode(AssetEx)
            If tmpDomMkt <> "" Then
                ReDim MktsToTest(0)
                MktsToTest(0) = tmpDomMkt
            End If
            MktsToTest = AddGlobalMkts(MktsToTest)
        End If

RefMktSelected:
        ' The checklist indices are positional. Item 0 of ChkCountries must be Australia, item 25
        ' the UK, and so on, in the same order as these calls. Reordering or inserting items in
        ' ChkCountries, ChkSectors or ChkAreas needs the matching index changes here. Overlapping
        ' codes from several ticked items are added once.
        If ChkCustom.Checked = True Then
            If ChkCountries.GetItemCheckState(0) = CheckState.Checked Then MktsToTest = AddAustralia(MktsToTest)
            If ChkCountries.GetItemCheckState(1) = CheckState.Checked Then MktsToTest = AddAustria(MktsToTest)
            If ChkCountries.GetItemCheckState(2) = CheckState.Checked Then MktsToTest = AddBelgium(MktsToTest)
            If ChkCountries.GetItemCheckState(3) = CheckState.Checked Then MktsToTest = AddBrazil(MktsToTest)
            If ChkCountries.GetItemCheckState(4) = CheckState.Checked Then MktsToTest = AddCanada(MktsToTest)
            If ChkCountries.GetItemCheckState(5) = CheckState.Checked Then MktsToTest = AddChina(MktsToTest)
            If ChkCountries.GetItemCheckState(6) = CheckState.Checked Then MktsToTest = AddDenmark(MktsToTest)
            If ChkCountries.GetItemCheckState(7) = CheckState.Checked Then MktsToTest = AddFrance(MktsToTest)
            If ChkCountries.GetItemCheckState(8) = CheckState.Checked Then MktsToTest = AddGermany(MktsToTest)
            If ChkCountries.GetItemCheckState(9) = CheckState.Checked Then MktsToTest = AddHongKong(MktsToTest)
            If ChkCountries.GetItemCheckState(10) = CheckState.Checked Then MktsToTest = AddIndia(MktsToTest)
            If ChkCountries.GetItemCheckState(11) = CheckState.Checked Then MktsToTest = AddItaly(MktsToTest)
            If ChkCountries.GetItemCheckState(12) = CheckState.Checked Then MktsToTest = AddJapan(MktsToTest)
            If ChkCountries.GetItemCheckState(13) = CheckState.Checked Then MktsToTest = AddKorea(MktsToTest)
            If ChkCountries.GetItemCheckState(14) = CheckState.Checked Then MktsToTest = AddNetherland(MktsToTest)
            If ChkCountries.GetItemCheckState(15) = CheckState.Checked Then MktsToTest = AddNorway(MktsToTest)
            If ChkCountries.GetItemCheckState(16) = CheckState.Checked Then MktsToTest = AddRussia(MktsToTest)
            If ChkCountries.GetItemCheckState(17) = CheckState.Checked Then MktsToTest = AddSingapore(MktsToTest)
            If ChkCountries.GetItemCheckState(18) = CheckState.Checked Then MktsToTest = AddSouthAfrica(MktsToTest)
            If ChkCountries.GetItemCheckState(19) = CheckState.Checked Then MktsToTest = AddSpain(MktsToTest)
            If ChkCountries.GetItemCheckState(20) = CheckState.Checked Then MktsToTest = AddSweden(MktsToTest)
            If ChkCountries.GetItemCheckState(21) = CheckState.Checked Then MktsToTest = AddSwizerland(MktsToTest)
            If ChkCountries.GetItemCheckState(22) = CheckState.Checked Then MktsToTest = AddTaiwan(MktsToTest)
            If ChkCountries.GetItemCheckState(23) = CheckState.Checked Then MktsToTest = AddThailand(MktsToTest)
            If ChkCountries.GetItemCheckState(24) = CheckState.Checked Then MktsToTest = AddTurkey(MktsToTest)
            If ChkCountries.GetItemCheckState(25) = CheckState.Checked Then MktsToTest = AddUK(MktsToTest)
            'Sectors
            If ChkSectors.GetItemCheckState(0) = CheckState.Checked Then MktsToTest = AddEuAutomotive(MktsToTest)
            If ChkSectors.GetItemCheckState(1) = CheckState.Checked Then MktsToTest = AddEuBanks(MktsToTest)
            If ChkSectors.GetItemCheckState(2) = CheckState.Checked Then MktsToTest = AddEuResources(MktsToTest)
            If ChkSectors.GetItemCheckState(3) = CheckState.Checked Then MktsToTest = AddEuChemicals(MktsToTest)
            If ChkSectors.GetItemCheckState(4) = CheckState.Checked Then MktsToTest = AddEuConstruct(MktsToTest)
            If ChkSectors.GetItemCheckState(5) = CheckState.Checked Then MktsToTest = AddEuFinancial(MktsToTest)
            If ChkSectors.GetItemCheckState(6) = CheckState.Checked Then MktsToTest = AddEuFoodBev(MktsToTest)
            If ChkSectors.GetItemCheckState(7) = CheckState.Checked Then MktsToTest = AddEuHealthcare(MktsToTest)
            If ChkSectors.GetItemCheckState(8) = CheckState.Checked Then MktsToTest = AddEuHousehold(MktsToTest)
            If ChkSectors.GetItemCheckState(9) = CheckState.Checked Then MktsToTest = AddEuIndustrial(MktsToTest)
            If ChkSectors.GetItemCheckState(10) = CheckState.Checked Then MktsToTest = AddEuInsurance(MktsToTest)
            If ChkSectors.GetItemCheckState(11) = CheckState.Checked Then MktsToTest = AddEuMedia(MktsToTest)
            If ChkSectors.GetItemCheckState(12) = CheckState.Checked Then MktsToTest = AddEuOilGas(MktsToTest)
            If ChkSectors.GetItemCheckState(13) = CheckState.Checked Then MktsToTest = AddEuRetail(MktsToTest)
            If ChkSectors.GetItemCheckState(14) = CheckState.Checked Then MktsToTest = AddEuTechnology(MktsToTest)
            If ChkSectors.GetItemCheckState(15) = CheckState.Checked Then MktsToTest = AddEuTelecom(MktsToTest)
            If ChkSectors.GetItemCheckState(16) = CheckState.Checked Then MktsToTest = AddEuTravel(MktsToTest)
            If ChkSectors.GetItemCheckState(17) = CheckState.Checked Then MktsToTest = AddEuUtilities(MktsToTest)
            If ChkSectors.GetItemCheckState(18) = CheckState.Checked Then MktsToTest = AddUsConsumer(MktsToTest)
            If ChkSectors.GetItemCheckState(19) = CheckState.Checked Then MktsToTest = AddUsFinancial(MktsToTest)
            If ChkSectors.GetItemCheckState(20) = CheckState.Checked Then MktsToTest = AddUsHealthcare(MktsToTest)
            If ChkSectors.GetItemCheckState(21) = CheckState.Checked Then MktsToTest = AddUsIndustrial(MktsToTest)
            If ChkSectors.GetItemCheckState(22) = CheckState.Checked Then MktsToTest = AddUsTechnology(MktsToTest)
            If ChkSectors.GetItemCheckState(23) = CheckState.Checked Then MktsToTest = AddUsUtilities(MktsToTest)
            If ChkSectors.GetItemCheckState(24) = CheckState.Checked Then MktsToTest = AddGlbConsDiscr(MktsToTest)
            If ChkSectors.GetItemCheckState(25) = CheckState.Checked Then MktsToTest = AddGlbConsStpls(MktsToTest)
            If ChkSectors.GetItemCheckState(26) = CheckState.Checked Then MktsToTest = AddGlbEnergy(MktsToTest)
            If ChkSectors.GetItemCheckState(27) = CheckState.Checked Then MktsToTest = AddGlbFin(MktsToTest)
            If ChkSectors.GetItemCheckState(28) = CheckState.Checked Then MktsToTest = AddGlbHealth(MktsToTest)
            If ChkSectors.GetItemCheckState(29) = CheckState.Checked Then MktsToTest = AddGlbIndGoods(MktsToTest)
            If ChkSectors.GetItemCheckState(30) = CheckState.Checked Then MktsToTest = AddGlbInfrastr(MktsToTest)
            If ChkSectors.GetItemCheckState(31) = CheckState.Checked Then MktsToTest = AddGlbTech(MktsToTest)
            If ChkSectors.GetItemCheckState(32) = CheckState.Checked Then MktsToTest = AddGlbTelco(MktsToTest)
            If ChkSectors.GetItemCheckState(33) = CheckState.Checked Then MktsToTest = AddGlbUtil(MktsToTest)
            If ChkSectors.GetItemCheckState(34) = CheckState.Checked Then MktsToTest = AddMsciWorld(MktsToTest)
            If ChkSectors.GetItemCheckState(35) = CheckState.Checked Then MktsToTest = AddThemeSilver(MktsToTest)
            If ChkSectors.GetItemCheckState(36) = CheckState.Checked Then MktsToTest = AddThemeRobo(MktsToTest)
            If ChkSectors.GetItemCheckState(37) = CheckState.Checked Then MktsToTest = AddThemeCleanTech(MktsToTest)
            If ChkSectors.GetItemCheckState(38) = CheckState.Checked Then MktsToTest = AddThemeSecurity(MktsToTest)
            If ChkSectors.GetItemCheckState(39) = CheckState.Checked Then MktsToTest = AddThemeHealthInno(MktsToTest)
            If ChkSectors.GetItemCheckState(40) = CheckState.Checked Then MktsToTest = AddThemeMobility(MktsToTest)
            If ChkSectors.GetItemCheckState(41) = CheckState.Checked Then MktsToTest = AddThemeWater(MktsToTest)
            'Areas
            If ChkAreas.GetItemCheckState(0) = CheckState.Checked Then MktsToTest = AddNorthAmerica(MktsToTest)
            If ChkAreas.GetItemCheckState(1) = CheckState.Checked Then MktsToTest = AddEurope(MktsToTest)
            If ChkAreas.GetItemCheckState(2) = CheckState.Checked Then MktsToTest = AddAsianMkts(MktsToTest)
            If ChkAreas.GetItemCheckState(3) = CheckState.Checked Then MktsToTest = AddEmergingMkts(MktsToTest)
        End If

        ' If nothing was selected, or automatic mode had no current row and custom mode is off,
        ' there is nothing to test and the handler returns silently.
        If MktsToTest Is Nothing Then
            Exit Sub
        End If

        ' GetUpperBound(0) + 1 is the number of markets. For example, 15 codes give an upper bound
        ' of 14 and the label shows 15.
        lblStatus.Text = "Analisi di " & MktsToTest.GetUpperBound(0) + 1 & " mercati..."
        lblCounter.Text = 1 & "/" & MktsToTest.GetUpperBound(0) + 1
        lblStatus.Refresh()
        lblCounter.Refresh()

        ' One element is preallocated so the first market can be stored without a ReDim. Later
        ' markets grow the array one slot at a time.
        Dim Candidates(0) As PublicStructures.CandidateBenchmark

        ' The stock's weekly history is downloaded once and reused for every market. Only the
        ' market side is fetched inside the loop.
        Dim ArrStockData() As YahooFunctions.YahooHistData = YahooFunctions.GetStockWeeklyData(TickerSymb, True)

        For i = 0 To MktsToTest.GetUpperBound(0)
            lblMarket.Text = GetMktName(MktsToTest(i)).ToString
            lblCounter.Text = i + 1 & "/" & MktsToTest.GetUpperBound(0) + 1
            lblMarket.Refresh()
            lblCounter.Refresh()

            ' The window runs from 13 months before today to 1 month before today, giving twelve
            ' months of synchronised stock and market prices.
            Dim SynchedSeries() As PriceFunctions.SyncdSeries = PriceFunctions.GetAVSyncedPrices(ArrStockData, MktsToTest(i), TickerSymb, DateAdd(DateInterval.Month, -13, Today), DateAdd(DateInterval.Month, -1, Today))
            ' The synchronised prices become paired log returns, and SlopeIntercept regresses them
            ' to give alpha, beta, adjusted beta and correlation for this market.
            Dim BetaReturns() As PriceFunctions.PairOfReturns = PriceFunctions.LogReturns(SynchedSeries)
            Dim AlphaBeta As PriceFunctions.LinearRegr = PriceFunctions.SlopeIntercept(BetaReturns)

            ' The first market fills the preallocated slot. Each later market extends the array by
            ' one and fills the new last slot, so Candidates keeps the same order as MktsToTest
            ' until sorted.
            If i = 0 Then
                Candidates(i).MktCode = MktsToTest(i)
                Candidates(i).Alpha = AlphaBeta.Alfa
                Candidates(i).Beta = AlphaBeta.Beta
                Candidates(i).AdjBeta = AlphaBeta.AdjBeta
                Candidates(i).Rho = AlphaBeta.Rho
                Candidates(i).MktName = GetMktName(Candidates(i).MktCode)
            End If
            If i > 0 Then
                ReDim Preserve Candidates(Candidates.GetUpperBound(0) + 1)
                Candidates(Candidates.GetUpperBound(0)).MktCode = MktsToTest(i)
                Candidates(Candidates.GetUpperBound(0)).Alpha = AlphaBeta.Alfa
                Candidates(Candidates.GetUpperBound(0)).Beta = AlphaBeta.Beta
                Candidates(Candidates.GetUpperBound(0)).AdjBeta = AlphaBeta.AdjBeta
                Candidates(Candidates.GetUpperBound(0)).Rho = AlphaBeta.Rho
                Candidates(Candidates.GetUpperBound(0)).MktName = GetMktName(Candidates(Candidates.GetUpperBound(0)).MktCode)
            End If
        Next
        lblStatus.Text = ""
        lblCounter.Text = ""
        lblMarket.Text = ""

        ' Sorting puts the highest-correlation markets at the top of the grid.
        Candidates = SortCandidateBenchmarks(Candidates)

        lblStatus.Refresh()
        lblCounter.Refresh()
        lblMarket.Refresh()
        GridEqtyMkts.Rows.Clear()
        GridEqtyMkts.RowTemplate.Height = 18
        ' SendToBencMktGrid skips candidates whose market name is empty, so a code that GetMktName
        ' cannot resolve never reaches the grid.
        For i = 0 To Candidates.GetUpperBound(0)
            SendToBencMktGrid(Candidates(i))
        Next
        ' Switches to the second tab page so the ranked results are shown straight away.
        TabEquityBench.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Bubble sort on Rho in descending order. The array is reordered in place and also returned,
    ''' and because arrays are passed by reference the caller's array changes too. An array of one
    ''' element passes through unchanged, since the inner loop runs from 1 to 0.
    ''' </summary>
    Private Function SortCandidateBenchmarks(ByVal Candidates As PublicStructures.CandidateBenchmark()) As PublicStructures.CandidateBenchmark()
        Dim NumOfMkts As Integer = Candidates.GetUpperBound(0)
        Dim w, z As Double
        Dim x As PublicStructures.CandidateBenchmark
        For y = 0 To NumOfMkts
            For v = 1 To NumOfMkts
                w = Candidates(v - 1).Rho
                z = Candidates(v).Rho
                ' Adjacent entries swap only when the earlier Rho is strictly smaller, so equal
                ' correlations keep their original order. For example, [0.3, 0.8, 0.5] becomes
                ' [0.8, 0.3, 0.5] and then [0.8, 0.5, 0.3] in the first pass.
                If w < z Then
                    x = Candidates(v - 1)
                    Candidates(v - 1) = Candidates(v)
                    Candidates(v) = x
                End If
            Next
        Next
        Return Candidates
    End Function

    ''' <summary>
    ''' Custom mode enables the three checklists and turns automatic mode off. Setting ChkAuto fires
    ''' its handler, which sets ChkCustom to the value it already has. CheckedChanged does not fire
    ''' again when the value is unchanged, so the pair settles after one round trip.
    ''' </summary>
    Private Sub ChkCustom_CheckedChanged(sender As Object, e As EventArgs) Handles ChkCustom.CheckedChanged
        ChkAreas.Enabled = ChkCustom.Checked
        ChkCountries.Enabled = ChkCustom.Checked
        ChkSectors.Enabled = ChkCustom.Checked
        ChkAuto.Checked = Not (ChkCustom.Checked)
    End Sub

    ''' <summary>
    ''' Keeps the two mode checkboxes mutually exclusive, so btnBenchmarking_Click normally runs
    ''' only one of its two branches.
    ''' </summary>
    Private Sub ChkAuto_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAuto.CheckedChanged
        ChkCustom.Checked = Not (ChkAuto.Checked)
    End Sub
    ''' <summary>
    ''' Appends one candidate as a new row. Columns are addressed by position: code, name,
    ''' correlation, alpha, then adjusted beta. The raw beta is not shown.
    ''' </summary>
    Private Sub SendToBencMktGrid(ByVal Mkt As PublicStructures.CandidateBenchmark)
        If Mkt.MktName = "" Then Exit Sub
        GridEqtyMkts.Rows.Add()
        Dim NewR As Integer = GridEqtyMkts.Rows.Count - 1
        GridEqtyMkts.Item(0, NewR).Value = Mkt.MktCode
        GridEqtyMkts.Item(1, NewR).Value = Mkt.MktName
        GridEqtyMkts.Item(2, NewR).Value = Mkt.Rho
        GridEqtyMkts.Item(3, NewR).Value = Mkt.Alpha
        GridEqtyMkts.Item(4, NewR).Value = Mkt.AdjBeta
    End Sub
    Private Function GetDomesticMarket(ByVal YExchCode As String) As String
        Dim ExchCode As String

        Return ExchCode
    End Function

    ''' <summary>
    ''' Appends NewCode only if it is not already present, and returns the possibly new array.
    ''' Callers must use the return value, because ReDim replaces the array rather than resizing the
    ''' caller's copy. A Nothing list becomes a one-element array, and insertion order is preserved.
    ''' </summary>
    Private Function AddMktCodes(ByVal NewCode As String, ByVal ExistingCodes() As String) As String()
        Dim AlreadyIn As Boolean = False
        If ExistingCodes Is Nothing Then
            ReDim ExistingCodes(0)
            ExistingCodes(0) = NewCode
        Else
            ' A linear search is adequate because the lists hold only tens of codes. Comparison
            ' uses the = operator, so under the default text comparison mode codes differing only
            ' in case count as different.
            For i = 0 To ExistingCodes.GetUpperBound(0)
                If ExistingCodes(i) = NewCode Then
                    AlreadyIn = True
                    Exit For
                End If
            Next
            If Not AlreadyIn Then
                ' ReDim Preserve copies the array on every append. This is the reason each helper
                ' reassigns ExistingList after every call.
                ReDim Preserve ExistingCodes(ExistingCodes.GetUpperBound(0) + 1)
                ExistingCodes(ExistingCodes.GetUpperBound(0)) = NewCode
            End If
        End If
        Return ExistingCodes
    End Function

    ''' <summary>
    ''' The fixed set appended in automatic mode after the domestic market. Codes already present,
    ''' such as the domestic one, are not added twice.
    ''' </summary>
    Private Function AddGlobalMkts(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE03", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        ExistingList = AddMktCodes("APE07", ExistingList)
        ExistingList = AddMktCodes("AzA01", ExistingList)
        ExistingList = AddMktCodes("AzA02", ExistingList)
        ExistingList = AddMktCodes("AzA05", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        ExistingList = AddMktCodes("AzU05", ExistingList)
        ExistingList = AddMktCodes("AzU06", ExistingList)
        ExistingList = AddMktCodes("AzU07", ExistingList)
        ExistingList = AddMktCodes("AzW01", ExistingList)
        Return ExistingList
    End Function

    ''' <summary>
    ''' The area helpers append whole regional groups. The Europe, Asia and emerging-market groups
    ''' overlap with the global set and with several country helpers, and AddMktCodes collapses
    ''' those overlaps.
    ''' </summary>
    Private Function AddNorthAmerica(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzU01", ExistingList)
        ExistingList = AddMktCodes("AzU02", ExistingList)
        ExistingList = AddMktCodes("AzU03", ExistingList)
        ExistingList = AddMktCodes("AzU04", ExistingList)
        ExistingList = AddMktCodes("AzU05", ExistingList)
        ExistingList = AddMktCodes("AzU06", ExistingList)
        ExistingList = AddMktCodes("AzU07", ExistingList)
        ExistingList = AddMktCodes("AzU08", ExistingList)
        ExistingList = AddMktCodes("AzU09", ExistingList)
        ExistingList = AddMktCodes("AzU010", ExistingList)
        Return ExistingList
    End Function

    Private Function AddEurope(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE01", ExistingList)
        ExistingList = AddMktCodes("AzE02", ExistingList)
        ExistingList = AddMktCodes("AzE03", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        ExistingList = AddMktCodes("AzE07", ExistingList)
        ExistingList = AddMktCodes("AzE08", ExistingList)
        ExistingList = AddMktCodes("AzE09", ExistingList)
        ExistingList = AddMktCodes("AzE10", ExistingList)
        ExistingList = AddMktCodes("AzE11", ExistingList)
        ExistingList = AddMktCodes("AzE12", ExistingList)
        ExistingList = AddMktCodes("AzE13", ExistingList)
        ExistingList = AddMktCodes("AzE14", ExistingList)
        ExistingList = AddMktCodes("AzE15", ExistingList)
        ExistingList = AddMktCodes("AzE16", ExistingList)
        ExistingList = AddMktCodes("AzE17", ExistingList)
        ExistingList = AddMktCodes("AzE18", ExistingList)
        ExistingList = AddMktCodes("AzE19", ExistingList)
        ExistingList = AddMktCodes("AzE20", ExistingList)
        ExistingList = AddMktCodes("AzE21", ExistingList)
        ExistingList = AddMktCodes("AzE22", ExistingList)
        ExistingList = AddMktCodes("AzE23", ExistingList)
        ExistingList = AddMktCodes("AzE24", ExistingList)
        ExistingList = AddMktCodes("AzE25", ExistingList)
        ExistingList = AddMktCodes("AzE26", ExistingList)
        ExistingList = AddMktCodes("AzE27", ExistingList)
        ExistingList = AddMktCodes("AzE28", ExistingList)
        ExistingList = AddMktCodes("AzE29", ExistingList)
        ExistingList = AddMktCodes("AzE30", ExistingList)
        ExistingList = AddMktCodes("AzE31", ExistingList)
        ExistingList = AddMktCodes("AzE32", ExistingList)
        ExistingList = AddMktCodes("AzE33", ExistingList)
        Return ExistingList
    End Function

    Private Function AddEmergingMkts(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE01", ExistingList)
        ExistingList = AddMktCodes("APE02", ExistingList)
        ExistingList = AddMktCodes("APE03", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        ExistingList = AddMktCodes("APE05", ExistingList)
        ExistingList = AddMktCodes("APE06", ExistingList)
        ExistingList = AddMktCodes("APE07", ExistingList)
        ExistingList = AddMktCodes("APE08", ExistingList)
        ExistingList = AddMktCodes("APE09", ExistingList)
        ExistingList = AddMktCodes("APE10", ExistingList)
        ExistingList = AddMktCodes("APE11", ExistingList)
        ExistingList = AddMktCodes("APE12", ExistingList)
        Return ExistingList
    End Function

    Private Function AddAsianMkts(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzA01", ExistingList)
        ExistingList = AddMktCodes("AzA02", ExistingList)
        ExistingList = AddMktCodes("AzA03", ExistingList)
        ExistingList = AddMktCodes("AzA04", ExistingList)
        ExistingList = AddMktCodes("AzA05", ExistingList)
        Return ExistingList
    End Function

    ''' <summary>
    ''' Most country helpers add a country-specific code first, then codes shared by neighbouring
    ''' countries. Ticking several European countries, for example, adds AzE04 and AzE05 only once.
    ''' </summary>
    Private Function AddAustralia(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzA01", ExistingList)
        ExistingList = AddMktCodes("AzA05", ExistingList)
        Return ExistingList
    End Function

    Private Function AddAustria(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE27", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function

    Private Function AddBelgium(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE28", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function

    Private Function AddBrazil(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE01", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        Return ExistingList
    End Function

    Private Function AddCanada(ByVal ExistingList() As String) As String()
        ' Canada adds its own code first, followed by the same three codes that the global set
        ' also contains.
        ExistingList = AddMktCodes("AzU10", ExistingList)
        ExistingList = AddMktCodes("AzU05", ExistingList)
        ExistingList = AddMktCodes("AzU06", ExistingList)
        ExistingList = AddMktCodes("AzU07", ExistingList)
        Return ExistingList
    End Function

    Private Function AddChina(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE02", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        Return ExistingList
    End Function

    Private Function AddDenmark(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE29", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function

    Private Function AddFrance(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE01", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function

    Private Function AddGermany(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE02", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function

    Private Function AddHongKong(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzA03", ExistingList)
        ExistingList = AddMktCodes("AzA05", ExistingList)
        ExistingList = AddMktCodes("APE02", ExistingList)
        Return ExistingList
    End Function

    Private Function AddIndia(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE05", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        Return ExistingList
    End Function

    Private Function AddItaly(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE03", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function

    ''' <summary>
    ''' Japan contributes a single code, which the global and Asian sets also include.
    ''' </summary>
    Private Function AddJapan(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzA02", ExistingList)
        Return ExistingList
    End Function

    Private Function AddKorea(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("APE06", ExistingList)
        ExistingList = AddMktCodes("APE04", ExistingList)
        Return ExistingList
    End Function

    ''' <summary>
    ''' Follows the same country-code-first pattern as the other European helpers, sharing AzE04 and
    ''' AzE05 with them.
    ''' </summary>
    Private Function AddNetherland(ByVal ExistingList() As String) As String()
        ExistingList = AddMktCodes("AzE31", ExistingList)
        ExistingList = AddMktCodes("AzE04", ExistingList)
        ExistingList = AddMktCodes("AzE05", ExistingList)
        Return ExistingList
    End Function
End Class
