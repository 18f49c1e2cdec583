Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports EvteRio.Windows.iGridLib
Imports GALTELIN._0.PublicStructures

' The portfolio analyser's jobs through the form's own handlers, on a temp data folder
' (client 1001, forecasts for every market) and the web stand-in's prices.
<Collection("WebStandIn")>
Public Class AnalyserTests
    Implements IDisposable

    ''' <summary>
    ''' Path of the per-test data folder; every file the tests write (clients, forecasts,
    ''' correlations, portfolios) goes here, and saved results such as EfficientAA.efaa are read
    ''' back from here.
    ''' </summary>
    Private ReadOnly dir As String
    ' Answers any message box a field's Validating handler opens between the clicks below.
    Private ReadOnly answerer As New Windows.Forms.Timer With {.Interval = 300}

    ''' <summary>
    ''' xUnit builds a fresh instance for each test, so this setup rewrites the client, forecast and
    ''' correlation files and restarts the dialog answerer before every test.
    ''' </summary>
    Public Sub New(web As WebStandInFixture)
        ' Italian culture gives a decimal comma, which is why beta texts typed below are written
        ' as "0,5" and "0,8".
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        dir = TestData.UseTempDataFolder()
        ' One client, code 1001, risk profile P4, base currency EUR; the trailing vbCrLf ends the
        ' line the way the client file expects it.
        File.WriteAllText(Path.Combine(dir, "Customers.cldb"), DataBaseFunctions.EncodeClientData(New Customer With {.CustCode = 1001, .CustName = "Mario", .CustSurname = "Rossi", .RiskProfile = "P4", .CustBaseCrncy = "EUR"}) & vbCrLf)
        Dim mk = DataBaseFunctions.GetMarketList()
        ' One forecast line per market, dated today. Mod binds tighter than +, so returns cycle
        ' 2..8 and volatilities 1..3; e.g. the market at index 8 gets ExpRet9m 2 + 8 Mod 7 = 3 and
        ' ExpVol1w 1 + 8 Mod 3 = 3.
        File.WriteAllLines(Path.Combine(dir, "Parameters.efrv"), mk.Select(Function(m, i) DataBaseFunctions.EncodeRetsAndVols(New SavedRetsAndVols With {.Code = m.MktCode, .Des = m.Des, .LastUpdate = Today, .ExpRet9m = 2 + i Mod 7, .ExpVol1w = 1 + i Mod 3})))
        Dim rho As New List(Of String)
        ' Writes the upper triangle of the correlation matrix, diagonal included, since j starts
        ' at i: n markets give n(n+1)/2 lines, e.g. 3 markets give 6, with rho 1 on the diagonal
        ' and 0.3 elsewhere.
        For i = 0 To mk.Length - 1
            For j = i To mk.Length - 1
                rho.Add(DataBaseFunctions.EncodeCorrelation(New SavedCorrelations With {.Mkt1 = mk(i).MktCode, .Mkt2 = mk(j).MktCode, .LastUpdate = Today, .Rho = If(i = j, 1, 0.3)}))
            Next
        Next
        File.WriteAllLines(Path.Combine(dir, "Correlations.rfct"), rho)
        ' A Windows Forms timer ticks on the UI thread only while messages are pumped, as a modal
        ' dialog's loop does; each tick clicks the AcceptButton of the first modal form, if it has
        ' one.
        AddHandler answerer.Tick, Sub()
                                      Dim m = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal)
                                      If m IsNot Nothing AndAlso m.AcceptButton IsNot Nothing Then m.AcceptButton.PerformClick()
                                  End Sub
        answerer.Start()
    End Sub

    ''' <summary>
    ''' Disposing the timer per test stops its ticks from reaching the next test's forms.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
    End Sub

    ''' <summary>
    ''' Reads a non-public instance field named "_" plus the control name by reflection; a misspelt
    ''' name makes GetField return Nothing and the call fail.
    ''' </summary>
    Private Shared Function Grid(f As Portfolio_analyser, name As String) As iGrid
        Return CType(GetType(Portfolio_analyser).GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), iGrid)
    End Function

    ''' <summary>
    ''' Cell-click event args have no public constructor, so this builds one through the non-public
    ''' constructor with the row index as its only argument.
    ''' </summary>
    Private Shared Function GridClick(row As Integer) As iGCellClickEventArgs
        Return CType(Activator.CreateInstance(GetType(iGCellClickEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {row}, Nothing), iGCellClickEventArgs)
    End Function

    ''' <summary>
    ''' Saving a key before the form is shown keeps its load from asking for one; test
    ''' Open_ListsClients... shows what happens without it. Any dialog the save opens is answered.
    ''' </summary>
    Private Sub SetApiKey()
        Dim us = DataBaseFunctions.GetSavedUserSettings()
        us.AV_API = "TESTKEY"
        TestData.AnswerDialogs(Sub() DataBaseFunctions.SaveUserSettings(us))
    End Sub

    ''' <summary>Opens the analyser as frmMain does (key already set), on the .efrv forecasts.</summary>
    Private Function Open() As Portfolio_analyser
        ' The key must be saved before Show, because the load runs during Show.
        SetApiKey()
        Dim f As New Portfolio_analyser
        ' Dialogs raised while the form loads are answered so Show returns.
        TestData.AnswerDialogs(Sub() f.Show())
        ' Forecast choice 4 must be selected before any analysis, since every later computation in
        ' these tests follows from it.
        f.ComboPrevisioni.SelectedIndex = 4
        Return f
    End Function

    ''' <summary>
    ''' Turns a cell or label text as the form formats it into a Double: non-numeric characters are
    ''' stripped, then the decimal point is normalised before CDbl, so the comparisons below are
    ''' numeric.
    ''' </summary>
    Private Shared Function Num(text As Object) As Double
        Return CDbl(PublicFunctions.FixDecimalPoint(PublicFunctions.CleanNonNumeric(CStr(text))))
    End Function

    ''' <summary>Saved portfolio "Mix" of client 1001, written as the program writes it, priced on an old day.</summary>
    Private Sub WriteMixPortfolio()
        ' Three holdings at deliberately old prices (8, 0.95, 80), so a repriced value differs
        ' from the saved one; holding IDs 1 to 3 give the order rows appear in.
        Dim rows = {
            New ClientPortfolio With {.AssetType = "Single stock", .AssetID = "LEN.MIL", .AssetName = "Lario Energia SpA", .AssetCrncy = "EUR", .Qty = 100, .LastPrice = 8, .Beta = 0.8, .RefMarket = "Equity EU - Large cap", .HoldingID = "1"},
            New ClientPortfolio With {.AssetType = "Bond", .AssetID = "IT0004444444", .AssetName = "BTP 2,50% 01/12/2032", .AssetCrncy = "EUR", .Qty = 10000, .LastPrice = 0.95, .Beta = 1, .RefMarket = "Bond EUR - Gov 1-3", .HoldingID = "2"},
            New ClientPortfolio With {.AssetType = "ETP", .AssetID = "IE0001234567", .AssetName = "Delta MSCI World UCITS ETF", .AssetCrncy = "EUR", .Qty = 50, .LastPrice = 80, .Beta = 1, .RefMarket = "Equity Global World Index", .HoldingID = "3"}}
        ' Every holding gets the same portfolio header (name, client, profile, currency) before
        ' encoding, one line per holding; WriteAllLines overwrites any earlier portfolio file.
        File.WriteAllLines(Path.Combine(dir, "PortfolioDB.cptf"), rows.Select(Function(r)
                                                                                   r.PtfName = "Mix" : r.ClientCode = "1001" : r.ClientRiskProfile = "P4 - Medium risk" : r.PtfCrncy = "EUR"
                                                                                   ' Cross rate 1 because each holding and the
                                                                                   ' portfolio are in EUR.
                                                                                   r.CreationDate = "2026-1-5" : r.LastChange = "2026-1-5" : r.FxCrossRate = 1
                                                                                   Return DataBaseFunctions.EncodePortfolioData(r)
                                                                               End Function))
    End Sub

    ''' <summary>
    ''' The two options each append a copy of a saved line, so the extra holding always follows the
    ''' original three rows.
    ''' </summary>
    Private Function LoadMix(Optional unquotedBond As Boolean = False, Optional unpricedFund As Boolean = False) As Portfolio_analyser
        WriteMixPortfolio()
        If unquotedBond Then File.AppendAllLines(Path.Combine(dir, "PortfolioDB.cptf"), {File.ReadAllLines(Path.Combine(dir, "PortfolioDB.cptf"))(1).Replace("IT0004444444", "IT0009999999")})
        If unpricedFund Then File.AppendAllLines(Path.Combine(dir, "PortfolioDB.cptf"), {File.ReadAllLines(Path.Combine(dir, "PortfolioDB.cptf"))(2).Replace("<AssetType>ETP", "<AssetType>Fund").Replace("IE0001234567", "LU0999999999").Replace("<HoldingID>3", "<HoldingID>4_1/1")})
        Dim f = Open()
        ' Selecting client row 0 (code 1001) and firing its CellClick is what fills the list of
        ' that client's portfolios; only then can index 0 ("Mix") be selected and loaded.
        f.DataGridClients.CurrentCell = f.DataGridClients(0, 0)
        Invoke(f, "DataGridClients_CellClick", Nothing, New DataGridViewCellEventArgs(0, 0))
        f.ListOfPtfByCode.SelectedIndex = 0
        ClickAnswering(f, "btnLoad_Click")
        Return f
    End Function

    ' Opening the form ------------------------------------------------------------------------

    <Fact>
    Public Sub Open_ListsClients_Profiles_AndAsksForAMissingAlphaVantageKey()
        ' The class's own answerer would race AnswerDialogs for the key dialog.
        answerer.Stop()
        ' Shown without SetApiKey, so the form's load finds no key and asks for it.
        Dim f As New Portfolio_analyser
        ' Holds the texts of the dialogs answered during Show.
        Dim dialogs = TestData.AnswerDialogs(Sub() f.Show())
        answerer.Start()
        Assert.Contains("Alpha Vantage", dialogs)
        Assert.Equal("1001", CStr(f.DataGridClients(0, 0).Value))
        Assert.Equal(7, f.ComboCRP.Items.Count)
        Assert.Equal(16, f.iGholdings.Cols.Count)
        Assert.NotNull(f.LoadImg.Image)
        f.Close()
    End Sub

    ' Loading and repricing a portfolio -------------------------------------------------------

    <Fact>
    Public Sub LoadedPortfolio_IsRepricedFromTheWeb_AndTotalledByPortfolioRefresh()
        ' LoadMix reprices every holding from the web, so assertions below use web prices, not the
        ' 8 and 0.95 written to the file.
        Dim f = LoadMix()
        Assert.Equal({"Mix"}, f.ListOfPtfByCode.Items.Cast(Of String))
        Assert.Equal(3, f.iGholdings.Rows.Count)
        ' Stand-in prices: LEN.MIL 8,43 (last daily close), the BTP 97,84, the ETF's last weekly price.
        Assert.Equal(8.43, Num(f.iGholdings.Cells(0, "LastPrice").Value), 4)
        ' Exposure is quantity × price × beta: 100 × 8.43 × 0.8 = 674.4.
        Assert.Equal(100 * 8.43 * 0.8, Num(f.iGholdings.Cells(0, "Exposure").Value), 2)
        ' A bond's price is quoted per 100 of nominal: 10000 × 97.84 / 100 × beta 1 = 9784.
        Assert.Equal(10000 * 0.9784, Num(f.iGholdings.Cells(1, "Exposure").Value), 2)
        Dim total = Enumerable.Range(0, 3).Sum(Function(r) Num(f.iGholdings.Cells(r, "Exposure").Value))
        ' The value label's first word is the rounded sum of row exposures, e.g. 674.4 + 9784 +
        ' the ETF's 50 × price.
        Assert.Equal(Math.Round(total), Double.Parse(f.lblPtfVal.Text.Split(" "c)(0)))
        f.Close()
    End Sub

    <Fact>
    Public Sub LoadedBond_NoVenueQuotes_KeepsItsSavedPrice()
        ' The unquoted bond follows the priced ETP; its exposure comes from its own saved price (0,95).
        Dim f = LoadMix(True)
        ' Row 3 is the appended bond: 10000 × 0.95 = 9500, valued from its saved price.
        Assert.Equal(10000 * 0.95, Num(f.iGholdings.Cells(3, "Exposure").Value), 2)
        f.Close()
    End Sub

    <Fact>
    Public Sub LoadedFund_NotPricedOnline_KeepsItsSavedPrice()
        ' A fund no web source knows, after the priced ETP, is valued at its own saved price (80)
        ' by either load button (row 3 is the fund's header row).
        Dim f = LoadMix(unpricedFund:=True)
        ' Row 4 is the fund's holding line: 50 × 80 = 4000.
        Assert.Equal(50 * 80.0, Num(f.iGholdings.Cells(4, "Exposure").Value), 2)
        ' btnLoad2 loads by the name selected in GridPtfNames, so a current cell must be set
        ' first.
        f.GridPtfNames.CurrentCell = f.GridPtfNames(0, 0)
        ' Reloading through the other button must give the same 4000.
        ClickAnswering(f, "btnLoad2_Click")
        Assert.Equal(50 * 80.0, Num(f.iGholdings.Cells(4, "Exposure").Value), 2)
        f.Close()
    End Sub

    <Fact>
    Public Sub LoadByPortfolioName_ListsEveryHolding()
        ' No client is selected here; the portfolio is found by its name alone.
        WriteMixPortfolio()
        Dim f = Open()
        Assert.Equal("Mix", CStr(f.GridPtfNames(0, 0).Value))
        f.GridPtfNames.CurrentCell = f.GridPtfNames(0, 0)
        ClickAnswering(f, "btnLoad2_Click")
        ' Holding types come back in file order.
        Assert.Equal({"Single stock", "Bond", "ETP"}, Enumerable.Range(0, f.iGholdings.Rows.Count).Select(Function(r) CStr(f.iGholdings.Cells(r, "Type").Value)))
        f.Close()
    End Sub

    <Fact>
    Public Sub LoadByPortfolioName_NoPortfolioSaved_AsksForOne()
        ' No portfolio file was written, so the name grid is empty.
        Dim f = Open()
        Assert.Equal(0, f.GridPtfNames.Rows.Count)
        ' With the timer stopped, the one dialog the click raises is captured by ClickAnswering
        ' rather than answered by a tick.
        answerer.Stop()
        Assert.Single(ClickAnswering(f, "btnLoad2_Click"))
        answerer.Start()
        f.Close()
    End Sub

    ' Saving a portfolio ----------------------------------------------------------------------

    <Fact>
    Public Sub SavedPortfolio_RoundTripsThroughTheCptfFile()
        ' Starts from the repriced Mix so the new portfolio carries web prices.
        Dim f = LoadMix()
        f.BoxNew.Checked = True
        ' Name, currency, client code and a risk profile are set before saving as new.
        f.TxtPtfName.Text = "Copy" : f.SavedPtfCrncy.Text = "EUR" : f.txtClientCode.Text = "1001" : f.ComboCRP.SelectedIndex = 3
        ClickAnswering(f, "BtnSavePortfolio_Click")
        ' Reads the file back as the program parses it.
        Dim saved = LoadPortfolioComposition(dir, "PortfolioDB.cptf", "Copy", True)
        Assert.Equal(3, saved.Length)
        Assert.Equal({"LEN.MIL", "IT0004444444", "IE0001234567"}, saved.Select(Function(h) h.AssetID))
        Assert.All(saved, Sub(h) Assert.Equal(1.0, h.FxCrossRate))
        ' The saved price is the repriced 8.43, not the 8 first written.
        Assert.Equal(8.43, saved(0).LastPrice, 4)
        ' Updating "Copy" with one holding fewer rewrites only its rows.
        f.iGholdings.Rows.RemoveAt(2)
        ' Update mode on the same name; dropping grid row 2 leaves two holdings to save.
        f.BoxUpdate.Checked = True : f.ComboPtf.Text = "Copy"
        ClickAnswering(f, "BtnSavePortfolio_Click")
        Assert.Equal(2, LoadPortfolioComposition(dir, "PortfolioDB.cptf", "Copy", True).Length)
        ' The other portfolio's three rows are left as they were.
        Assert.Equal(3, LoadPortfolioComposition(dir, "PortfolioDB.cptf", "Mix", True).Length)
        f.Close()
    End Sub

    ' Adding stocks, bonds and ETPs -----------------------------------------------------------

    <Fact>
    Public Sub StockFoundAndBenchmarked_IsAddedWithBetaAdjustedExposure()
        ' Search, pick, profile and benchmark must run in this order: each click fills the fields
        ' the next reads.
        Dim f = Open()
        f.txtKeyword.Text = "Lario"
        ClickAnswering(f, "btnAVsearch_Click")
        f.gridResults.SetCurCell(0, 0)
        ClickAnswering(f, "gridResults_Click")
        Assert.Equal("LEN.MIL", f.AVsymbol.Text)
        Assert.Equal(8.43, Num(f.lblLastPrice.Text))
        ClickAnswering(f, "btnCompanyProfile_Click")
        Assert.Equal("Lario Energia SpA", f.lblNome.Text)
        ClickAnswering(f, "btnBenchmarking_Click")
        ' Column 2 holds each market's correlation with the stock; sorting puts the highest first.
        Assert.True(f.GridEqtyMkts.Rows.Count > 1)
        ' Best correlated market first.
        Assert.True(CDbl(f.GridEqtyMkts(2, 0).Value) >= CDbl(f.GridEqtyMkts(2, 1).Value))
        ' Row 0 is the best correlated market.
        f.GridEqtyMkts.CurrentCell = f.GridEqtyMkts(1, 0)
        ClickAnswering(f, "btnSelect1_Click")
        ' The beta set by the selection is read back rather than fixed, so the exposure check
        ' holds whatever the regression gives.
        Dim beta = Num(f.txtStockBeta.Text)
        f.NumOfShares.Text = "100"
        ClickAnswering(f, "BtnAddStock_Click")
        Assert.Equal(1, f.iGholdings.Rows.Count)
        Assert.Equal(f.txtMktStock.Text, "") ' inputs reset after the add
        ' 100 shares × 8.43 × that beta.
        Assert.Equal(100 * 8.43 * beta, Num(f.iGholdings.Cells(0, "Exposure").Value), 2)
        f.Close()
    End Sub

    <Fact>
    Public Sub ItalianStock_IsFoundOnBorsaItalianaAndPricedThere()
        ' The Borsa Italiana path identifies the stock by ISIN and assigns the Italian equity
        ' market itself.
        Dim f = Open()
        f.txtKeywordBorsaItaliana.Text = "Lario"
        ClickAnswering(f, "btnBorsaItaliana_Click")
        f.iGridBorsaItaliana.SetCurCell(0, 0)
        ClickAnswering(f, "iGridBorsaItaliana_Click")
        Assert.Equal("IT0001111111", f.AVsymbol.Text)
        Assert.Equal(8.43, Num(f.lblLastPrice.Text))
        Assert.Equal("Equity EU - Italy", f.txtMktStock.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ForcedBenchmark_TakesTheChosenMarketsRegression()
        ' The symbol is typed directly; no search is needed to force a benchmark.
        Dim f = Open()
        f.AVsymbol.Text = "LEN.MIL"
        f.ComboForce1.Text = "Equities"
        ' The handler is fired directly after setting Text, so the market grid is filled for the
        ' chosen category.
        Invoke(f, "ComboForce1_SelectedIndexChanged", Nothing, EventArgs.Empty)
        f.GridAllMkts1.CurrentCell = f.GridAllMkts1(0, 0)
        ' Clicking the first market row copies its name into txtMkt1; dialogs it raises are
        ' answered.
        TestData.AnswerDialogs(Sub() Invoke(f, "GridAllMkts1_CellClick", Nothing, New DataGridViewCellEventArgs(0, 0)))
        Assert.Equal(CStr(f.GridAllMkts1(0, 0).Value), f.txtMkt1.Text)
        ' Forcing copies the chosen market and its regressed beta onto the stock's fields.
        ClickAnswering(f, "btnForceBench1_Click")
        Assert.Equal(f.txtMkt1.Text, f.txtMktStock.Text)
        Assert.Equal(f.txtBeta1.Text, f.txtStockBeta.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub BondAndEtp_ArePricedFromTheWebAndAdded()
        ' Bond, then ETP, added to an empty grid, so they land in rows 0 and 1.
        Dim f = Open()
        f.txtBondIsin.Text = "IT0004444444"
        ClickAnswering(f, "btnGetPrice_Click")
        Assert.Equal(97.84, Num(f.txtBondPrice.Text))
        ' Index 0 in each required combo fills in duration, rating, type and currency so the add
        ' is accepted.
        f.txtBondDur.SelectedIndex = 0 : f.txtBondRtg.SelectedIndex = 0 : f.txtBondType.SelectedIndex = 0 : f.txtBondCrncy.SelectedIndex = 0
        f.txtNotional.Text = "10000" : f.txtBondBeta.Text = "1"
        ClickAnswering(f, "btnAddBond_Click")
        ' 10000 × 97.84 / 100 × beta 1 = 9784.
        Assert.Equal(9784.0, Num(f.iGholdings.Cells(0, "Exposure").Value), 2)

        ' Search currency EUR; the ETP's name and reference market come from the web.
        f.txtEtpIsin.Text = "IE0001234567" : f.txtEtpCrncy.Text = "EUR"
        ClickAnswering(f, "btnGetEtpData_Click")
        Assert.Equal("Delta MSCI World UCITS ETF", f.txtEtpName.Text)
        Assert.Equal("Equity Global World Index", f.lblEtpMktName.Text)
        f.EtpUnits.Text = "50"
        Dim price = Num(f.txtEtpPrice.Text)
        ' The first amount label is units × price.
        Assert.Equal(50 * price, Num(f.lblEtpAmt1.Text), 2)
        ' The manual beta and market are what the added row uses.
        f.txtManualBeta2.Text = "1" : f.ManualMkt2.SelectedItem = "Equity Global World Index"
        ClickAnswering(f, "BtnAddEtp_Click")
        Assert.Equal(2, f.iGholdings.Rows.Count)
        Assert.Equal(50 * price, Num(f.iGholdings.Cells(1, "Exposure").Value), 2)
        f.Close()
    End Sub

    ' Adding a fund and its benchmark history -------------------------------------------------

    <Fact>
    Public Sub Fund_WithAReplicaBenchmark_IsAddedAndItsHistoryListed()
        ' Search text "a" matches every fund the web source lists; three rows here.
        Dim f = Open()
        f.txtFndName.Text = "a"
        ClickAnswering(f, "btnSearchFnd_Click")
        Assert.Equal(3, f.gridFunds.Rows.Count) ' every fund the stand-in finds, the last one too
        ' Row 1, column 1 is the fund the later steps match.
        f.gridFunds.CurrentCell = f.gridFunds(1, 1)
        Invoke(f, "gridFunds_CellContentClick", Nothing, New DataGridViewCellEventArgs(1, 1))
        ClickAnswering(f, "btnFndToMatch_Click")
        Assert.Equal("LU0234567891", f.lblFndIsin.Text)
        ' Adds one empty benchmark row, filled here with a 100% weight.
        ClickAnswering(f, "btnAddMarket_Click")
        With f.GrigliaBenchmark.Rows(0)
            .Cells("Weight").Value = "100%" : .Cells("MktName").Value = "Equity EU - Large cap" : .Cells("MktCode").Value = "AzE04"
        End With
        ' Saving the benchmark is what lets the fund be added with it as reference market.
        ClickAnswering(f, "btnSaveFndBench_Click")
        f.fndUnits.Text = "10"
        ' Fund amount is units × price, e.g. 10 × price.
        Assert.Equal(10 * Num(f.txtFndPrice.Text), Num(f.lblFndAmount.Text), 2)
        ClickAnswering(f, "BtnAddFnd_Click")
        Assert.Equal("Fund", CStr(f.iGholdings.Cells(0, "Type").Value))
        Assert.Equal("Equity EU - Large cap", CStr(f.iGholdings.Cells(0, "RefMkt").Value))

        ' Opened directly on the saved fund; Button1 fills the history grid, read through its
        ' private field.
        Dim hist As New StoricoBenchmark With {.FndISIN = "LU0234567891", .FndCRNCY = "EUR"}
        hist.Show()
        Invoke(hist, "Button1_Click", Nothing, EventArgs.Empty)
        Dim storico = CType(GetType(StoricoBenchmark).GetField("_iGridStorico", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(hist), iGrid)
        ' The market just saved must appear in the history.
        Assert.Contains(Enumerable.Range(0, storico.Rows.Count), Function(r) CStr(storico.Cells(r, "MktCode").Value) = "AzE04")
        hist.Close()
        ' Choosing a market already in the replica benchmark is reported.
        ClickAnswering(f, "btnAddMarket_Click")
        ' Row 1, column 2 is the new row's market cell; the event args give row, column and both
        ' values, here the same name as row 0.
        f.GrigliaBenchmark.SetCurCell(1, 2)
        Dim dup = Activator.CreateInstance(GetType(iGBeforeCommitEditEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {1, 2, "Equity EU - Large cap", "Equity EU - Large cap"}, Nothing)
        answerer.Stop() ' else it may answer the message before AnswerDialogs sees it
        Assert.Contains("Aggiornamento non riuscito", AnswerDialogs(Sub() Invoke(f, "GrigliaBenchmark_BeforeCommitEdit", f.GrigliaBenchmark, dup)))
        answerer.Start()
        f.Close()
    End Sub

    ' Editing holdings ------------------------------------------------------------------------

    <Fact>
    Public Sub HoldingsGridEdits_RecalculateExposure()
        Dim f = LoadMix()
        ' A new beta typed in the Beta column (11) re-values the stock's exposure.
        Dim args = Activator.CreateInstance(GetType(iGBeforeCommitEditEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {0, 11, "0,5", Nothing}, Nothing)
        Invoke(f, "iGholdings_BeforeCommitEdit", f.iGholdings, args)
        ' 100 × 8.43 × 0.5 = 421.5.
        Assert.Equal(100 * 8.43 * 0.5, Num(f.iGholdings.Cells(0, "Exposure").Value), 2)
        ' A bond's price is per 100 of nominal.
        args = Activator.CreateInstance(GetType(iGBeforeCommitEditEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {1, 11, "0,8", Nothing}, Nothing)
        Invoke(f, "iGholdings_BeforeCommitEdit", f.iGholdings, args)
        ' Bond row: 10000 × price / 100 × 0.8, e.g. 10000 × 97.84 / 100 × 0.8 = 7827.2.
        Assert.Equal(10000 * Num(f.iGholdings.Cells(1, "LastPrice").Value) / 100 * 0.8, Num(f.iGholdings.Cells(1, "Exposure").Value), 2)
        ' A cleared beta cell is refused: the cell keeps its value.
        args = Activator.CreateInstance(GetType(iGBeforeCommitEditEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {1, 11, "", ""}, Nothing)
        Invoke(f, "iGholdings_BeforeCommitEdit", f.iGholdings, args)
        ' A refused edit sets NewValue back to the cell's current value.
        Assert.Equal(f.iGholdings.Cells(1, 11).Value, args.NewValue)
        ' A USD base currency converts every EUR holding at the saved rate (EUR|USD 1.25 after setup).
        Dim rate = YahooFunctions.EUR_FX_CrossRate("USD", "EUR")
        f.PtfCrncy.SelectedItem = "USD"
        ' Price divided by rate, e.g. 8.43 / 1.25 = 6.744.
        Assert.Equal(8.43 / rate, Num(f.iGholdings.Cells(0, "AdjPrice").Value), 4)
        ' Re-estimating the beta (column 12) regresses the stock on its market and re-values it.
        f.iGholdings.SetCurCell(0, 12)
        TestData.AnswerDialogs(Sub() Invoke(f, "iGholdings_CellClick", f.iGholdings, GridClick(0)))
        Dim beta = Num(f.iGholdings.Cells(0, "Beta").Value)
        Assert.NotEqual(0.5, beta)
        ' Checked to whole units, since the exposure label is rounded.
        Assert.Equal(100 * 8.43 / rate * beta, Num(f.iGholdings.Cells(0, "Exposure").Value), 0)
        ' The Remove column (0) drops the row once confirmed.
        f.iGholdings.SetCurCell(2, 0)
        ' The confirmation dialog is answered, so row 2 is removed and two remain.
        TestData.AnswerDialogs(Sub() Invoke(f, "iGholdings_CellClick", f.iGholdings, GridClick(2)))
        Assert.Equal(2, f.iGholdings.Rows.Count)
        f.Close()
    End Sub

    ' Analysis, optimisation, backtest and report ---------------------------------------------

    <Fact>
    Public Sub Analysis_Optimisation_Backtest_AndReport_OnALoadedPortfolio()
        ' Loading Mix runs the analysis as well, filling the asset-allocation grid and the VaR
        ' chart.
        Dim f = LoadMix()
        ' One top row per market, their weights summing to 1, a VaR point per horizon.
        Dim aa = Grid(f, "GridAA")
        ' Level-0 rows are the markets; Mix has three holdings in three markets.
        Dim tops = Enumerable.Range(0, aa.Rows.Count).Where(Function(r) aa.Rows(r).Level = 0).ToList()
        Assert.Equal(3, tops.Count)
        ' Column 2 holds each market's weight as a fraction.
        Assert.Equal(1.0, tops.Sum(Function(r) CDbl(aa.Cells(r, 2).Value)), 6)
        ' Eight points, one per VaR horizon.
        Assert.Equal(8, f.VarChart.Series("var").Points.Count)
        Assert.NotEqual("", f.lblPtfRet.Text)

        ' The frontier, a point picked on it, and that point's allocation saved.
        ClickAnswering(f, "Button2_Click")
        ' Both clicks must run before the frontier series exists to be hit.
        ClickAnswering(f, "Button1_Click")
        ' Scans every pixel until the hit test finds a data point of the frontier series; First
        ' throws if none is drawn.
        Dim hit = (From x In Enumerable.Range(0, f.EFChart.Width) From y In Enumerable.Range(0, f.EFChart.Height)
                   Let h = f.EFChart.HitTest(x, y)
                   Where h.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint AndAlso h.Series.Name = "BaseEF"
                   Select New Point(x, y)).First()
        ' Clicking that point selects it and fills the composition grid.
        Invoke(f, "EFChart_MouseClick", Nothing, New MouseEventArgs(MouseButtons.Left, 1, hit.X, hit.Y, 0))
        Dim compo = Grid(f, "PtfCompo")
        ' Column 1 is the percentage, column 2 the market name; percents become fractions keyed by
        ' market.
        Dim picked = Enumerable.Range(0, compo.Rows.Count).ToDictionary(Function(r) CStr(compo.Cells(r, 2).Value), Function(r) Num(compo.Cells(r, 1).Value) / 100)
        Assert.Equal(1.0, picked.Values.Sum(), 2)
        ' The extra argument answers the dialog the save opens.
        ClickAnswering(f, "BtnSaveOptimalAllocation_Click", "Efficient")
        Dim saved = File.ReadAllLines(Path.Combine(dir, "EfficientAA.efaa")).Select(Function(l) DataBaseFunctions.ParseSavedAssetAllocationData(l)).ToList()
        Assert.Equal(picked.Count, saved.Count)
        ' Each saved line matches the picked weight of its market to three places.
        Assert.All(saved, Sub(s) Assert.Equal(picked(s.MktName), s.WghValue, 3))

        ' The backtest of the picked allocation over the stand-in's market prices.
        f.BackTime.Text = "1Y"
        ClickAnswering(f, "btnBackTest_Click")
        Assert.True(Grid(f, "iGridHP").Rows.Count > 0)
        Assert.True(f.BTChart.Series.Count > 0)

        ' The report: holdings page(s), then three more; the picked point stays highlighted.
        Dim pickedPoint = f.EFChart.Series("BaseEF").Points.Cast(Of DataVisualization.Charting.DataPoint).Single(Function(p) p.MarkerColor = Color.OrangeRed)
        ' One holdings page plus three more pages make four.
        Assert.Equal(4, PrintPages(f))
        ' Printing must not reset the highlight.
        Assert.Equal(Color.OrangeRed, pickedPoint.MarkerColor)
        Assert.Equal(8, pickedPoint.MarkerSize)
        f.Close()
    End Sub

    ' Rules the jobs rest on ------------------------------------------------------------------

    <Fact>
    Public Sub Report_PrintsFortyHoldingsPerPage()
        ' 45 holdings need two holdings pages at 40 per page.
        Dim f = Open()
        For i = 1 To 45
            ' AddStockEtp is called directly, so no web look-up is involved.
            Invoke(f, "AddStockEtp", New PortfolioHolding With {.AssetType = "Single stock", .AssetName = "Stock " & i, .AssetID = "S" & i, .AssetCrncy = "EUR", .FxCrossRate = 1, .Qty = 1, .LastPrice = 1, .LastPriceAdj = 1, .Beta = 1, .RefMarket = "Equity EU - Large cap", .PtfCrncy = "EUR", .RefMktAdjExposure = 1, .HoldingID = CStr(i)})
        Next
        ' Refresh totals the grid before printing.
        ClickAnswering(f, "BtnRefresh_Click")
        Dim pages As New List(Of Bitmap)
        ' Two holdings pages plus three make five.
        Assert.Equal(5, PrintPages(f, pages))
        ' Page 2 carries holdings 41-45, so it is not blank.
        Dim ink = Enumerable.Range(0, 850 \ 5).Sum(Function(x) Enumerable.Range(0, 1100 \ 5).Count(Function(y) pages(1).GetPixel(x * 5, y * 5).A <> 0))
        Assert.True(ink > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub NorthAmericaArea_TestsNorthAmericanMarkets()
        ' Search and pick give the stock to benchmark before the area options are tried.
        Dim f = Open()
        f.txtKeyword.Text = "Lario"
        ClickAnswering(f, "btnAVsearch_Click")
        f.gridResults.SetCurCell(0, 0)
        ClickAnswering(f, "gridResults_Click")
        ' Custom mode with no area ticked: the click returns before anything is set.
        f.ChkCustom.Checked = True
        ' With no box ticked there is nothing to test, and the click stops.
        ClickAnswering(f, "btnBenchmarking_Click")
        Assert.Equal("", f.lblStatus.Text)
        ' Item 0 limits the test to North American markets.
        f.ChkAreas.SetItemChecked(0, True)
        ClickAnswering(f, "btnBenchmarking_Click")
        Dim names = f.GridEqtyMkts.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
        Assert.NotEmpty(names)
        ' Every listed market name contains USA or Canada.
        Assert.All(names, Sub(n) Assert.True(n.Contains("USA") OrElse n.Contains("Canada"), n))
        f.Close()
    End Sub

    <Fact>
    Public Sub PenceQuotedEtpAndFund_AreValuedInPounds()
        Dim f = Open()
        ' The ETP's currency is the one read back for it (txtEtpCur), whatever was typed to search.
        f.txtEtpCrncy.Text = "EUR" : f.txtEtpCur.Text = "GBp" : f.lblEtpFx.Text = "1"
        f.txtEtpPrice.Text = "250" : f.EtpUnits.Text = "10"
        Assert.Equal(25.0, Num(f.lblEtpAmt2.Text), 2)
        ' The fund's currency is the chosen fund's (lblFndCrncy).
        f.txtFndCrncy.Text = "" : f.lblFndCrncy.Text = "GBp" : f.lblFndFx.Text = "1"
        f.txtFndPrice.Text = "250" : f.fndUnits.Text = "10"
        Assert.Equal(25.0, Num(f.lblFndAmount.Text), 2)
        f.Close()
    End Sub

    <Fact>
    Public Sub HoldingRead_FromTheGrid_KeepsItsFxRate()
        ' A USD holding in a EUR portfolio: price 10 / 1.25 = 8 adjusted, exposure 2 × 8 × 1 = 16.
        Dim f = Open()
        Invoke(f, "AddStockEtp", New PortfolioHolding With {.AssetType = "Single stock", .AssetName = "X", .AssetID = "X", .AssetCrncy = "USD", .FxCrossRate = 1.25, .Qty = 2, .LastPrice = 10, .LastPriceAdj = 8, .Beta = 1, .RefMarket = "Equity USA - Large cap", .PtfCrncy = "EUR", .RefMktAdjExposure = 16, .HoldingID = "1"})
        ' Reads row 0 back as a holding; the rate and quantity must survive the round trip.
        Dim h = CType(Invoke(f, "GetHoldingFromGrid", 0), PortfolioHolding)
        Assert.Equal(1.25, h.FxCrossRate)
        Assert.Equal(2.0, h.Qty)
        f.Close()
    End Sub

    <Fact>
    Public Sub ReplicaBenchmark_NoDefaultFndb_IsSavedFromTheFilePickedOnDisk()
        ' Default.fndb is missing; "search the local disk?" is answered Yes and another benchmark
        ' file is picked: its definitions and the new one are written to FndbPath\FndbFile.
        Dim f = Open()
        ' The fund is set through its labels, with no search.
        f.lblFndIsin.Text = "LU0234567891" : f.lblFndName.Text = "Fund" : f.lblFndCrncy.Text = "EUR"
        ClickAnswering(f, "btnAddMarket_Click")
        With f.GrigliaBenchmark.Rows(0)
            .Cells("Weight").Value = "100%" : .Cells("MktName").Value = "Equity EU - Large cap" : .Cells("MktCode").Value = "AzE04"
        End With
        ' Without Default.fndb, the save asks whether to search the disk; the answer picks this
        ' file.
        File.Delete(Path.Combine(dir, "Default.fndb"))
        Dim picked = Path.Combine(Directory.CreateDirectory(Path.Combine(dir, "other")).FullName, "Old.fndb")
        ' An earlier definition for another fund, which must be kept in the file written.
        File.WriteAllLines(picked, DataBaseFunctions.EncodeBenchmarkDefinition({New BenchMarksList With {.AssetID = "IE0345678912", .AssetName = "Other", .AssetCrncy = "USD", .CurrBenchCode = "AzU01", .CurrBenchWgh = 1, .CurrBenchNum = "1", .NumOfBenchs = "1"}}))
        answerer.Stop()
        ' The third argument answers the file dialog with the picked path.
        Assert.Contains("File Default.fndb non trovato", ClickAnswering(f, "btnSaveFndBench_Click", picked))
        answerer.Start()
        Assert.Equal("AzE04", DataBaseFunctions.GetSavedBenchmarkFund("LU0234567891", "EUR", True)(0).CurrBenchCode)
        Assert.Equal("AzU01", DataBaseFunctions.GetSavedBenchmarkFund("IE0345678912", "USD", True)(0).CurrBenchCode)
        ' The picked file is read, not moved or deleted.
        Assert.True(File.Exists(picked))
        f.Close()
    End Sub

    <Fact>
    Public Sub AutoBenchmark_ClickedAgainWhileFetching_LetsTheRunningFetchFillTheGrid()
        ' A fund whose benchmark is fetched in the background.
        Dim f = Open()
        f.lblFndIsin.Text = "IE0345678912" : f.lblFndCrncy.Text = "USD"
        ' Runs after the form's own DoWork handler, so the worker stays busy until the gate opens.
        Dim gate As New ManualResetEventSlim(False)
        ' Added after the form's own handler, so it runs after it and blocks the worker until the
        ' gate opens.
        AddHandler f.BgWorker.DoWork, Sub() gate.Wait()
        Try
            ClickAnswering(f, "btnAutoFndBench_Click")
            ' The second click arrives while the worker is still busy.
            ClickAnswering(f, "btnAutoFndBench_Click")
        Finally
            ' Opening the gate in Finally keeps the worker from blocking forever if a click
            ' throws.
            gate.Set()
        End Try
        AnswerDialogs(Sub()
                          ' Pumping messages lets the worker's completion run on this thread;
                          ' dialogs it raises are answered.
                          Do While f.BgWorker.IsBusy : Application.DoEvents() : Loop
                      End Sub)
        Assert.True(f.GrigliaBenchmark.Rows.Count > 0)
        f.Close()
    End Sub

End Class
