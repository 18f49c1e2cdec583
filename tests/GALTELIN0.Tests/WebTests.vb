' The web stand-in (stubs/WebStandIn, started by its serve.sh as the README does): for each kind of
' answer, the program's own parser reads back from the running stand-in the values its data files
' (stubs/WebStandIn/data) hold for that query. The parsers are run in the program's culture, it-IT.
Imports System.Globalization
Imports System.Net
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports GALTELIN._0.PublicStructures

''' <summary>
''' Every test class tagged with this collection name shares one WebStandInFixture. The fixture is
''' built once, before the first such test runs. The tests also run one at a time, because the
''' fixture changes proxy and connection settings for the whole process rather than for one test.
''' </summary>
<CollectionDefinition("WebStandIn", DisableParallelization:=True)>
Public Class WebStandInCollection
    Implements ICollectionFixture(Of WebStandInFixture)
End Class

''' <summary>Runs serve.sh once and sends every request of this process through the stand-in.</summary>
Public Class WebStandInFixture
    Public ReadOnly DataDir As String

    ''' <summary>
    ''' The constructor blocks until serve.sh exits and fails the whole collection on a nonzero exit
    ''' code. Only then does it route requests through the proxy. Any test that runs has therefore
    ''' seen serve.sh finish successfully.
    ''' </summary>
    Public Sub New()
        Dim script = FindServe()
        Dim psi As New ProcessStartInfo("bash", """" & script & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            ' Standard output is drained before WaitForExit. If the script wrote more than the
            ' pipe buffer holds, waiting first could block both processes.
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("serve.sh failed: " & p.ExitCode)
        End Using
        ' The WEB_PORT environment variable overrides the port; when the variable is unset, If
        ' falls back to 8877. The fixture assumes serve.sh used the same port.
        Dim port = If(Environment.GetEnvironmentVariable("WEB_PORT"), "8877")
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port)
        ' GetHtmlCodeBis never closes its responses; Mono only frees a connection on Close, so the
        ' default two connections per proxy would run out (the program's config needs the same).
        ServicePointManager.DefaultConnectionLimit = 64
        DataDir = Path.Combine(Path.GetDirectoryName(script), "data")
    End Sub

    ''' <summary>
    ''' CallerFilePath fills in the path this source file had at compile time. The search tries
    ''' three start folders in order: that source folder, the assembly's base folder, then the
    ''' working folder. From each it walks up parent by parent to the root and returns the first
    ''' stubs/WebStandIn/serve.sh it finds. For example, a run from a bin/Debug folder climbs until
    ''' some ancestor holds stubs. If no start folder leads to one, it throws FileNotFoundException
    ''' carrying the relative path.
    ''' </summary>
    Private Shared Function FindServe(<CallerFilePath> Optional here As String = "") As String
        Dim rel = Path.Combine("stubs", "WebStandIn", "serve.sh")
        For Each start In {Path.GetDirectoryName(here), AppDomain.CurrentDomain.BaseDirectory, Environment.CurrentDirectory}
            Dim d = New DirectoryInfo(start)
            While d IsNot Nothing
                If File.Exists(Path.Combine(d.FullName, rel)) Then Return Path.Combine(d.FullName, rel)
                d = d.Parent
            End While
        Next
        Throw New FileNotFoundException(rel)
    End Function

    ''' <summary>The rows of a data file as column -> text.</summary>
    Public Function Rows(file As String) As List(Of Dictionary(Of String, String))
        ' Blank lines and lines starting with # are dropped before the header is taken. A file
        ' left with no lines therefore makes lines(0) throw.
        Dim lines = IO.File.ReadAllLines(Path.Combine(DataDir, file)).Where(Function(l) l <> "" AndAlso Not l.StartsWith("#")).ToList()
        Dim head = lines(0).Split(";"c)
        ' Each row becomes a dictionary from header name to field, paired by Zip, which stops at
        ' the shorter list. A short row lacks the trailing keys, so a later lookup of one throws
        ' KeyNotFoundException; extra fields are ignored. A repeated header name makes
        ' ToDictionary throw. No quoting is handled, so a value holding ';' is split in two.
        Return lines.Skip(1).Select(Function(l) head.Zip(l.Split(";"c), Function(h, v) New KeyValuePair(Of String, String)(h, v)).ToDictionary(Function(kv) kv.Key, Function(kv) kv.Value)).ToList()
    End Function
