' Forecasts and fund analysers: ForecastsManager's downloads behind the sign-in check (read back from the
' web stand-in, whose sign-in is always refused, so the tests set frmMain.Tools_Status themselves), its
' .efrv / .rfct files, ForecastBrowser's 12-month figures, and the SicavOnline form on a stand-in fund.
' The program's forms run unshown in its culture, it-IT; their private handlers are called by name.
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports GALTELIN._0.PublicStructures

<Collection("WebStandIn")>
Public Class ForecastsTests
    Implements IDisposable

    ''' <summary>
    ''' Gives the rows of the CSV files that the tests compare the forms against.
    ''' </summary>
    Private ReadOnly W As WebStandInFixture
    ''' <summary>
    ''' Field initialisers run before the constructor body, so this holds the culture from before
    ''' it-IT is set, and Dispose puts it back.
    ''' </summary>
    Private ReadOnly OldCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private Shared ReadOnly It As New CultureInfo("it-IT")

    Public Sub New(fixture As WebStandInFixture)
        W = fixture
        ' Under it-IT the forms format and parse with decimal commas, which is why values such as
        ' "7,25" are typed in that form below.
        Thread.CurrentThread.CurrentCulture = It
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = OldCulture
    End Sub

    ''' <summary>A ForecastsManager after its Load: markets, .efrt sets and saved .efrv values.</summary>
    Private Shared Function OpenManager() As ForecastsManager
        Dim fm As New ForecastsManager
        ' Calling the Load handler by name fills the grids without the form ever being shown.
        Invoke(fm, "ForecastsManager_Load", fm, EventArgs.Empty)
        Return fm
    End Function

    <Fact>
    Public Sub Sync_and_correlation_downloads_show_the_login_message_then_read_the_stand_in_when_connected()
        TestData.UseTempDataFolder()
        ' m is the markets.csv row for AzE04, the market in grid row 0.
        Dim m = W.Rows("markets.csv").First(Function(r) r("Code") = "AzE04")
        Using fm = OpenManager()
            Assert.Equal("AzE04", fm.MarketsGrid(0, 0).Value)
            fm.MarketsGrid.CurrentCell = fm.MarketsGrid(6, 0)
            Dim sync As Action = Sub() Invoke(fm, "MarketsGrid_CellContentClick", fm.MarketsGrid, New DataGridViewCellEventArgs(6, 0))
            Dim rhos As Action = Sub() Invoke(fm, "BtnRho_Click", Nothing, EventArgs.Empty)
            ' While not signed in, the sync click opens a single "Attenzione" dialog and leaves
            ' the return cell empty.
            Assert.Equal({"Attenzione"}, TestData.AnswerDialogs(sync))
            Assert.Equal("", CStr(fm.MarketsGrid(3, 0).Value))
            Assert.Equal({"Non sei loggato"}, TestData.AnswerDialogs(rhos))
            ' The pair grid holds every pair including each market with itself: 137 markets give
            ' 137 * 138 / 2 = 9453 rows.
            Assert.Equal(137 * 138 / 2, fm.GridLocalMkts.Rows.Count)
            Assert.Equal("", CStr(fm.GridLocalMkts(2, 1).Value))

            ' The sign-in check reads the status label of the default frmMain instance, so setting
            ' its text to "Connected" lets the downloads run.
            Dim status = GALTELIN._0.My.MyProject.Forms.frmMain.Tools_Status
            Dim before = status.Text
            status.Text = "Connected"
            Try
                Assert.Empty(TestData.AnswerDialogs(sync))
                ' After a sync, columns 2, 3 and 4 hold the forecast date and the 9-month return
                ' and 1-week volatility as it-IT percentages with two decimals.
                Assert.Equal({m("ForecastDate"), StandInNumber(m("ExpRet9m")).ToString("0.00%", It), StandInNumber(m("ExpVol1w")).ToString("0.00%", It)},
                             {fm.MarketsGrid(2, 0).Value, fm.MarketsGrid(3, 0).Value, fm.MarketsGrid(4, 0).Value})
                ' Scarica ultimi: every market, returns then rescaled linearly from [min, max] to [-10%, 15%].
                Assert.Empty(TestData.AnswerDialogs(Sub() Invoke(fm, "BtnRetsVols_Click", Nothing, EventArgs.Empty)))
                Dim rets = W.Rows("markets.csv").Select(Function(r) StandInNumber(r("ExpRet9m"))).ToList()
                ' If the returns ranged from 2% to 12% and AzE04 had 7%, then scaled = -0.1 + 0.05
                ' * 0.25 / 0.10 = 0.025, which shows as "2,50%".
                Dim scaled = -0.1 + (StandInNumber(m("ExpRet9m")) - rets.Min()) * 0.25 / (rets.Max() - rets.Min())
                Assert.Equal({scaled.ToString("0.00%", It), StandInNumber(m("ExpVol1w")).ToString("0.00%", It)}, {fm.MarketsGrid(3, 0).Value, fm.MarketsGrid(4, 0).Value})
                Assert.Empty(TestData.AnswerDialogs(rhos))
            Finally
                ' Restored in Finally so later tests start with the status text as it was.
                status.Text = before
            End Try
            ' Keyed by "Mkt1|Mkt2" text. A pair can be stored in either order, hence the two
            ' lookups below.
            Dim grid = fm.GridLocalMkts.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value)
            Dim expected = W.Rows("correlations.csv")
            For Each c In expected
                Dim row = If(grid.ContainsKey(c("Mkt1") & "|" & c("Mkt2")), grid(c("Mkt1") & "|" & c("Mkt2")), grid(c("Mkt2") & "|" & c("Mkt1")))
                Assert.Equal({StandInNumber(c("Rho")).ToString("N6", It), c("Date")}, {row.Cells(2).Value, row.Cells(3).Value})
            Next
            ' Only the pairs listed in correlations.csv get a rho; every other pair stays empty.
            Assert.Equal(expected.Count, grid.Values.Where(Function(r) CStr(r.Cells(2).Value) <> "").Count())
        End Using
    End Sub

    <Fact>
    Public Sub Hand_edited_forecasts_and_correlations_survive_save_and_load()
        Dim dir = TestData.UseTempDataFolder()
        ' Twelve markets, 78 pairs: Mono's grid takes longer for each row it adds, so 137 would take minutes.
        Dim mkdb = Path.Combine(dir, "Markets.mkdb")
        ' Keeps the first twelve market lines, which gives 12 * 13 / 2 = 78 pairs.
        File.WriteAllLines(mkdb, File.ReadAllLines(mkdb).Take(12))
        Using fm = OpenManager()
            ' Modifica previsioni on AzE05's return marks the row manual; the edits are then typed in.
            fm.MarketsGrid.CurrentCell = fm.MarketsGrid(3, 1)
            Invoke(fm, "Button1_Click", Nothing, EventArgs.Empty)
            ' EndEdit commits the edit started by the button before the cells are set directly.
            fm.MarketsGrid.EndEdit()
            fm.MarketsGrid(3, 1).Value = "7,25"
            fm.MarketsGrid.CurrentCell = fm.MarketsGrid(4, 1)
            fm.MarketsGrid(4, 1).Value = "3,4"
            fm.MarketsGrid.CurrentCell = fm.MarketsGrid(2, 1)
            fm.MarketsGrid(2, 1).Value = "11/12/2026"
            ' The save reports success with a message containing "File salvato".
            Assert.Contains("File salvato", TestData.AnswerDialogs(Sub() Invoke(fm, "BtnSaveRetsAndVols_Click", Nothing, EventArgs.Empty)))

            Invoke(fm, "ManageCorrelations")
            fm.GridLocalMkts(2, 1).Value = "0,5259"
            fm.GridLocalMkts(3, 1).Value = "11/12/2026"
            Assert.Contains("File salvato", TestData.AnswerDialogs(Sub() Invoke(fm, "BtnSaveRho_Click", Nothing, EventArgs.Empty)))
        End Using
        ' The saved file has one line per market, twelve in all.
        Assert.Equal(12, File.ReadAllLines(Path.Combine(dir, "Parameters.efrv")).Length)

        Using fm = OpenManager()
            ' RowContent returns the record behind grid row 1, whose manual flag the save kept.
            Dim saved = CType(Invoke(fm, "RowContent", 1), SavedRetsAndVols)
            Assert.Equal({"AzE05", "7,25%", "3,40%", "11/12/2026"}, {saved.Code, fm.MarketsGrid(3, 1).Value, fm.MarketsGrid(4, 1).Value, fm.MarketsGrid(2, 1).Value})
            Assert.True(saved.isManual)
            ' Row 0 was never edited, so it stays not manual.
            Assert.False(CType(Invoke(fm, "RowContent", 0), SavedRetsAndVols).isManual)
            ' Carica da file reads the file picked in the dialog back into the grid.
            fm.MarketsGrid(3, 1).Value = "1"
            TestData.AnswerDialogs(Sub() Invoke(fm, "btnQuantalys_Click", Nothing, EventArgs.Empty))
            Assert.Equal("7,25%", fm.MarketsGrid(3, 1).Value)

            Invoke(fm, "BtnLoadRhos_Click", Nothing, EventArgs.Empty)
            Assert.Equal(12 * 13 / 2, fm.GridLocalMkts.Rows.Count)
            ' After loading from file, rho is shown with seven decimals, unlike the N6 format
            ' after a download.
            Assert.Equal({"AzE04", "AzE05", "0,5259000", "11/12/2026"}, Enumerable.Range(0, 4).Select(Function(c) fm.GridLocalMkts(c, 1).Value))
            ' A pair never edited loads with a rho of zero.
            Assert.Equal("0,0000000", fm.GridLocalMkts(2, 2).Value)
        End Using
    End Sub

    <Fact>
    Public Sub Startup_checks_stop_when_a_missing_forecast_file_is_not_browsed_for()
        Dim dir = TestData.UseTempDataFolder()
        File.Delete(Path.Combine(dir, "Parameters.efrv"))
        File.Delete(Path.Combine(dir, "Correlations.rfct"))
        Using main As New frmMain
            ' Each "file not found" question is closed, which answers Cancel.
            CancellingDialogs(Sub()
                                  main.CheckRetVolUpdate()
                                  main.CheckRhoUpdate()
                              End Sub)
            ' Once each question is cancelled, neither check adds an update line, leaving only the
            ' connection alert.
            Assert.Equal({"Detected available Internet connection"}, main.GridAlerts.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
        End Using
    End Sub

    <Fact>
    Public Sub Browser_shows_the_saved_9m_return_and_1w_volatility_over_12_months()
        Dim dir = TestData.UseTempDataFolder()
        ' ExpRet9m and ExpVol1w are given in percent: 5.4 means 5.4% over nine months.
        Dim rv As New SavedRetsAndVols With {.Code = "AzE04", .Des = "Equity EU - Large cap", .LastUpdate = #12/11/2026#, .ExpRet9m = 5.4, .ExpVol1w = 2}
        ' The trailing CRLF writes the record as a complete line.
        File.WriteAllText(Path.Combine(dir, "Parameters.efrv"), DataBaseFunctions.EncodeRetsAndVols(rv) & vbCrLf)
        Using fb As New ForecastBrowser
            Assert.Empty(TestData.AnswerDialogs(Sub() Invoke(fb, "ForecastBrowser_Load", Nothing, EventArgs.Empty)))
            Assert.Equal(1, fb.iGridMkts.Rows.Count)
            ' 5.4% over 9 months is 7.2% over 12; 2% a week is 2% * sqrt(52) = 14.42% a year.
            Assert.Equal({"Equity EU - Large cap", "7,2%", "14,4%"}, {"MktName", "ExpRet", "ExpVol"}.Select(Function(k) fb.iGridMkts.Cells(0, k).Text))
            ' The cells hold fractions compared to ten decimals, while the text shows only one
            ' decimal.
            Assert.Equal(0.072, CDbl(fb.iGridMkts.Cells(0, "ExpRet").Value), 10)
            Assert.Equal(0.02 * Math.Sqrt(52), CDbl(fb.iGridMkts.Cells(0, "ExpVol").Value), 10)
        End Using
    End Sub

    <Fact>
    Public Sub SicavOnline_form_shows_a_stand_in_bond_fund()
        TestData.UseTempDataFolder()
        Dim f = W.Rows("funds.csv").First(Function(r) r("ISIN") = "LU0123456789")
        ' The last price row for the ISIN is the NAV the form shows.
        Dim nav = W.Rows("instrprices.csv").Last(Function(r) r("ISIN") = "LU0123456789")
        ' Percentages become fractions rounded to ten places, matching the rounding applied to the
        ' chart points.
        Dim pct = W.Rows("fundalloc.csv").Where(Function(r) r("ISIN") = "LU0123456789").ToDictionary(Function(r) r("Label"), Function(r) Math.Round(StandInNumber(r("Pct")) / 100, 10))
        Using s As New SicavOnline
            s.txtISIN.Text = "LU0123456789"
            s.txtCrncy.Text = "EUR"
            Invoke(s, "btnGetData_Click", Nothing, EventArgs.Empty)
            ' After loading the fund, the button's text turns to "AVVIA ANALISI".
            Assert.Equal({f("Name"), "EUR", f("Assogestioni"), StandInNumber(nav("Price")).ToString("N3", It), nav("Date"), "AVVIA ANALISI"},
                         {s.txtFndName.Text, s.txtFndCrncy.Text, s.txtAssogestioni.Text, s.txtNavValue.Text, s.txtNavDate.Text, s.btnGetData.Text})
            Dim points = Function(c As DataVisualization.Charting.Chart) c.Series(0).Points.Select(Function(p) Math.Round(p.YValues(0), 10)).ToArray()
            Assert.Equal({pct("Obligations"), pct("Liquidités")}, points(s.AssetsChart))
            Assert.Equal({pct("AA"), pct("A"), pct("AAA"), pct("BBB")}, points(s.RatingChart))
            Assert.Equal({pct("10 à 15 ans"), pct("7 à 10 ans"), pct("5 à 7 ans"), pct("3 à 5 ans"), pct("1 à 3 ans")}, points(s.ChartDur))
            ' The first coupon point is the sum of the "0%" band and the "0.5 % à 1.0 %" band.
            Assert.Equal(Math.Round(pct("0%") + pct("0.5 % à  1.0 %"), 10), points(s.CpnChart)(0))
            ' The geography chart has one point holding the whole fund, 1.0.
            Assert.Equal({1.0}, points(s.GeoChart))
        End Using
    End Sub

    <Fact>
    Public Sub Correlation_download_with_no_market_file_leaves_the_pair_grid_empty()
        Dim dir = TestData.UseTempDataFolder()
        Using fm = OpenManager()
            ' Deleting the markets file after Load leaves the market grid filled, so only the
            ' correlation download finds the file missing.
            File.Delete(Path.Combine(dir, "Markets.mkdb"))
            Dim status = GALTELIN._0.My.MyProject.Forms.frmMain.Tools_Status
            Dim before = status.Text
            status.Text = "Connected"
            ' The "file not found" question is closed, which answers Cancel: no pairs are built.
            Try
                CancellingDialogs(Sub() Invoke(fm, "BtnRho_Click", Nothing, EventArgs.Empty))
            Finally
                status.Text = before
            End Try
            Assert.Equal(0, fm.GridLocalMkts.Rows.Count)
            ' With no pairs built, the rho label is left empty.
            Assert.Equal("", fm.RhoLabel.Text)
        End Using
    End Sub

    ''' <summary>Runs action while a timer closes every dialog it opens, which answers Cancel.</summary>
    Private Shared Sub CancellingDialogs(action As Action)
        ' A Windows Forms timer ticks through the message loop that a modal dialog keeps running,
        ' so every 200 ms it can close the open dialog.
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' ToList copies the modal forms first, because closing a form
                               ' changes Application.OpenForms during the loop.
                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            ' Disposing stops the timer, so it cannot close dialogs that belong to later tests.
            t.Dispose()
        End Try
    End Sub
End Class
