''' <summary>
''' Main MDI window of the application: its menu items and buttons open the other tools as child
''' windows, and a small alert grid reports the state of local data. On load it clears the alert
''' grid, runs a first-install check and then two freshness checks, for return/volatility forecasts
''' and for correlation forecasts, each adding prioritised rows through AddAlertMsg; it then starts
''' the BG_FxRates worker to refresh exchange rates in the background. Handlers that use a form's
''' default instance (Login, ForecastsManager, PCA, RiskProfiles and others) reuse one window per
''' form, while those that call New open a further window on every click. Alert rows can be hidden
''' one at a time through their third column and shown again all together; ShowGridArrows and the
''' font buttons act on every row, hidden ones included.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' These images are loaded once for the form and shared by every alert row: AddAlertMsg uses
    ''' UrgentIcon for priority 1, ReminderIcon for priority 2 and InfoIcon for any other value.
    ''' </summary>
    Dim UrgentIcon As Image = My.Resources.bulk_risk_16
    Dim ReminderIcon As Image = My.Resources.circle_grey10
    Dim InfoIcon As Image = My.Resources.circle_green10

    Private Sub QuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub ExpectedReturnsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpectedReturnsToolStripMenuItem.Click

    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click

    End Sub

    Private Sub BtnLogin_Click(sender As Object, e As EventArgs) Handles BtnLogin.Click
        ' Login is the default instance, so repeated clicks reuse one window; after Show the
        ' second test is also true, so a window that has just opened is brought to the front as
        ' well.
        If Not isFormOpened(Login) Then Login.Show()
        If isFormOpened(Login) Then Login.BringToFront()
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An already open ManageCustomers window is only raised and keeps whatever tab it shows;
        ' tab index 2 is selected only when the window is opened here as a child of this form.
        If isFormOpened(ManageCustomers) Then
            ManageCustomers.BringToFront()
        Else
            Dim cl As ManageCustomers = ManageCustomers
            cl.MdiParent = Me
            cl.Show()
            cl.TabControl1.SelectedIndex = 2
        End If
    End Sub

    Private Sub BtnMarketDb_Click(sender As Object, e As EventArgs) Handles BtnMarketDb.Click

    End Sub

    Private Sub BtnRiskProfiles_Click(sender As Object, e As EventArgs) Handles BtnSuitability.Click
        ' The window that is made a child and shown is the RiskProfiles default instance, so a
        ' second click reuses the same window.
        Dim st As New RiskProfiles
        RiskProfiles.MdiParent = Me
        RiskProfiles.Show()

    End Sub

    Private Sub BtnForecasts_Click(sender As Object, e As EventArgs) Handles BtnForecasts.Click
        ' The loading notice appears only when neither avviso nor ForecastsManager is open, which
        ' is the first time the manager opens; Refresh paints the message at once, because
        ' ForecastsManager.Show runs next on the same UI thread before the notice could otherwise
        ' be drawn.
        If Not isFormOpened(avviso) And Not isFormOpened(ForecastsManager) Then
            avviso.Show()
            avviso.Messaggio.Text = "Loading data from local database..."
            avviso.Refresh()
        End If
        If Not isFormOpened(ForecastsManager) Then ForecastsManager.Show()
        If isFormOpened(ForecastsManager) Then
            ForecastsManager.BringToFront()
        End If
    End Sub


    Private Sub BtnMain_Click(sender As Object, e As EventArgs) Handles BtnMain.Click
        ' A new Optimization instance is created on every click, so several optimisation windows
        ' can be open side by side.
        Dim opt As New Optimization
        opt.MdiParent = Me
        opt.Show()
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Rows are cleared and the row height fixed at 18 before any alert is added, because the
        ' arrow rules in AddAlertMsg and ShowGridArrows assume two rows fit in the grid. Refresh
        ' paints the form before the checks, which can wait on the network and on dialogs.
        GridAlerts.Rows.Clear()
        GridAlerts.RowTemplate.Height = 18
        Me.Refresh()
        ' CheckConfiguration runs first so that, on a first install, the setup dialog closes
        ' before the update checks run; the checks can each add alerts, and the Sleep then holds
        ' the UI thread for half a second before the exchange-rate worker starts.
        CheckConfiguration()
        CheckRetVolUpdate()
        CheckRhoUpdate()
        System.Threading.Thread.Sleep(500)
        BG_FxRates.RunWorkerAsync()
    End Sub

    Private Sub CheckConfiguration()
        ' The settings file is looked up in the executable's own folder; when it is absent the run
        ' is treated as a first install and setup is shown, otherwise only its first line is read
        ' and parsed into a UserSettings value.
        Dim appPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        If Not FileIO.FileSystem.FileExists(appPath & "\settings.stgs") Then
            PrimaInstallazione()
        Else
            Dim sett As UserSettings
            Dim sr As New IO.StreamReader(appPath & "\settings.stgs")
            sett = ParseUserSettings(sr.ReadLine)

        End If
    End Sub
    Private Sub PrimaInstallazione()
        ' ShowDialog is modal, so frmMain_Load does not go on to the update checks until the setup
        ' window is closed.
        Dim set_up As New setup
        set_up.ShowDialog()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub SuitabilityRulesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SuitabilityRulesToolStripMenuItem.Click
        ' Tab 0 of the shared RiskProfiles instance is selected after Show, so this item always
        ' lands on that tab, even when the window was already open on another.
        Dim st As New RiskProfiles
        RiskProfiles.MdiParent = Me
        RiskProfiles.Show()
        RiskProfiles.TabRiskProfiles.SelectedIndex = 0

    End Sub

    Private Sub BulkMarketRiskProfilesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BulkMarketRiskProfilesToolStripMenuItem.Click

    End Sub

    Private Sub BulkModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BulkModeToolStripMenuItem.Click

    End Sub

    Private Sub P1VeryLowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P1VeryLowToolStripMenuItem.Click

    End Sub

    Private Sub P2LowToMediumToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P2LowToMediumToolStripMenuItem.Click

    End Sub

    Private Sub P3MediumToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P3MediumToolStripMenuItem.Click

    End Sub

    Private Sub P4MediumToHighToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P4MediumToHighToolStripMenuItem.Click

    End Sub

    Private Sub P5HighToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P5HighToolStripMenuItem.Click

    End Sub

    Private Sub P6HighToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P6HighToolStripMenuItem.Click

    End Sub

    Private Sub P7VeryHighToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P7VeryHighToolStripMenuItem.Click

    End Sub

    Private Sub LoginToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles LoginToolStripMenuItem1.Click
        ' Same show-then-raise sequence as BtnLogin_Click, acting on the same default Login
        ' window.
        If Not isFormOpened(Login) Then Login.Show()
        If isFormOpened(Login) Then Login.BringToFront()
    End Sub

    Private Sub BtnEigentest_Click(sender As Object, e As EventArgs) Handles BtnEigentest.Click
        ' PCA is a default instance: the first test opens it only when closed, and the second then
        ' raises it in either case.
        If Not isFormOpened(PCA) Then
            PCA.Show()
        End If
        If isFormOpened(PCA) Then
            PCA.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Appends one alert row and fills it through the last row index, Rows.Count - 1. Column 0
    ''' holds the icon, column 1 the text, and column 2 the word "hide" that GridAlerts_MouseDown
    ''' treats as a hide button. Priority 1 gives the urgent icon and 2 the reminder icon; any other
    ''' value, such as 3, 0 or 7, gives the info icon.
    ''' </summary>
    Public Sub AddAlertMsg(priority As Integer, Message As String)
        Dim icn As Image
        If priority = 1 Then
            icn = UrgentIcon
        ElseIf priority = 2 Then
            icn = ReminderIcon
        Else : icn = InfoIcon
        End If
        GridAlerts.Rows.Add()
        GridAlerts.Item(0, GridAlerts.Rows.Count - 1).Value = icn
        GridAlerts.Item(1, GridAlerts.Rows.Count - 1).Value = Message
        GridAlerts.Item(2, GridAlerts.Rows.Count - 1).Value = "hide"
        ' The grid is 38 pixels tall and rows are 18, so only two rows fit (2 x 18 = 36). From the
        ' third alert on, the down arrow signals more rows.
        If GridAlerts.Rows.Count > 2 Then imgDown.Visible = True
    End Sub

    ''' <summary>
    ''' Compares the last-update date stored in the returns and volatilities file with the reference
    ''' date from LastDate and posts the result as an alert. With no connection it posts an info
    ''' alert and an urgent alert and stops before touching any file. Date comparison includes the
    ''' time part, so a stored date one day earlier than the reference date gives the urgent alert.
    ''' </summary>
    Public Sub CheckRetVolUpdate()
        Dim sett As UserSettings
        Dim LastEfrvUpdate As Date
        Dim UpToDate As Date
        Dim Efrv As SavedRetsAndVols
        Dim sr As IO.StreamReader
        Dim line As String
        Dim fpath As String
        Dim conn As Boolean
        Dim ans As Windows.Forms.DialogResult

        sett = GetSavedUserSettings()
        conn = InternetConnection()
        If Not conn Then
            AddAlertMsg(3, "No Internet connection available")
            AddAlertMsg(1, "Unable to check availability of updated forecasts")
            Exit Sub
        End If

        AddAlertMsg(3, "Detected available Internet connection")
        UpToDate = LastDate("MM01")
        ' The dialog starts in the configured folder if the user chooses to browse, and its
        ' FileName is first set to that folder plus the configured file name, e.g. folder C:\Data
        ' and file name forecasts give C:\Data\forecasts; this joined path is what FileExists
        ' tests.
        OpenFileEfrv.InitialDirectory = sett.EfrvPath
        OpenFileEfrv.FileName = OpenFileEfrv.InitialDirectory + "\" + sett.EfrvFile
        If Not FileIO.FileSystem.FileExists(OpenFileEfrv.FileName) Then
            ans = MessageBox.Show("Do you want to browse your disk?", sett.EfrvFile & " file not found", MessageBoxButtons.YesNoCancel)
            If ans = Windows.Forms.DialogResult.Yes Then ans = OpenFileEfrv.ShowDialog()
            ' Only a file picked in the dialog is read: No, Cancel and a cancelled dialog return here.
            If ans <> Windows.Forms.DialogResult.OK Then Exit Sub
        End If
        fpath = OpenFileEfrv.FileName
        ' Only the first line of the file is read; it holds the saved values that
        ' ParseSavedRetsAndVols turns into the LastUpdate date, and the reader is closed straight
        ' after.
        sr = New IO.StreamReader(fpath)
        line = sr.ReadLine
        sr.Close()
        Efrv = ParseSavedRetsAndVols(line)
        LastEfrvUpdate = Efrv.LastUpdate

        If LastEfrvUpdate < UpToDate Then
            AddAlertMsg(1, "Yuo need to update expected returns and volatilities")
        Else
            AddAlertMsg(3, "Expected returns and volatilities are up to date")
        End If
    End Sub
    ''' <summary>
    ''' Follows the same steps as CheckRetVolUpdate for the correlations file, with two differences:
    ''' a missing connection ends the check without any alert, and the reference date comes from
    ''' WebFunctions.LastRhoDate. A stored date earlier than that date gives an urgent alert; an
    ''' equal or later date gives an info alert.
    ''' </summary>
    Public Sub CheckRhoUpdate()
        Dim sett As UserSettings
        Dim Rfct As SavedCorrelations
        Dim fpath As String
        Dim conn As Boolean
        Dim sr As IO.StreamReader
        Dim line As String
        Dim ans As Windows.Forms.DialogResult

        conn = InternetConnection()
        If Not conn Then Exit Sub
        sett = GetSavedUserSettings()
        OpenFileRfct.InitialDirectory = sett.RfctPath
        OpenFileRfct.FileName = OpenFileRfct.InitialDirectory + "\" + sett.RfctFile
        If Not FileIO.FileSystem.FileExists(OpenFileRfct.FileName) Then
            ans = MessageBox.Show("Do you want to browse your disk?", "File .rfct not found", MessageBoxButtons.YesNoCancel)
            If ans = Windows.Forms.DialogResult.Yes Then ans = OpenFileRfct.ShowDialog()
            ' Only a file picked in the dialog is read: No, Cancel and a cancelled dialog return here.
            If ans <> Windows.Forms.DialogResult.OK Then Exit Sub
        End If
        fpath = OpenFileRfct.FileName
        sr = New IO.StreamReader(fpath)
        line = sr.ReadLine
        sr.Close()
        Rfct = ParseSavedCorr(line)
        Dim LastRhoDate As Date = Rfct.LastUpdate
        Dim LastRatesDate As Date = WebFunctions.LastRhoDate()
        If LastRhoDate < LastRatesDate Then
            AddAlertMsg(1, "Yuo need to update expected correlation coefficients")
        Else
            AddAlertMsg(3, "Expected correlation coefficients are up to date")
        End If
    End Sub

    Private Sub GridAlerts_MouseDown(sender As Object, e As MouseEventArgs) Handles GridAlerts.MouseDown
        ' HitTest maps the mouse position to a cell. Only a press in column 2, the "hide" column,
        ' hides its row; a hidden row stays in Rows.Count, so BtnUnhide_Click and the arrow and
        ' font code still act on it.
        Dim clicked = GridAlerts.HitTest(e.X, e.Y)
        Dim row As Integer = clicked.RowIndex
        Dim col As Integer = clicked.ColumnIndex
        If col = 2 Then
            GridAlerts.Rows(row).Visible = False
        End If
    End Sub

    Private Sub BtnUnhide_Click(sender As Object, e As EventArgs) Handles BtnUnhide.Click
        Dim r As Integer
        ' Every row is made visible again, whichever ones were hidden through column 2.
        For r = 0 To GridAlerts.Rows.Count - 1
            GridAlerts.Rows(r).Visible = True
        Next
    End Sub

    Private Sub PtfAnalyzer_Click(sender As Object, e As EventArgs) Handles PtfAnalyzer.Click
        Dim ptfa As New Portfolio_analyser
        ptfa.MdiParent = Me
        ptfa.Show()
    End Sub

    Private Sub GridAlerts_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridAlerts.CellContentClick
        ' Arrows are recalculated from the current cell after a click on cell content.
        ShowGridArrows()
    End Sub
    ''' <summary>
    ''' Both arrows are hidden first and shown again only when the grid has more than two rows,
    ''' since two 18-pixel rows fill it. Up shows from row index 2 on; down shows unless the current
    ''' row is the last. With 5 rows and current index 1, up stays hidden (1 is not above 1) and
    ''' down shows (5 - 1 = 4); at index 4 up shows and down is hidden (5 - 4 = 1).
    ''' </summary>
    Public Sub ShowGridArrows()
        Dim alrtindx As Integer = GridAlerts.CurrentCell.RowIndex
        Dim rws As Integer = GridAlerts.Rows.Count
        imgUp.Visible = False
        imgDown.Visible = False
        If rws > 2 Then
            If alrtindx > 1 Then imgUp.Visible = True
            If rws - alrtindx > 1 Then imgDown.Visible = True
        End If
    End Sub
    Private Sub NewAssetAllocationToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles NewAssetAllocationToolStripMenuItem1.Click
        ' Same action as BtnMain_Click: each use opens a further Optimization window.
        Dim opt As New Optimization
        opt.MdiParent = Me
        opt.Show()
    End Sub

    Private Sub OpenAssetAllocationToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles OpenAssetAllocationToolStripMenuItem1.Click

    End Sub

    Private Sub BtnPtfBuilder_Click(sender As Object, e As EventArgs) Handles BtnPtfBuilder.Click
        ' A new PortfolioBuilder is opened on each click; the menu item below does the same.
        Dim ptf As New PortfolioBuilder
        ptf.MdiParent = Me
        ptf.Show()
    End Sub

    Private Sub PortfolioBuilderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortfolioBuilderToolStripMenuItem.Click
        Dim ptf As New PortfolioBuilder
        ptf.MdiParent = Me
        ptf.Show()
    End Sub

    Private Sub GetUserInfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GetUserInfoToolStripMenuItem.Click
        GetHostName()
    End Sub

    Private Sub FundUniverseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FundUniverseToolStripMenuItem.Click

    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click
        ' GlobalSettings is shown as a separate window rather than as an MDI child, because no
        ' MdiParent is set.
        GlobalSettings.Show()
    End Sub

    Private Sub BrowseExpectedReturnsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowseExpectedReturnsToolStripMenuItem.Click
        ' Each use opens a new ForecastBrowser child window.
        Dim fb As New ForecastBrowser
        fb.MdiParent = Me
        fb.Show()
    End Sub

    Private Sub PtfCalculator_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub RtesAndVolsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RtesAndVolsToolStripMenuItem.Click
        ' Unlike BtnForecasts_Click, this creates a new ForecastsManager instance, so it can open
        ' alongside the default one, without the loading notice.
        Dim fm As New ForecastsManager
        fm.MdiParent = Me
        fm.Show()
        ' Tab 0 holds the historical sets, tab 1 returns and volatilities, tab 2 correlations.
        fm.TabControl1.SelectedIndex = 1
    End Sub

    Private Sub CorrelationsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CorrelationsToolStripMenuItem1.Click
        Dim fm As New ForecastsManager
        fm.MdiParent = Me
        fm.Show()
        ' Same as the returns and volatilities item, but lands on tab 2, the correlations tab.
        fm.TabControl1.SelectedIndex = 2
    End Sub

    Private Sub AddNewClientToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddNewClientToolStripMenuItem.Click

    End Sub

    Private Sub VieweditClientsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VieweditClientsToolStripMenuItem.Click

    End Sub

    Private Sub MarketDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MarketDatabaseToolStripMenuItem.Click

    End Sub

    Private Sub SetupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetupToolStripMenuItem.Click

    End Sub

    Private Sub btnOpenAA_Click(sender As Object, e As EventArgs) Handles btnOpenAA.Click

    End Sub

    Private Sub PortfolioAnalyserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortfolioAnalyserToolStripMenuItem.Click
        ' Same as the PtfAnalyzer button: a further analyser window on each use.
        Dim ptfa As New Portfolio_analyser
        ptfa.MdiParent = Me
        ptfa.Show()
    End Sub

    Private Sub PictBigger_Click(sender As Object, e As EventArgs) Handles PictBigger.Click
        Dim fs As Integer
        Dim i As Integer
        ' Font.Size is fractional and is stored here as a whole number, e.g. 8.25 becomes 8, so
        ' each cell gets a 10-point font. The base is always the grid's unchanged default style,
        ' so repeated clicks stay at default plus two rather than growing; rows added later keep
        ' the default font.
        Dim ln As Integer = GridAlerts.Rows.Count
        If ln > 0 Then
            fs = GridAlerts.DefaultCellStyle.Font.Size
            For i = 0 To ln - 1
                GridAlerts.Item(0, i).Style.Font = New Font("Microsoft Sans Serif", fs + 2)
                GridAlerts.Item(1, i).Style.Font = New Font("Microsoft Sans Serif", fs + 2)
                GridAlerts.Item(2, i).Style.Font = New Font("Microsoft Sans Serif", fs + 2)
            Next
        End If
    End Sub

    Private Sub PictSmaller_Click(sender As Object, e As EventArgs) Handles PictSmaller.Click
        Dim fs As Integer
        Dim i As Integer
        ' Sets every existing row back to the default size, rounded to a whole number in the same
        ' way as PictBigger_Click, so it undoes that enlargement.
        Dim ln As Integer = GridAlerts.Rows.Count
        If ln > 0 Then
            fs = GridAlerts.DefaultCellStyle.Font.Size
            For i = 0 To ln - 1
                GridAlerts.Item(0, i).Style.Font = New Font("Microsoft Sans Serif", fs)
                GridAlerts.Item(1, i).Style.Font = New Font("Microsoft Sans Serif", fs)
                GridAlerts.Item(2, i).Style.Font = New Font("Microsoft Sans Serif", fs)
            Next
        End If
    End Sub

    Private Sub PreferredInstrumentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreferredInstrumentsToolStripMenuItem.Click
        ' Each use opens a new ManagePreferred window; the button below does the same.
        Dim mng As New ManagePreferred
        mng.MdiParent = Me
        mng.Show()
    End Sub

    Private Sub btnPrefs_Click(sender As Object, e As EventArgs) Handles btnPrefs.Click
        Dim mng As New ManagePreferred
        mng.MdiParent = Me
        mng.Show()
    End Sub

    Private Sub btnFundUniverse_Click(sender As Object, e As EventArgs) Handles btnFundUniverse.Click

    End Sub

    Private Sub PortfolioManagerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortfolioManagerToolStripMenuItem.Click

    End Sub

    Private Sub BulkSuitabilityTestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BulkSuitabilityTestToolStripMenuItem.Click

    End Sub

    Private Sub BulkRiskAnalysisToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles BulkRiskAnalysisToolStripMenuItem1.Click

    End Sub

    Private Sub BtnPtfManager_Click(sender As Object, e As EventArgs) Handles BtnPtfManager.Click

    End Sub

    Private Sub RiskProfilingToolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RiskProfilingToolToolStripMenuItem.Click

    End Sub

    Private Sub ClientCockpitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClientCockpitToolStripMenuItem.Click

    End Sub

    Private Sub BtnCalculator_Click(sender As Object, e As EventArgs) Handles BtnCalculator.Click
        ' The window shown is the PortfolioCalculator default instance, so repeated clicks reuse
        ' one window.
        Dim calc As New PortfolioCalculator
        PortfolioCalculator.MdiParent = Me
        PortfolioCalculator.Show()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Shows the Genetic_Optimizator default instance, which is reused across clicks.
        Dim gAlg As New Genetic_Optimizator
        Genetic_Optimizator.MdiParent = Me
        Genetic_Optimizator.Show()
    End Sub

    Private Sub VideoguidesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VideoguidesToolStripMenuItem.Click
        ' Process.Start with a web address goes through the shell, which opens the page in the
        ' default browser.
        System.Diagnostics.Process.Start("http://www.vendor.example/videoguides.aspx")
    End Sub

    Private Sub MorningstarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MorningstarToolStripMenuItem.Click
        ' The default instance is shown as an MDI child, so a second click reuses the same window;
        ' the three handlers below follow the same pattern.
        Dim ms As New Morningstar
        Morningstar.MdiParent = Me
        Morningstar.Show()
    End Sub

    Private Sub AssetAllocationBuildingToolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssetAllocationBuildingToolToolStripMenuItem.Click
        Dim AABuild As New PortfolioCalculator
        PortfolioCalculator.MdiParent = Me
        PortfolioCalculator.Show()
    End Sub

    Private Sub SicavOnlineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SicavOnlineToolStripMenuItem.Click
        Dim sic As New SicavOnline
        SicavOnline.MdiParent = Me
        SicavOnline.Show()
    End Sub

    Private Sub PortafoglioInSICAVToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortafoglioInSICAVToolStripMenuItem.Click
        Dim sic As New SicavPortfolio
        SicavPortfolio.MdiParent = Me
        SicavPortfolio.Show()
    End Sub

    Private Sub TassiDiCambioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TassiDiCambioToolStripMenuItem.Click
        Dim fx As New TassiFX
        TassiFX.MdiParent = Me
        TassiFX.Show()
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker thread started at the end of frmMain_Load. The refresh is
    ''' skipped when no saved list is returned or when its first entry is already dated today, so
    ''' the question is asked at most until one refresh succeeds on a given day. Cancel leaves the
    ''' saved rates as they are, and the check runs again at the next launch.
    ''' </summary>
    Private Sub BG_FxRates_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles BG_FxRates.DoWork
        Dim update As Boolean = True
        Dim rates() As FxRates = GetSavedFxList(True)
        If IsNothing(rates) OrElse rates(0).FxDate = Today Then update = False
        ' RatesOut(31) gives 32 slots, indices 0 to 31, one per pair, each with EUR as the base
        ' currency and the other currencies in alphabetical order of code; every entry is dated
        ' today, which is what the rates(0).FxDate test at the next start compares.
        Dim RatesOut(31) As FxRates

        If update Then
            Dim msg As MsgBoxResult = MsgBox("Aggiornare i tassi di cambio ai " &
            "valori di oggi?", MsgBoxStyle.OkCancel, "Tassi di cambio " &
            "obsoleti")
            If msg = MsgBoxResult.Cancel Then Exit Sub
            RatesOut(0).Fx1 = "EUR"
            RatesOut(0).Fx2 = "ARS"
            RatesOut(0).FxDate = Today
            ' Each rate is fetched with its own call, one after another, so the total time grows
            ' with the number of pairs.
            RatesOut(0).FxRate = FxRateInvestingDotCom("EUR", "ARS")
            RatesOut(1).Fx1 = "EUR"
            RatesOut(1).Fx2 = "AUD"
            RatesOut(1).FxDate = Today
            RatesOut(1).FxRate = FxRateInvestingDotCom("EUR", "AUD")
            RatesOut(2).Fx1 = "EUR"
            RatesOut(2).Fx2 = "BRL"
            RatesOut(2).FxDate = Today
            RatesOut(2).FxRate = FxRateInvestingDotCom("EUR", "BRL")
            RatesOut(3).Fx1 = "EUR"
            RatesOut(3).Fx2 = "CAD"
            RatesOut(3).FxDate = Today
            RatesOut(3).FxRate = FxRateInvestingDotCom("EUR", "CAD")
            RatesOut(4).Fx1 = "EUR"
            RatesOut(4).Fx2 = "CHF"
            RatesOut(4).FxDate = Today
            RatesOut(4).FxRate = FxRateInvestingDotCom("EUR", "CHF")
            RatesOut(5).Fx1 = "EUR"
            RatesOut(5).Fx2 = "CNY"
            RatesOut(5).FxDate = Today
            RatesOut(5).FxRate = FxRateInvestingDotCom("EUR", "CNY")
            RatesOut(6).Fx1 = "EUR"
            RatesOut(6).Fx2 = "CZK"
            RatesOut(6).FxDate = Today
            RatesOut(6).FxRate = FxRateInvestingDotCom("EUR", "CZK")
            RatesOut(7).Fx1 = "EUR"
            RatesOut(7).Fx2 = "DKK"
            RatesOut(7).FxDate = Today
            RatesOut(7).FxRate = FxRateInvestingDotCom("EUR", "DKK")
            RatesOut(8).Fx1 = "EUR"
            RatesOut(8).Fx2 = "GBP"
            RatesOut(8).FxDate = Today
            RatesOut(8).FxRate = FxRateInvestingDotCom("EUR", "GBP")

            RatesOut(9).Fx1 = "EUR"
            RatesOut(9).Fx2 = "HKD"
            RatesOut(9).FxDate = Today
            RatesOut(9).FxRate = FxRateInvestingDotCom("EUR", "HKD")

            RatesOut(10).Fx1 = "EUR"
            RatesOut(10).Fx2 = "HRK"
            RatesOut(10).FxDate = Today
            RatesOut(10).FxRate = FxRateInvestingDotCom("EUR", "HRK")
            RatesOut(11).Fx1 = "EUR"
            RatesOut(11).Fx2 = "HUF"
            RatesOut(11).FxDate = Today
            RatesOut(11).FxRate = FxRateInvestingDotCom("EUR", "HUF")
            RatesOut(12).Fx1 = "EUR"
            RatesOut(12).Fx2 = "IDR"
            RatesOut(12).FxDate = Today
            RatesOut(12).FxRate = FxRateInvestingDotCom("EUR", "IDR")
            RatesOut(13).Fx1 = "EUR"
            RatesOut(13).Fx2 = "ILS"
            RatesOut(13).FxDate = Today
            RatesOut(13).FxRate = FxRateInvestingDotCom("EUR", "ILS")
            RatesOut(14).Fx1 = "EUR"
            RatesOut(14).Fx2 = "INR"
            RatesOut(14).FxDate = Today
            RatesOut(14).FxRate = FxRateInvestingDotCom("EUR", "INR")
            RatesOut(15).Fx1 = "EUR"
            RatesOut(15).Fx2 = "JPY"
            RatesOut(15).FxDate = Today
            RatesOut(15).FxRate = FxRateInvestingDotCom("EUR", "JPY")
            RatesOut(16).Fx1 = "EUR"
            RatesOut(16).Fx2 = "KRW"
            RatesOut(16).FxDate = Today
            RatesOut(16).FxRate = FxRateInvestingDotCom("EUR", "KRW")
            RatesOut(17).Fx1 = "EUR"
            RatesOut(17).Fx2 = "MXN"
            RatesOut(17).FxDate = Today
            RatesOut(17).FxRate = FxRateInvestingDotCom("EUR", "MXN")
            RatesOut(18).Fx1 = "EUR"
            RatesOut(18).Fx2 = "MYR"
            RatesOut(18).FxDate = Today
            RatesOut(18).FxRate = FxRateInvestingDotCom("EUR", "MYR")
            RatesOut(19).Fx1 = "EUR"
            RatesOut(19).Fx2 = "NOK"
            RatesOut(19).FxDate = Today
            RatesOut(19).FxRate = FxRateInvestingDotCom("EUR", "NOK")
            RatesOut(20).Fx1 = "EUR"
            RatesOut(20).Fx2 = "NZD"
            RatesOut(20).FxDate = Today
            RatesOut(20).FxRate = FxRateInvestingDotCom("EUR", "NZD")
            RatesOut(21).Fx1 = "EUR"
            RatesOut(21).Fx2 = "PHP"
            RatesOut(21).FxDate = Today
            RatesOut(21).FxRate = FxRateInvestingDotCom("EUR", "PHP")
            RatesOut(22).Fx1 = "EUR"

            RatesOut(22).Fx2 = "PLN"
            RatesOut(22).FxDate = Today
            RatesOut(22).FxRate = FxRateInvestingDotCom("EUR", "PLN")
            RatesOut(23).Fx1 = "EUR"
            RatesOut(23).Fx2 = "RON"
            RatesOut(23).FxDate = Today
            RatesOut(23).FxRate = FxRateInvestingDotCom("EUR", "RON")
            RatesOut(24).Fx1 = "EUR"
            RatesOut(24).Fx2 = "RUB"
            RatesOut(24).FxDate = Today
            RatesOut(24).FxRate = FxRateInvestingDotCom("EUR", "RUB")

            RatesOut(25).Fx1 = "EUR"
            RatesOut(25).Fx2 = "SEK"
            RatesOut(25).FxDate = Today
            RatesOut(25).FxRate = FxRateInvestingDotCom("EUR", "SEK")
            RatesOut(26).Fx1 = "EUR"
            RatesOut(26).Fx2 = "SGD"
            RatesOut(26).FxDate = Today
            RatesOut(26).FxRate = FxRateInvestingDotCom("EUR", "SGD")
            RatesOut(27).Fx1 = "EUR"
            RatesOut(27).Fx2 = "THB"
            RatesOut(27).FxDate = Today
            RatesOut(27).FxRate = FxRateInvestingDotCom("EUR", "THB")
            RatesOut(28).Fx1 = "EUR"
            RatesOut(28).Fx2 = "TRY"
            RatesOut(28).FxDate = Today
            RatesOut(28).FxRate = FxRateInvestingDotCom("EUR", "TRY")
            RatesOut(29).Fx1 = "EUR"
            RatesOut(29).Fx2 = "TWD"
            RatesOut(29).FxDate = Today
            RatesOut(29).FxRate = FxRateInvestingDotCom("EUR", "TWD")
            RatesOut(30).Fx1 = "EUR"
            RatesOut(30).Fx2 = "USD"
            RatesOut(30).FxDate = Today
            RatesOut(30).FxRate = FxRateInvestingDotCom("EUR", "USD")
            RatesOut(31).Fx1 = "EUR"
            RatesOut(31).Fx2 = "ZAR"
            RatesOut(31).FxDate = Today
            RatesOut(31).FxRate = FxRateInvestingDotCom("EUR", "ZAR")
            ' All 32 pairs are saved together in one call only after every fetch has returned; the
            ' confirmation box then tells the user the download is complete.
            SaveFxRates(RatesOut)
            Dim finish As MsgBoxResult = MsgBox("Tassi di cambio aggiornati", MsgBoxStyle.OkOnly, "Download completato")
        End If

    End Sub

End Class