End Class

<Collection("WebStandIn")>
Public Class WebTests
    ''' <summary>
    ''' W is injected once per test class instance by the collection. It is the only route to the
    ''' data files.
    ''' </summary>
    Private ReadOnly W As WebStandInFixture

    Public Sub New(fixture As WebStandInFixture)
        W = fixture
    End Sub

    ''' <summary>
    ''' The old culture is captured by the field initializer, which runs before the constructor body
    ''' switches the thread to it-IT. Dispose puts the old one back. Only the current thread's
    ''' CurrentCulture changes, not its UI culture, so the Using blocks scope each test body.
    ''' </summary>
    Private Class Culture
        Implements IDisposable
        Private ReadOnly old As CultureInfo = Thread.CurrentThread.CurrentCulture
        Public Sub New()
            Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Thread.CurrentThread.CurrentCulture = old
        End Sub
    End Class

    ''' <summary>
    ''' Data-file dates are parsed day first with the invariant culture. The expected dates thus
    ''' never depend on the it-IT culture that is active around the parsers.
    ''' </summary>
    Private Shared Function Dmy(v As String) As Date
        Return Date.ParseExact(v, "dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Find re-reads the file on every call and returns the first row whose column equals the
    ''' value. It throws InvalidOperationException when no row matches.
    ''' </summary>
    Private Function Find(file As String, col As String, value As String) As Dictionary(Of String, String)
        Return W.Rows(file).First(Function(r) r(col) = value)
    End Function

    <Fact>
    Public Sub Forecasts_autocorrelation_and_rho_date_read_back()
        Using New Culture()
            Dim m = Find("markets.csv", "Code", "MM01")
            ' Each read is a three-step chain: build the URL, fetch the page through the proxy
            ' with GetHtmlCode, then hand the text to the parser under test.
            Dim rv = WebFunctions.ParseRetsAndVols(WebFunctions.GetHtmlCode(WebFunctions.URLRetSigma("MM01")))
            Assert.Equal("MM01", rv.Code)
            Assert.Equal(m("Name"), rv.EngName)
            Assert.Equal(StandInNumber(m("ExpRet9m")), rv.ExpRet9m, 10)
            Assert.Equal(StandInNumber(m("ExpVol1w")), rv.ExpVol1w, 10)
            Assert.Equal(Dmy(m("ForecastDate")), rv.StartDate)
            ' LastDate is a separate query, but it must agree with the forecast date the
            ' rets-and-vols page reported.
            Assert.Equal(Dmy(m("ForecastDate")), WebFunctions.LastDate("MM01"))
            ' An unknown code still parses. It yields a record whose EngName carries the message
            ' text instead of a market name.
            Assert.Equal("invalid market code", WebFunctions.ParseRetsAndVols(WebFunctions.GetHtmlCode(WebFunctions.URLRetSigma("ZZ99"))).EngName)

            Dim a = Find("markets.csv", "Code", "AzE17")
            Dim ac = WebFunctions.ParseAutoCorr(WebFunctions.GetHtmlCode(WebFunctions.URLAutoCorr("AzE17")))
            Assert.Equal("AzE17", ac.Code)
            Assert.Equal(StandInNumber(a("AutoCorr")), ac.AutoCorr, 10)
            Assert.Equal(Dmy(a("ForecastDate")), ac.StartDate)

            ' Max compares parsed Date values rather than the "dd/MM/yyyy" strings. String order
            ' would rank day 31 of an early month above day 01 of a later one.
            Assert.Equal(W.Rows("correlations.csv").Max(Function(r) Dmy(r("Date"))), WebFunctions.LastRhoDate())
        End Using
    End Sub

    <Fact>
    Public Sub Market_prices_and_fx_series_read_back()
        Using New Culture()
            Dim m = Find("markets.csv", "Code", "AzU04")
            Dim expected = W.Rows("mktprices.csv").Where(Function(r) r("Code") = "AzU04").ToList()
            Dim prices = WebFunctions.GetMktPrices("AzU04")
            Assert.Equal(expected.Count, prices.Length)
            ' Step 13 checks rows 0, 13, 26 and so on. This still catches a shift or reordering
            ' between the file and the parsed series without comparing every point.
            For i = 0 To prices.Length - 1 Step 13
                Assert.Equal(Dmy(expected(i)("Date")), prices(i).PriceDt)
                Assert.Equal(StandInNumber(expected(i)("Price")), prices(i).PriceVal, 6)
            Next
            Assert.Equal(m("Name"), prices.Last().MktName)
            Assert.Equal(m("Crncy"), prices.Last().MktCrncy)
            ' In the EUR-adjusted series, the last value must equal the raw last price from the
            ' file.
            Dim adj = WebFunctions.GetAdjMktPrices("AzU04", "EUR")
            Assert.Equal(StandInNumber(expected.Last()("Price")), adj.Last().PriceVal, 6)
            ' An unknown market returns one element whose MktCode is Nothing, rather than an empty
            ' array.
            Assert.Null(WebFunctions.GetMktPrices("ZZ99").Single().MktCode)

            ' Only rows quoted against USD in the Fx2 column count, so fx.Length must match that
            ' filtered count exactly.
            Dim usd = W.Rows("fxrates.csv").Where(Function(r) r("Fx2") = "USD").ToList()
            Dim fx = WebFunctions.GetFxRates("USD")
            Assert.Equal(usd.Count, fx.Length)
            Assert.Equal("EUR", fx.Last().Fx1)
            Assert.Equal("USD", fx.Last().Fx2)
            Assert.Equal(Dmy(usd.Last()("Date")), fx.Last().FxDate)
            Assert.Equal(StandInNumber(usd.Last()("Rate")), fx.Last().FxRate, 6)
        End Using
    End Sub

    <Fact>
    Public Sub Startup_online_check_and_fx_refresh_read_todays_rates()
        Using New Culture()
            ' InternetConnection must report true when only the proxy answers.
            Assert.True(WebFunctions.InternetConnection())
            Dim rates = W.Rows("fxrates.csv")
            For Each ccy In "ARS AUD BRL CAD CHF CNY CZK DKK GBP HKD HRK HUF IDR ILS INR JPY KRW MXN MYR NOK NZD PHP PLN RON RUB SEK SGD THB TRY TWD USD ZAR".Split(" "c)
                ' Each of the 32 codes is checked against the last row in file order whose Fx2 is
                ' that code, with EUR as the base.
                Assert.Equal(StandInNumber(rates.Last(Function(r) r("Fx2") = ccy)("Rate")), WebFunctions.FxRateInvestingDotCom("EUR", ccy), 6)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Fund_lookups_search_prices_and_fund_page_read_back()
        Using New Culture()
            Dim f = Find("funds.csv", "ISIN", "LU0234567891")
            Dim nav = W.Rows("instrprices.csv").Where(Function(r) r("ISIN") = "LU0234567891").ToList()
            Dim url = WebFunctions.GetFundUrl("LU0234567891", "EUR")
            Assert.Contains("LU0234567891", url)
            Assert.Equal(f("Name"), WebFunctions.GetFundName("LU0234567891", "EUR"))
            Assert.Equal("no data", WebFunctions.GetFundUrl("LU9999999999", "EUR"))

            Dim prices = WebFunctions.GetFndEtpPrices("LU0234567891", "EUR")
            Assert.Equal(nav.Count, prices.Length)
            Assert.Equal(StandInNumber(nav.Last()("Price")), prices.Last().PriceVal, 6)
            Assert.Equal(Dmy(nav.Last()("Date")), prices.Last().PriceDt)
            Assert.Equal(f("Name"), prices.Last().MktName)
            Assert.Null(WebFunctions.GetFndEtpPrices("LU9999999999", "EUR"))

            Dim found = WebFunctions.ParseSrchFndResults(WebFunctions.GetHtmlCode(WebFunctions.URLFundSearch("european")))
            Assert.Equal({"LU0234567891", "EUR", f("FundHouse"), f("Name"), f("Quantalys")},
                         {found(0).ISIN, found(0).CRNCY, found(0).FundHouse, found(0).Name, found(0).Quantalys})

            ' The fund page is loaded from the URL that GetFundUrl returned above, so this part
            ' relies on that earlier lookup.
            Dim page = WebFunctions.MorningstarIT(url)
            Assert.Null(page.GenericError)
            Assert.Equal({f("Name"), "LU0234567891", "EUR", f("Assogestioni")}, {page.NAME, page.ISIN, page.CRNCY, page.ASSOGEST})
            Assert.Equal(StandInNumber(nav.Last()("Price")), page.PRICE_VAL, 6)
            Assert.Equal(Dmy(nav.Last()("Date")), page.PRICE_DT)
            ' The data file stores the allocation percent and the page carries it under a label.
            ' The parsed weight must match that row's value, converted with StandInNumber, to six
            ' places.
            Assert.Equal(StandInNumber(W.Rows("fundalloc.csv").First(Function(r) r("ISIN") = "LU0234567891" AndAlso r("Label") = "Eur. hors zone Euro")("Pct")), page.GEO_ALLOCATION.EU_ExEUR_WGH, 6)

            ' The fund analysis form builds its benchmark grid on the fund's classes, areas and category.
            TestData.UseTempDataFolder()
            ' The row text joins cell 0, a space and cell 1. The comma in "70,0%" comes from the
            ' it-IT number format active here.
            Using m As New Morningstar With {.FndISIN = "LU0234567891", .FndCRNCY = "EUR"}
                m.txtISIN.Text = "LU0234567891" : m.txtCrncy.Text = "EUR"
                Invoke(m, "BtnGetData_Click", Nothing, EventArgs.Empty)
                Assert.Equal({"70,0% Equity EU - Large cap", "30,0% Equity EU - Mid cap"}, Enumerable.Range(0, m.iGridBenchmark.Rows.Count).Select(Function(r) m.iGridBenchmark.Cells(r, 0).Text & " " & m.iGridBenchmark.Cells(r, 1).Text))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Fund_analysis_pages_read_back_breakdowns_and_figures()
        Using New Culture()
            Dim f = Find("funds.csv", "ISIN", "IE0345678912")
            ' Percents are divided by 100, so a file value of 45 becomes 0.45, the fraction the
            ' fund record holds. Duplicate labels for this ISIN would make ToDictionary throw.
            Dim pct = W.Rows("fundalloc.csv").Where(Function(r) r("ISIN") = "IE0345678912").ToDictionary(Function(r) r("Label"), Function(r) StandInNumber(r("Pct")) / 100)
            Dim fund = WebFunctions.SicavOnlineFullInfo("IE0345678912", "USD", False)
            Assert.Equal({f("Name"), "IE0345678912", "USD"}, {fund.NAME, fund.ISIN, fund.CRNCY})
            Assert.Equal(pct("Actions"), fund.CLASS_ALLOCATION.EquityWgh, 6)
            Assert.Equal(pct("Obligations"), fund.CLASS_ALLOCATION.BondWgh, 6)
            Assert.Equal(pct("Liquidités"), fund.CLASS_ALLOCATION.CashWgh, 6)
            Assert.Equal(pct("Etats-Unis"), fund.GEO_ALLOCATION.USA_WGH, 6)
            Assert.Equal(pct("Japon"), fund.GEO_ALLOCATION.JAPAN_WGH, 6)
            Assert.Equal(StandInNumber(W.Rows("instrprices.csv").Last(Function(r) r("ISIN") = "IE0345678912")("Price")), fund.PRICE_VAL, 6)
            Assert.Equal("no data", WebFunctions.SicavOnlineURL("LU9999999999"))
            Dim nav = WebFunctions.SicavOnlinePriceInfo("IE0345678912", "USD")
            Assert.Equal({"IE0345678912", f("Name"), "USD"}, {nav.MktCode, nav.MktName, nav.MktCrncy})
            ' The price-only query must agree with the price that the full-info query parsed.
            Assert.Equal(fund.PRICE_VAL, nav.PriceVal, 6)
            Assert.Equal(Dmy(W.Rows("instrprices.csv").Last(Function(r) r("ISIN") = "IE0345678912")("Date")), nav.PriceDt)

            Dim figures = WebFunctions.SicavOnlineFundFigures("IE0345678912", "USD")
            ' The figures are percent values in the file and are divided by 100 in the same way as
            ' the allocations.
            Assert.Equal(StandInNumber(f("Perf1yAgo")) / 100, figures.Perf1yAgo, 6)
            Assert.Equal(StandInNumber(f("Cum5y")) / 100, figures.CumPerf5y, 6)
            Assert.Equal(StandInNumber(f("Sigma3y")) / 100, figures.Sigma3y, 6)
        End Using
    End Sub

    <Fact>
    Public Sub Etp_and_share_lookups_read_back_prices()
        Using New Culture()
            Dim e = Find("etps.csv", "ISIN", "IE0003456789")
            Dim last = W.Rows("instrprices.csv").Last(Function(r) r("ISIN") = "IE0003456789")
            ' The tested listing is etp(0), the first record the parser returns.
            Dim etp = WebFunctions.ParseEtpData(WebFunctions.GetHtmlCode(WebFunctions.URL_EtpByIsinCrncy("IE0003456789", "USD")))
            Assert.Equal({e("ID"), e("Source"), "IE0003456789", "USD", e("Name"), e("RefMktCode")},
                         {etp(0).ID, etp(0).Source, etp(0).ISIN, etp(0).Crncy, etp(0).Name, etp(0).RefMktCode})
            Dim p = WebFunctions.EtpFromBorsaItaliana(etp(0))
            Assert.Equal(StandInNumber(last("Price")), p.PriceVal, 6)
            Assert.Equal(Dmy(last("Date")), p.PriceDt)
            ' The same ISIN in EUR has no listing. The parser still returns a first record, but
            ' its ID is Nothing.
            Assert.Null(WebFunctions.ParseEtpData(WebFunctions.GetHtmlCode(WebFunctions.URL_EtpByIsinCrncy("IE0003456789", "EUR")))(0).ID)

            Dim s = Find("stocks.csv", "ISIN", "IT0002222222")
            ' The share search is by name text. Its first hit then feeds the price query, which
            ' must keep the hit's URL.
            Dim shares = WebFunctions.ParseStockSearchData(WebFunctions.GetHtmlCode(WebFunctions.URL_BorsaItalianaSearch("banca adriatica")))
            Assert.Equal({"IT0002222222", s("Name")}, {shares(0).ISIN, shares(0).Name})
            Dim q = WebFunctions.GetBorsaItalianaStockPrice(shares(0))
            Assert.Equal(shares(0).URL, q.URL)
            Assert.Equal(StandInNumber(s("PrezzoUfficiale")), q.PrezzoUfficiale, 6)
            Assert.Equal(StandInNumber(s("PrezzoUltimo")), q.LastPrice, 6)
        End Using
    End Sub

    <Fact>
    Public Sub Bond_prices_read_back_and_unknown_bonds_give_no_price()
        Using New Culture()
            Dim bonds = W.Rows("bonds.csv")
            Dim mot = bonds.First(Function(b) b("Venue") = "MOT")
            Dim berlin = bonds.First(Function(b) b("Venue") = "BERLIN")
            Dim etlx = bonds.First(Function(b) b("Venue") = "ETLX")
            Dim r = WebFunctions.GetEuroMotPrice(mot("ISIN"))
            ' Mixing a String and a Double makes an Object array. Assert.Equal then compares each
            ' element with Equals, so the price must match exactly, with no tolerance.
            Assert.Equal({mot("Name"), StandInNumber(mot("Price"))}, {r.BondNAme, r.LastPrice})
            r = WebFunctions.GetBerlinPrice(berlin("ISIN"))
            Assert.Equal({berlin("Name"), StandInNumber(berlin("Price"))}, {r.BondNAme, r.LastPrice})
            r = WebFunctions.GetEtlxPrice(etlx("ISIN"))
            Assert.Equal({etlx("Name"), StandInNumber(etlx("Price"))}, {r.BondNAme, r.LastPrice})
            r = WebFunctions.GetEtlxPriceBis(etlx("ISIN"))
            Assert.Equal({etlx("Name"), StandInNumber(etlx("Price"))}, {r.BondNAme, r.LastPrice})

            ' Each venue is asked for a bond listed on another venue. The three lookups report "no
            ' price" differently: a Nothing name; an empty name and 0.0; or, for the third, either
            ' empty or Nothing with a zero price.
            Assert.Null(WebFunctions.GetEuroMotPrice(berlin("ISIN")).BondNAme)
            Assert.Equal({"", 0.0}, {WebFunctions.GetBerlinPrice(mot("ISIN")).BondNAme, WebFunctions.GetBerlinPrice(mot("ISIN")).LastPrice})
            r = WebFunctions.GetEtlxPrice(mot("ISIN"))
            Assert.True(String.IsNullOrEmpty(r.BondNAme) AndAlso r.LastPrice = 0)
        End Using
    End Sub

    <Fact>
    Public Sub Benchmark_maps_read_back_weights()
        Using New Culture()
            Dim rows = W.Rows("benchmarks.csv")
            Dim cat = rows.Where(Function(b) b("Key") = "Azionari Europa Large Cap Blend").ToList()
            Dim got = WebFunctions.FromCategoryToBenchmark("Azionari Europa Large Cap Blend")
            ' Both sequences are compared in order, so the benchmark entries must come back in the
            ' file's row order for the key.
            Assert.Equal(cat.Select(Function(b) b("MktCode")), got.Select(Function(b) b.MktCode))
            Assert.Equal(cat.Select(Function(b) StandInNumber(b("Weight"))), got.Select(Function(b) b.MktWgh))
            ' An unknown category gives a single entry named "no data" rather than an empty list.
            Assert.Equal("no data", WebFunctions.FromCategoryToBenchmark("Nessuna categoria").Single().MktName)

            Dim area = rows.Where(Function(b) b("Key") = "Stati Uniti").ToList()
            Dim byArea = WebFunctions.FromAreaToBenchmark("Stati Uniti", 0.5)
            Assert.Equal(area.Select(Function(b) b("MktName")), byArea.Select(Function(b) b.MktName))
            ' Each area weight is scaled by the 0.5 passed in, so a weight of 0.6 becomes 0.3.
            ' Rounding both sides to ten places absorbs floating-point error in the product.
            Assert.Equal(area.Select(Function(b) Math.Round(0.5 * StandInNumber(b("Weight")), 10)), byArea.Select(Function(b) Math.Round(b.MktWgh, 10)))
        End Using
    End Sub

    <Fact>
    Public Sub Alpha_vantage_search_overview_and_series_read_back()
        ' The settings file is looked for beside the assembly that defines UserSettings, so this
        ' test edits that file in place.
        Dim stgs = IO.Path.GetDirectoryName(GetType(UserSettings).Assembly.Location) & "\settings.stgs"
        Dim original = If(IO.File.Exists(stgs), IO.File.ReadAllText(stgs), Nothing)
        Try
            ' Only the first line of an existing file is parsed. The whole original text is kept
            ' for restoring it.
            Dim s = If(original Is Nothing, New UserSettings, DataBaseFunctions.ParseUserSettings(original.Split({vbCr, vbLf}, StringSplitOptions.None)(0)))
            ' An empty key is replaced by "demo" so the symbol queries have a key to send.
            If s.AV_API = "" Then s.AV_API = "demo"
            IO.File.WriteAllText(stgs, DataBaseFunctions.EncodeUserSettings(s) & vbCrLf)
            Using New Culture()
                Dim a = Find("avstocks.csv", "Symbol", "NWTC")
                Dim hits = YahooFunctions.AV_SymbolLookup("northwind")
                Assert.Equal({"NWTC", a("Name"), a("Type"), a("Region"), a("Currency")},
                             {hits(0).AVsymbol, hits(0).AVname, hits(0).AVtype, hits(0).AVregion, hits(0).AVcrncy})
                Assert.Empty(YahooFunctions.AV_SymbolLookup("zzzz"))

                Dim o = YahooFunctions.GetAV_CompanyOverview("NWTC")
                Assert.Equal({a("Name"), a("Exchange"), a("Country"), LCase(a("Sector"))}, {o.Name, o.Exchange, o.Country, o.Sector})
                Assert.Equal(StandInNumber(a("PERatio")), o.PE_ratio, 6)
                Assert.Equal(StandInNumber(a("AnalystTargetPrice")), o.ConsensusTargetPrice, 6)

                Dim days = W.Rows("avprices.csv").Where(Function(r) r("Symbol") = "NWTC").ToList()
                Dim daily = YahooFunctions.GetStockDailyData("NWTC")
                Assert.Equal(days.Count, daily.Length)
                ' Dates in this data file are year-month-day, unlike the day-first files read by
                ' Dmy.
                Assert.Equal(Date.ParseExact(days.Last()("Date"), "yyyy-MM-dd", CultureInfo.InvariantCulture), daily.Last().YDate)
                Assert.Equal(StandInNumber(days.Last()("Close")), daily.Last().YClose, 6)
                Assert.Equal(StandInNumber(days.Last()("Close")), CDbl(YahooFunctions.GetYLastPrice("NWTC")), 6)
                Dim weekly = YahooFunctions.GetStockWeeklyData("NWTC", True)
                Assert.Equal(StandInNumber(days.Last()("Close")), weekly.Last().YClose, 6)
                ' The weekly series built with True must reach, to four places, the highest daily
                ' High in the file.
                Assert.Equal(days.Max(Function(r) StandInNumber(r("High"))), weekly.Max(Function(r) r.YHigh), 4)
                Assert.True(YahooFunctions.AlphaVantageValidTicker("NWTC"))
                Assert.False(YahooFunctions.AlphaVantageValidTicker("ZZZZ"))
            End Using
        Finally
            ' Finally runs even when an assertion fails. It restores the original settings text,
            ' or deletes the file if there was none before.
            If original Is Nothing Then IO.File.Delete(stgs) Else IO.File.WriteAllText(stgs, original)
        End Try
    End Sub

    <Fact>
    Public Sub Sign_in_is_always_refused()
        Using New Culture()
            ' The login page echoes the address it was asked about. Even so, the parsed user must
            ' not carry that address and must have an expiry before today.
            Dim page = WebFunctions.GetHtmlCode(WebFunctions.URLLogin("mario.rossi@example.it"))
            Assert.Contains("mario.rossi@example.it", page)
            Dim user = WebFunctions.ParseUserData(page)
            Assert.NotEqual("mario.rossi@example.it", user.UserMail)
            Assert.True(user.UserExpiry < Today)
        End Using
    End Sub

    <Fact>
    Public Sub Fund_analysis_breakdown_whose_buckets_tie_totals_one()
        Using New Culture()
            ' The balanced fund's page lists no coupon: its 21 coupon buckets all tie at 0.
            Dim c = WebFunctions.SicavOnlineFullInfo("IE0345678912", "USD", False).CPN_ALLOCATION
            ' Reflection sums every Double field of CouponAlloc read from c, whatever their
            ' number. The total must be 1 to six places.
            Assert.Equal(1.0, GetType(WebFunctions.CouponAlloc).GetFields().Where(Function(fi) fi.FieldType Is GetType(Double)).Sum(Function(fi) CDbl(fi.GetValue(c))), 6)
        End Using
    End Sub

    <Fact>
    Public Sub Rating_weights_above_one_are_brought_back_to_one_through_NR()
        Dim f As New WebFunctions.Fund
        ' The weights add up to 1.03. FixPercentValues takes the 0.03 excess off NR, so 0.05 −
        ' 0.03 leaves 0.02.
        f.RTG_ALLOCATION.AAA = 0.6 : f.RTG_ALLOCATION.AA = 0.38 : f.RTG_ALLOCATION.NR = 0.05
        Assert.Equal(0.02, WebFunctions.FixPercentValues(f).RTG_ALLOCATION.NR, 10)
    End Sub

    <Fact>
    Public Sub Fund_analysis_charts_the_areas_and_benchmarks_a_cash_fund_on_its_category()
        Using New Culture()
            TestData.UseTempDataFolder()
            Using m As New Morningstar
                m.txtISIN.Text = "LU0234567891" : m.txtCrncy.Text = "EUR"
                Invoke(m, "BtnGetData_Click", Nothing, EventArgs.Empty)
                ' Chart points are keyed by axis label and rounded to six places. Two points
                ' sharing a label would make ToDictionary throw.
                Dim areas = m.GeoChart.Series("GeoAllocation").Points.ToDictionary(Function(p) p.AxisLabel, Function(p) Math.Round(p.YValues(0), 6))
                Assert.Equal(New Dictionary(Of String, Double) From {{"Eurozona", 0.7}, {"Europa ex EUR", 0.18}, {"Regno Unito", 0.12}}, areas)

                ' A money market fund: no equity, no bonds and no area weights; its category mixes cash and bonds.
                m.txtISIN.Text = "LU0456789012"
                ' The same form is reused for a second fund; only the ISIN changes, and the
                ' currency stays EUR.
                Invoke(m, "BtnGetData_Click", Nothing, EventArgs.Empty)
                Assert.Equal({"70,0% EUR Money Market", "20,0% Bond EUR - Global", "10,0% Bond EUR - Corporates"}, Enumerable.Range(0, m.iGridBenchmark.Rows.Count).Select(Function(r) m.iGridBenchmark.Cells(r, 0).Text & " " & m.iGridBenchmark.Cells(r, 1).Text))
            End Using
        End Using
    End Sub
End Class
