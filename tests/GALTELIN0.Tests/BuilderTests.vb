Imports System.Reflection
Imports ClosedXML.Excel
Imports EvteRio.Windows.iGridLib
Imports GALTELIN._0.PublicStructures

' Portfolio building and SICAV: PortfolioCalculator, PortfolioBuilder, Genetic_Optimizator and
' SicavPortfolio driven through their own handlers on a temp data folder (TestData), then the rules
' they rest on. The SICAV look-through reads the web stand-in.
<Collection("WebStandIn")>
Public Class BuilderTests
    Private ReadOnly web As WebStandInFixture
    Private ReadOnly dataDir As String

    ' Two markets of Markets.mkdb with 9-month returns 6% and 4.5% (12 months: 8% and 6%), weekly
    ' sigmas 2% and 1% (yearly: 2%*Sqrt(52) and 1%*Sqrt(52)) and a correlation of 0.5.
    Private Const Mkt1 As String = "Equity EU - Large cap", Mkt2 As String = "Equity EU - Mid cap"

    ''' <summary>
    ''' xUnit builds one instance per test, so this runs before each test and rewrites both files:
    ''' every test starts with Parameters.efrv holding just the two markets and Correlations.rfct
    ''' just their one pair.
    ''' </summary>
    Public Sub New(web As WebStandInFixture)
        Me.web = web
        dataDir = UseTempDataFolder()
        ' Values are in percent, as the file takes them: AzE04 gets 6 (9-month return) and 2
        ' (1-week sigma), AzE05 4.5 and 1; the codes tie these lines to Mkt1 and Mkt2.
        File.WriteAllLines(Path.Combine(dataDir, "Parameters.efrv"), {
            RetVol("AzE04", Mkt1, 6, 2), RetVol("AzE05", Mkt2, 4.5, 1)})
        ' The only correlation on file, 0.5 between AzE04 and AzE05; the hand-worked volatilities
        ' below take their cross term from it.
        File.WriteAllLines(Path.Combine(dataDir, "Correlations.rfct"), {
            DataBaseFunctions.EncodeCorrelation(New SavedCorrelations With {.Mkt1 = "AzE04", .Mkt2 = "AzE05", .LastUpdate = #12/1/2026#, .Rho = 0.5})})
    End Sub

    ''' <summary>
    ''' Encodes one forecast line dated today; ret9m and vol1w are percent figures, e.g.
    ''' RetVol("AzE04", Mkt1, 6, 2) is a 6% 9-month return and a 2% weekly sigma.
    ''' </summary>
    Private Shared Function RetVol(code As String, name As String, ret9m As Double, vol1w As Double) As String
        Return DataBaseFunctions.EncodeRetsAndVols(New SavedRetsAndVols With {.Code = code, .Des = name, .LastUpdate = Today, .ExpRet9m = ret9m, .ExpVol1w = vol1w})
    End Function

    ''' <summary>
    ''' Runs the named event handler as a button press would, with no sender and empty event args.
    ''' </summary>
    Private Shared Sub Click(target As Object, handler As String)
        Invoke(target, handler, Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The Load handler must run first, as it fills the form's lists; only then can index 4 pick
    ''' the .efrv forecasts written by the constructor.
    ''' </summary>
    Private Shared Function NewCalculator() As PortfolioCalculator
        Dim f As New PortfolioCalculator
        Invoke(f, "PortfolioCalculator_Load", Nothing, EventArgs.Empty)
        f.ComboPrevisioni.SelectedIndex = 4 ' the .efrv forecasts
        Return f
    End Function

    ''' <summary>
    ''' The weight is typed as percent text, so "60" adds the market at 60%; the Add handler is what
    ''' checks it (see CalculatorTakesWeightsAboveZeroUpToAHundredPercent).
    ''' </summary>
    Private Shared Sub AddRow(f As PortfolioCalculator, mkt As String, weight As String)
        f.CB_mkt.SelectedItem = mkt
        f.txtWgh.Text = weight
        Click(f, "btnAdd_Click")
    End Sub

    ' ---------------------------------------------------------------- jobs

    <Fact>
    Public Sub CalcOnTwoMarketsGivesHandWorkedReturnAndVolatility()
        Using f = NewCalculator()
            AddRow(f, Mkt1, "60")
            AddRow(f, Mkt2, "40")
            ' No dialog may appear while calculating: the first answered dialog must be Nothing.
            Assert.Equal(Nothing, AnswerDialogs(Sub() Click(f, "btnCalc_Click")).FirstOrDefault())
            ' Weekly sigmas scaled to a year by Sqrt(52): 2% gives about 14.42% and 1% about
            ' 7.21%.
            Dim s1 = 0.02 * Math.Sqrt(52), s2 = 0.01 * Math.Sqrt(52)
            ' 0.6*8% + 0.4*6% = 7.2%; Sqrt(0.36 s1² + 0.16 s2² + 2*0.6*0.4*0.5 s1 s2)
            Assert.Equal(FormatPercent(0.072, 2), f.lblPtfRet.Text)
            ' 2*0.6*0.4*0.5 = 0.24; with s1² ≈ 0.0208 and s2² ≈ 0.0052 the sum is 0.007488 +
            ' 0.000832 + 0.002496 = 0.010816, so the label must read 10.40%.
            Assert.Equal(FormatPercent(Math.Sqrt(0.36 * s1 ^ 2 + 0.16 * s2 ^ 2 + 0.24 * s1 * s2), 2), f.lblPtfVol.Text)
            Assert.Equal(FormatPercent(1, 2), f.lblTtlWgh.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SavedAllocationLoadsBackWithItsWeightsAndCurrency()
        Using f = NewCalculator()
            AddRow(f, Mkt1, "70")
            AddRow(f, Mkt2, "30")
            ' "Test AA" is the answer typed into the name prompt the save raises.
            AnswerDialogs(Sub() Click(f, "BtnSave_Click"), "Test AA")
            Assert.Contains("Test AA", f.ListOfAA.Items.Cast(Of String))
            ' The allocation is read back from the file the user settings point to, not from the
            ' form.
            Dim u = DataBaseFunctions.GetSavedUserSettings()
            Dim saved = AssetAllocationFunctions.GetSelectedAA("Test AA", u.EfaaPath, u.EfaaFile)
            Assert.Equal({"EUR", "EUR"}, saved.Select(Function(a) a.Curncy))
            ' Weights are stored as fractions (70 typed gives 0.7); rounding to 6 places keeps
            ' floating noise out of the comparison.
            Assert.Equal({0.7, 0.3}, saved.Select(Function(a) Math.Round(a.WghValue, 6)))

            ' After clearing, selecting the saved name must rebuild the rows and recompute: 0.7*8%
            ' + 0.3*6% = 5.6% + 1.8% = 7.4%.
            Click(f, "btnClear_Click")
            f.ListOfAA.SelectedItem = "Test AA"
            Assert.Equal({Mkt1, Mkt2}, Enumerable.Range(0, f.iGholdings.Rows.Count).Select(Function(r) CStr(f.iGholdings.Cells(r, "MktDes").Value)))
            Assert.Equal(FormatPercent(0.7 * 0.08 + 0.3 * 0.06, 2), f.lblPtfRet.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SavedPortfolioIsWrittenOnceAndOverwrittenInPlace()
        Using f As New PortfolioBuilder
            f.SetupGridWeights()
            f.CbPtfCrncy.SelectedItem = "EUR"
            f.PortfolioName.Text = "Ptf test"
            f.ptfClientCode.Text = "7"
            Dim u = DataBaseFunctions.GetSavedUserSettings()
            Dim cptf = Path.Combine(u.CptfPath, u.CptfFile)
            ' A line of another portfolio is written first, so the test can check that saving goes
            ' after it and leaves it untouched.
            File.WriteAllLines(cptf, {DataBaseFunctions.EncodePortfolioData(New ClientPortfolio With {.PtfName = "Other", .AssetID = "X1", .ClientCode = "1", .AssetCrncy = "EUR", .PtfCrncy = "EUR"})})
            ' Two holdings of the same fund, told apart by HoldingID H10 and H20, with 10 and 20
            ' shares at 100 (exposure 1,000 and 2,000).
            For Each q In {10, 20}
                Invoke(f, "AddFundEtp", New PortfolioHolding With {.AssetType = "FUND", .AssetID = "LU0123456789", .AssetName = "Alpine", .AssetCrncy = "EUR",
                        .FxCrossRate = 1, .Qty = q, .LastPrice = 100, .LastPriceAdj = 100, .RefMarket = Mkt1, .Beta = 1, .RefMktAdjExposure = q * 100, .HoldingID = "H" & q, .PtfCrncy = "EUR"})
            Next
            AnswerDialogs(Sub() Invoke(f, "SavePortfolio"))
            ' The second save finds "Ptf test" already in the file; overwriting must replace its
            ' two lines, so the file ends with three lines, not five.
            AnswerDialogs(Sub() Invoke(f, "SavePortfolio")) ' "overwrite?" answered OK
            Dim lines = File.ReadAllLines(cptf).Select(Function(l) DataBaseFunctions.ParseSavedPortfolioData(l)).ToList()
            Assert.Equal({"Other", "Ptf test", "Ptf test"}, lines.Select(Function(p) p.PtfName))
            Assert.Equal({10.0, 20.0}, lines.Skip(1).Select(Function(p) p.Qty))
            Assert.All(lines.Skip(1), Sub(p) Assert.Equal("7", p.ClientCode))
        End Using
    End Sub

    <Fact>
    Public Sub BuilderListsTheMarketsInstrumentsWithFundFiguresAndFiltersThem()
        ' An allocation wholly (weight 1) in Mkt1, saved so the builder can offer that market.
        AnswerDialogs(Sub() AssetAllocationFunctions.SaveAssetAllocation("AA builder", {
            New SavedAssetAllocation With {.AA_name = "AA builder", .AA_date = Today, .MktName = Mkt1, .MktCode = "AzE04", .WghValue = 1, .WghSign = 1, .Leverage = 1, .PosNum = 1, .TtlPos = 1}}))
        Using f As New PortfolioBuilder
            f.SetupGridWeights()
            ' The list is refreshed so the allocation just saved is there to be selected.
            Invoke(f, "RefreshAaList")
            f.listOfAA.SelectedItem = "AA builder"
            f.CbPtfCrncy.SelectedItem = "EUR"
            ' Portfolio value in the portfolio currency; the Qty check below sizes against it.
            f.ptfVal.Text = "100000"
            f.CbPrefFile.Items.Add("Preferred.pref")
            f.CbPrefFile.SelectedIndex = 0
            ' Choosing the market fills the instrument grid for it without any dialog.
            Assert.Empty(AnswerDialogs(Sub() f.CBmktName.SelectedItem = Mkt1))
            Dim g = f.iGridStrumenti
            ' Expected rows in order: the ETP first, then the fund, each as "ISIN|type".
            Assert.Equal({"LU0002345678|ETP", "LU0234567891|FUND"}, Enumerable.Range(0, g.Rows.Count).Select(Function(r) CStr(g.Cells(r, "AssetId").Value & "|" & g.Cells(r, "AssetType").Value)))
            Dim fund = web.Rows("funds.csv").Single(Function(x) x("ISIN") = "LU0234567891")
            ' funds.csv gives the yearly sigma in percent; the grid holds it as a fraction, hence
            ' the division by 100.
            Assert.Equal(StandInNumber(fund("Sigma1y")) / 100, CDbl(g.Cells(1, "Sigma1Y").Value), 6)
            Assert.Equal({"All", "EUR"}, f.CbCrncy.Items.Cast(Of String))
            f.cbType.SelectedItem = "show only Funds"
            ' Filtering to funds hides row 0 (the ETP) and keeps row 1.
            Assert.Equal({False, True}, Enumerable.Range(0, g.Rows.Count).Select(Function(r) g.Rows(r).Visible))
            Click(f, "btnUnfilter_Click")
            Assert.Equal({True, True}, Enumerable.Range(0, g.Rows.Count).Select(Function(r) g.Rows(r).Visible))

            ' Pick the fund (its price from the web), size it at 5% of 100,000, add it to the holdings.
            g.Cells(1, "ChkBox").Selected = True
            Assert.Empty(AnswerDialogs(Sub() Invoke(f, "AddCurrentInstrument")))
            Dim w = f.iGridWeights
            Dim px = CDbl(w.Cells(0, "AdjPrice").Value)
            ' The price must be the last instrprices.csv row for that ISIN.
            Assert.Equal(StandInNumber(web.Rows("instrprices.csv").Last(Function(x) x("ISIN") = "LU0234567891")("Price")), px, 6)
            w.Cells(0, "Weight").Value = "5"
            w.Cells(0, "Weight").Selected = True
            Invoke(f, "iGridWeights_AfterCommitEdit", Nothing, Nothing)
            ' Shares are 5% of 100,000 over the price, rounded down: at a price of 130 that is
            ' Int(5000/130) = 38.
            Assert.Equal(Int(0.05 * 100000 / px), CDbl(w.Cells(0, "Qty").Value))
            Assert.Equal(FormatPercent(0.05, 2), f.CurrWgh.Text)
            AnswerDialogs(Sub() Click(f, "btnAddAll_Click"))
            ' GridHoldings is indexed (column, row): column 2 of row 0 holds the ISIN, column 5
            ' the quantity.
            Assert.Equal("LU0234567891", f.GridHoldings(2, 0).Value)
            Assert.Equal(Int(0.05 * 100000 / px), CDbl(f.GridHoldings(5, 0).Value))

            ' Export the allocation to Excel, then delete it.
            Dim docs = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Documents")
            Directory.CreateDirectory(docs)
            ' Files already there are noted so the new export is found by difference; it is
            ' deleted afterwards so later runs start from the same set.
            Dim before = Directory.GetFiles(docs, "Excel-*.xlsx")
            Click(f, "XlsExport_Click")
            Dim file = Directory.GetFiles(docs, "Excel-*.xlsx").Except(before).Single()
            Using wb As New XLWorkbook(file)
                Assert.Equal(Mkt1, wb.Worksheet(1).Cell(2, 4).GetString())
                Assert.Equal(1.0, wb.Worksheet(1).Cell(2, 9).GetDouble())
            End Using
            IO.File.Delete(file)
            AnswerDialogs(Sub() Click(f, "btnDelAA_Click"))
            Assert.Empty(f.listOfAA.Items)
        End Using
    End Sub

    <Fact>
    Public Sub GeneticRunListsIndividualsWhoseWeightsSumTo100InSteps()
        ' Forecasts for every market of the market list, so any market the optimizer draws has
        ' data: returns cycle 2..8% (2 + i Mod 7), weekly sigmas 1..3% (1 + i Mod 3); market 9
        ' gets 4% and 1%.
        File.WriteAllLines(Path.Combine(dataDir, "Parameters.efrv"), DataBaseFunctions.GetMarketList().Select(Function(m, i) RetVol(m.MktCode, m.Des, 2 + i Mod 7, 1 + i Mod 3)))
        Using f As New Genetic_Optimizator
            f.PopulationSize.Text = "6"
            f.CBstepSize.Text = "20"
            f.CBpopulations.Text = "8"
            ' Eight populations of six, weights stepping by 20, so an individual holds at most
            ' five markets.
            Click(f, "Button1_Click")
            Dim rows = Enumerable.Range(0, f.iGpop.Rows.Count).Select(Function(r) f.iGpop.Rows(r)).ToList()
            ' Level 0 rows are generations (8), level 1 rows individuals (64 in all), level 2 rows
            ' an individual's markets.
            Assert.Equal(8, rows.Where(Function(r) r.Level = 0).Count())
            Assert.Equal(8 * 8, rows.Where(Function(r) r.Level = 1).Count())
            ' each listed individual: its market rows' weights are multiples of 20 in (0, 100] summing to 100
            For i = 0 To rows.Count - 1
                If rows(i).Level <> 1 Then Continue For
                ' The level-2 rows right after an individual are its markets; the third cell holds
                ' the weight as text such as "20%", stripped of the sign before parsing.
                Dim w = rows.Skip(i + 1).TakeWhile(Function(r) r.Level = 2).Select(Function(r) CInt(Replace(r.Cells(2).Value, "%", ""))).ToList()
                Assert.Equal(100, w.Sum())
                Assert.All(w, Sub(x) Assert.True(x > 0 AndAlso x <= 100 AndAlso x Mod 20 = 0))
            Next
            Assert.Equal(8, f.SharpeChart.Series(0).Points.Count)

            ' Export: one sheet row per grid row under the headers, generations as "#n" in column A.
            Dim docs = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Documents")
            Directory.CreateDirectory(docs)
            Dim before = Directory.GetFiles(docs, "Excel-*.xlsx")
            Click(f, "btnXlsExport_Click")
            Dim file = Directory.GetFiles(docs, "Excel-*.xlsx").Except(before).Single()
            Using wb As New XLWorkbook(file)
                Dim ws = wb.Worksheet(1)
                Assert.Equal("AvgSR", ws.Cell(1, 2).GetString())
                Assert.Equal("#1", ws.Cell(2, 1).GetString())
                ' Header row plus one row per grid row.
                Assert.Equal(rows.Count + 1, ws.LastRowUsed().RowNumber())
            End Using
            IO.File.Delete(file)
        End Using
    End Sub

    ' A workbook for each import, written with ClosedXML: header row, then rows.
    Private Function Workbook(sheet As String, rows As Object()()) As String
        ' The file is named after the sheet without spaces, e.g. "Posizioni gestito" gives
        ' Posizionigestito.xlsx in the temp folder.
        Dim file = Path.Combine(dataDir, sheet.Replace(" ", "") & ".xlsx")
        Using wb As New XLWorkbook
            Dim ws = wb.AddWorksheet(sheet)
            For r = 0 To rows.Length - 1
                For c = 0 To rows(r).Length - 1
                    ' Row r, column c lands in cell (r+1, c+1); Nothing leaves the cell blank,
                    ' which is how the tests make empty columns.
                    If rows(r)(c) IsNot Nothing Then ws.Cell(r + 1, c + 1).Value = XLCellValue.FromObject(rows(r)(c))
                Next
            Next
            wb.SaveAs(file)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' One "ISIN|shares|currency" string per grid row, shares as the grid formats them, so whole
    ''' rows can be compared at once.
    ''' </summary>
    Private Shared Function SicavRows(f As SicavPortfolio) As List(Of String)
        Return Enumerable.Range(0, f.iGridSicav.Rows.Count).Select(Function(r) CStr(f.iGridSicav.Cells(r, "FundIsin").Value & "|" & f.iGridSicav.Cells(r, "Shares").Value & "|" & f.iGridSicav.Cells(r, "FundCrncy").Value)).ToList()
    End Function

    Private Function NewSicav() As SicavPortfolio
        Dim f As New SicavPortfolio
        Invoke(f, "SicavPortfolio_Load", Nothing, EventArgs.Empty)
        Return f
    End Function

    <Fact>
    Public Sub EachSicavImportListsTheWorkbooksHoldings()
        ' Columns follow the layout this import reads: Fondo in D, ISIN in E, Divisa in H, Quote
        ' in I, NAV in J, Carico in L; of its two rows only the first is expected in the grid.
        Dim elmelia = Workbook("Posizioni gestito", {
            New Object() {"a", "b", "c", "Fondo", "ISIN", "f", "g", "Divisa", "Quote", "NAV", "k", "Carico"},
            New Object() {Nothing, Nothing, Nothing, "Alpine Euro Bond A", "LU0123456789", Nothing, Nothing, "EUR", 120.5, 10.0, Nothing, 9.5},
            New Object() {Nothing, Nothing, Nothing, "One share", "LU0234567891", Nothing, Nothing, "EUR", 1, 10.0, Nothing, Nothing}})
        Dim darta = Workbook("Darta", {
            New Object() {"a", "b", "Fondo", "ISIN", "e", "Quote", "NAV"},
            New Object() {Nothing, Nothing, "Borealis European Equity B", "LU0234567891", Nothing, 50, 20.0}})
        Dim free = Workbook("Free", {
            New Object() {"FUND NAME", "ISIN", "Curr.", "Quantity"},
            New Object() {"Cascade Global Balanced USD", "IE0345678912", "USD", 300}})
        Using f = NewSicav()
            f.OpenPortfolio.FileName = elmelia
            AnswerDialogs(Sub() Click(f, "Button1_Click"), elmelia)
            Assert.Equal({"LU0123456789|" & FormatNumber(120.5, 2) & "|EUR"}, SicavRows(f))
            ' Amount is shares times NAV: 120.5 * 10 = 1,205.
            Assert.Equal(1205.0, CDbl(f.iGridSicav.Cells(0, "Amount").Value))

            f.OpenPortfolio.FileName = darta
            AnswerDialogs(Sub() Click(f, "btnDarta_Click"), darta) ' "append?" answered Yes
            Assert.Equal("LU0234567891|" & FormatNumber(50, 2) & "|EUR", SicavRows(f).Last())
            ' Appending keeps the first import's row, so two rows.
            Assert.Equal(2, SicavRows(f).Count)

            f.OpenPortfolio.FileName = free
            AnswerDialogs(Sub() Click(f, "btnXlsFree_Click"), free)
            ' The free layout keeps the workbook's own currency, USD, and makes the third row.
            Assert.Equal("IE0345678912|" & FormatNumber(300, 2) & "|USD", SicavRows(f).Last())
            Assert.Equal(3, SicavRows(f).Count)
        End Using
    End Sub


    <Fact>
    Public Sub LookThroughTotalsTheFundsAtTheirLastNavAndPrintsTheReport()
        ' Two funds the fund sites know, one they do not (valued at the workbook's last NAV).
        Dim isins = {"LU0123456789", "LU0234567891"}
        ' NAVs of 1.0 stand for the two known funds only until the look-through prices them; the
        ' unknown fund keeps its 10 shares at 50.
        Dim book = Workbook("Posizioni gestito", {
            New Object() {"a", "b", "c", "Fondo", "ISIN", "f", "g", "Divisa", "Quote", "NAV"},
            New Object() {Nothing, Nothing, Nothing, "Alpine", isins(0), Nothing, Nothing, "EUR", 100, 1.0},
            New Object() {Nothing, Nothing, Nothing, "Borealis", isins(1), Nothing, Nothing, "EUR", 40, 1.0},
            New Object() {Nothing, Nothing, Nothing, "Unknown", "LU9999999999", Nothing, Nothing, "EUR", 10, 50.0}})
        Using f = NewSicav()
            f.OpenPortfolio.FileName = book
            AnswerDialogs(Sub() Click(f, "Button1_Click"), book)
            AnswerDialogs(Sub() Click(f, "btnAnalizza_Click"))
            Dim nav = Function(isin As String) StandInNumber(web.Rows("instrprices.csv").Last(Function(x) x("ISIN") = isin)("Price"))
            ' For both known funds the workbook's NAV of 1.0 is replaced by the web price.
            Dim analysed = 100 * nav(isins(0)) + 40 * nav(isins(1))
            ' Total is analysed plus excluded, the excluded part being 10 * 50 = 500 from the
            ' unknown fund.
            Assert.Equal(FormatNumber(analysed + 500, 0), f.lblM2M_totale.Text)
            Assert.Equal(FormatNumber(analysed, 0), f.lblM2M_analizzato.Text)
            Assert.Equal(FormatNumber(500, 0), f.lblM2M_escluso.Text)
            Assert.Equal(2, f.iGridAnalizzate.Rows.Count)
            Assert.Equal("LU9999999999", f.iGridEscluse.Cells(0, "FundIsin").Value)
            ' The class chart shows shares of the analysed amount, so its slices add to 1.
            Assert.Equal(1.0, f.ClassChart.Series("Classes").Points.Sum(Function(p) p.YValues(0)), 6)

            ' The report (no printer here: its pages drawn on a bitmap): totals, charts, one page of
            ' look-through rows.
            Dim pages = 0
            ' An 850x1100 bitmap with the margin box at 50,50 sized 750x1000; the same graphics
            ' takes every page.
            Using bmp As New Bitmap(850, 1100), g = Graphics.FromImage(bmp)
                Dim page As Printing.PrintPageEventArgs
                Do
                    page = New Printing.PrintPageEventArgs(g, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), Nothing)
                    Invoke(f, "document_PrintPage", Nothing, page)
                    pages += 1
                Loop While page.HasMorePages And pages < 10
            End Using
            Assert.Equal(3, pages)
        End Using
    End Sub

    ' ---------------------------------------------------------------- rules

    <Fact>
    Public Sub CalculatorTakesWeightsAboveZeroUpToAHundredPercent()
        Using f = NewCalculator()
            ' A zero weight is refused with one dialog and adds no row.
            Assert.Single(AnswerDialogs(Sub() AddRow(f, Mkt1, "0")))
            Assert.Empty(AnswerDialogs(Sub() AddRow(f, Mkt1, "100")))
            Assert.Equal(1, f.iGholdings.Rows.Count)
            ' Mkt1 is already in the grid, so adding it again is refused with one dialog.
            Assert.Single(AnswerDialogs(Sub() AddRow(f, Mkt1, "10"))) ' the same market twice
            ' Nothing selected in the list: a warning, and the program goes on.
            Assert.Single(AnswerDialogs(Sub() Invoke(f, "ListOfAA_SelectedIndexChanged", Nothing, EventArgs.Empty)))
        End Using
    End Sub

    <Fact>
    Public Sub BuilderClicksWithNothingChosenChangeNothing()
        Using f As New PortfolioBuilder
            f.SetupGridWeights()
            ' A header of the empty clients grid (no current cell): no client is picked.
            Invoke(f, "DataGridClients_CellClick", Nothing, New DataGridViewCellEventArgs(0, -1))
            Assert.Equal("0", f.ptfClientCode.Text)
            ' Add All before a market is chosen: nothing is added.
            AnswerDialogs(Sub() Click(f, "btnAddAll_Click"))
            Assert.Equal(0, f.GridHoldings.Rows.Count)
        End Using
        Using a As New Portfolio_analyser ' its clients grid, the same click
            Invoke(a, "DataGridClients_CellClick", Nothing, New DataGridViewCellEventArgs(0, -1))
            Assert.Empty(a.ListOfPtfByCode.Items)
        End Using
    End Sub

    <Fact>
    Public Sub PortfolioRiskIsTheWeightedCovarianceWithLeverageAndSign()
        ' Effective weights are WghValues * WghSigns * Leverage: 0.5*1*2 = 1 and 0.5*(-1)*1 =
        ' -0.5; the 0.5 correlation comes from the Correlations.rfct the constructor wrote.
        Dim s1 = 0.02 * Math.Sqrt(52), s2 = 0.01 * Math.Sqrt(52)
        Dim aa = {New AssetAllocation With {.MktCodes = "AzE04", .ExpRet12m = 0.08, .ExpSigma12m = s1, .WghValues = 0.5, .WghSigns = 1, .Leverage = 2},
                  New AssetAllocation With {.MktCodes = "AzE05", .ExpRet12m = 0.06, .ExpSigma12m = s2, .WghValues = 0.5, .WghSigns = -1, .Leverage = 1}}
        Dim r = PortfolioFunctions.GetPortfolioRetVol(aa, "NSF")
        ' effective weights 1 and -0.5, rho 0.5
        Assert.Equal(0.08 - 0.03, r.ExpRet12m, 10)
        ' 1²s1² + 0.5²s2² + 2*1*(-0.5)*0.5*s1*s2 gives the -0.5 s1 s2 cross term.
        Assert.Equal(Math.Sqrt(s1 ^ 2 + 0.25 * s2 ^ 2 - 0.5 * s1 * s2), r.ExpVol12m, 10)
    End Sub

    <Theory>
    <InlineData(5)>
    <InlineData(20)>
    <InlineData(50)>
    Public Sub AnIndividualHoldsDistinctMarketsWithWeightsInStepsSummingTo100(stepSize As Integer)
        Dim w = GeneticFunctions.GetSetOfWghts(stepSize)
        Dim m = GeneticFunctions.GetSetOfMktCodes(stepSize)
        ' One weight per step: step 5 gives 20 weights, step 20 gives 5, step 50 gives 2, with as
        ' many market codes, none repeated.
        Assert.Equal(100 \ stepSize, w.Length)
        Assert.Equal(w.Length, m.Length)
        Assert.Equal(100, w.Sum())
        Assert.All(w, Sub(x) Assert.Equal(0, x Mod stepSize))
        Assert.Equal(m.Length, m.Distinct().Count())
    End Sub

    <Theory>
    <InlineData(3, 0, 1)>
    <InlineData(0, 2, 3)>
    <InlineData(2, 4, 6)>
    Public Sub ReproductionKeepsEveryIndividualOfItsBucketsEmptyOrSmall(n1 As Integer, n2 As Integer, n3 As Integer)
        ' Every market gets the same 3% return and sigmas cycling 1..3%, so individuals differ
        ' only in risk.
        File.WriteAllLines(Path.Combine(dataDir, "Parameters.efrv"), DataBaseFunctions.GetMarketList().Select(Function(m, i) RetVol(m.MktCode, m.Des, 3, 1 + i Mod 3)))
        ' A bucket of n random individuals at step 25 (four weights each); n = 0 passes Nothing,
        ' not an empty array, and Reproduction must still count it as zero.
        Dim bucket = Function(n As Integer) If(n = 0, Nothing, Enumerable.Range(0, n).Select(Function(k) New Individual With {.WghArray = GeneticFunctions.GetSetOfWghts(25), .MktArray = GeneticFunctions.GetSetOfMktCodes(25)}).ToArray())
        Dim pop = GeneticFunctions.Reproduction(bucket(n1), bucket(n2), bucket(n3), 0.3, 25, 0.5, "NSF")
        ' The head count is kept: n1 + n2 + n3, e.g. 2 + 4 + 6 = 12.
        Assert.Equal(n1 + n2 + n3, pop.Individuals.Length)
        Assert.All(pop.Individuals, Sub(x) Assert.Equal(100, x.WghArray.Sum()))
        Assert.All(pop.Individuals, Sub(x) Assert.InRange(x.SurvProb, 0.0, 1.0))
    End Sub

    <Fact>
    Public Sub AggregationPutsAFundWithoutDataInTheExcludedAmount()
        Dim held = Function(qty As Double, px As Double) New PortfolioHolding With {.Qty = qty, .LastPriceAdj = px}
        ' First fund: 10 * 100 = 1,000 split 60/40 into 600 equity and 400 bonds; second: 5 * 200
        ' = 1,000 with an error, so no breakdown.
        Dim funds = {New WebFunctions.Fund With {.HeldInPortfolio = held(10, 100), .CLASS_ALLOCATION = New WebFunctions.ClassAlloc With {.EquityWgh = 0.6, .BondWgh = 0.4}, .AVG_DUR = 6},
                     New WebFunctions.Fund With {.HeldInPortfolio = held(5, 200), .GenericError = "No SicavOnline"}}
        Dim a = WebFunctions.FundsAggregation(funds)
        ' Both funds count in the total: 1,000 + 1,000.
        Assert.Equal(2000.0, a.TOTAL_M2M)
        ' The fund with an error goes wholly into the not-analysed amount.
        Assert.Equal(1000.0, a.CLASS_ALLOCATION_AMT.NA_Amt)
        Assert.Equal(600.0, a.CLASS_ALLOCATION_AMT.EquityAmt, 6)
        Assert.Equal(400.0, a.CLASS_ALLOCATION_AMT.BondAmt, 6)
        Assert.Equal(6.0, a.AVG_DUR, 6) ' the only bond fund's duration
    End Sub

    <Fact>
    Public Sub LookThroughByShortCodeKeepsTheGridCurrencyAndRaisesNoPriceError()
        ' The look-through's call for codes under 12 characters (True), made directly as the fund
        ' sites know only full ISINs: no price is read (the grid's last NAV stands), so none is
        ' wrong, and the caller's currency stays, also beside a USD fund's pages.
        For Each c In {("LU0123456789", "EUR"), ("IE0345678912", "EUR")}
            ' True marks a code under 12 characters; the currency passed is "EUR" for both funds.
            Dim fund = WebFunctions.SicavOnlineFullInfo(c.Item1, c.Item2, True)
            ' Appending "" turns a Nothing error into an empty string, so both count as no error.
            Assert.Equal({"EUR", ""}, {fund.CRNCY, fund.GenericError & ""})
            Assert.Equal(0.0, fund.PRICE_VAL)
        Next
    End Sub
End Class
