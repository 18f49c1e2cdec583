<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesta da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'NON modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FILEToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoginToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssetAllocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewAssetAllocationToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenAssetAllocationToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssetAllocationBuildingToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BacktestingToolToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonteCarloSimulationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PORTFOLIOTOOLSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortfolioAnalyserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortfolioBuilderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortfolioManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FundUniverseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferredInstrumentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortafoglioInSICAVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MorningstarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SicavOnlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TassiDiCambioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetUserInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FORECASTSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowseExpectedReturnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RtesAndVolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CorrelationsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarketDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CRMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VieweditClientsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientCockpitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiskProfilingToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BulkSuitabilityTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BulkRiskAnalysisToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SUITABILITYToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuitabilityRulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetMarketRiskProfilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BulkMarketRiskProfilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BulkModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetClientRiskProfilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.P1VeryLowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.P2LowToMediumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.P3MediumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.P4MediumToHighToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.P5HighToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.P6HighToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.P7VeryHighToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoguidesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewAssetAllocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainAllocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubAllcationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenAssetAllocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoginToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickStartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavedOptimizationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarketForecastsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpectedReturnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpectedVolatilitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListOfAvailableMarketsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpectedReturnsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpectedCorrelationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpectedCorrelationsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerDBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BtnCalculator = New System.Windows.Forms.Button()
        Me.BtnPtfManager = New System.Windows.Forms.Button()
        Me.btnPrefs = New System.Windows.Forms.Button()
        Me.PictSmaller = New System.Windows.Forms.PictureBox()
        Me.PictBigger = New System.Windows.Forms.PictureBox()
        Me.btnOpenAA = New System.Windows.Forms.Button()
        Me.btnFundUniverse = New System.Windows.Forms.Button()
        Me.BtnPtfBuilder = New System.Windows.Forms.Button()
        Me.imgUp = New System.Windows.Forms.PictureBox()
        Me.imgDown = New System.Windows.Forms.PictureBox()
        Me.PtfAnalyzer = New System.Windows.Forms.Button()
        Me.BtnUnhide = New System.Windows.Forms.Button()
        Me.GridAlerts = New System.Windows.Forms.DataGridView()
        Me.AlertImg = New System.Windows.Forms.DataGridViewImageColumn()
        Me.AlertMsg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AlrtHide = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tools_Status = New System.Windows.Forms.Label()
        Me.BtnLogin = New System.Windows.Forms.Button()
        Me.BtnForecasts = New System.Windows.Forms.Button()
        Me.BtnMarketDb = New System.Windows.Forms.Button()
        Me.BtnSuitability = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BtnEigentest = New System.Windows.Forms.Button()
        Me.BtnMain = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileEfrv = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileRfct = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.BG_FxRates = New System.ComponentModel.BackgroundWorker()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictSmaller, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictBigger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FILEToolStripMenuItem1, Me.AssetAllocationToolStripMenuItem, Me.PORTFOLIOTOOLSToolStripMenuItem, Me.FORECASTSToolStripMenuItem, Me.CRMToolStripMenuItem, Me.SUITABILITYToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(3, 1, 0, 1)
        Me.MenuStrip1.Size = New System.Drawing.Size(1130, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FILEToolStripMenuItem1
        '
        Me.FILEToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoginToolStripMenuItem1, Me.SettingsToolStripMenuItem, Me.SetupToolStripMenuItem, Me.GetUserInfoToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FILEToolStripMenuItem1.Name = "FILEToolStripMenuItem1"
        Me.FILEToolStripMenuItem1.Size = New System.Drawing.Size(40, 22)
        Me.FILEToolStripMenuItem1.Text = "FILE"
        '
        'LoginToolStripMenuItem1
        '
        Me.LoginToolStripMenuItem1.Image = Global.GALTELIN._0.My.Resources.Resources.k_gpg_32x32
        Me.LoginToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LoginToolStripMenuItem1.Name = "LoginToolStripMenuItem1"
        Me.LoginToolStripMenuItem1.Size = New System.Drawing.Size(196, 38)
        Me.LoginToolStripMenuItem1.Text = "Login"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.settings_16
        Me.SettingsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(196, 38)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        Me.SetupToolStripMenuItem.Size = New System.Drawing.Size(196, 38)
        Me.SetupToolStripMenuItem.Text = "Setup"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(196, 38)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'AssetAllocationToolStripMenuItem
        '
        Me.AssetAllocationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewAssetAllocationToolStripMenuItem1, Me.OpenAssetAllocationToolStripMenuItem1, Me.AssetAllocationBuildingToolToolStripMenuItem, Me.BacktestingToolToolStripMenuItem1, Me.MonteCarloSimulationToolStripMenuItem})
        Me.AssetAllocationToolStripMenuItem.Name = "AssetAllocationToolStripMenuItem"
        Me.AssetAllocationToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.AssetAllocationToolStripMenuItem.Text = "Asset Allocation"
        '
        'NewAssetAllocationToolStripMenuItem1
        '
        Me.NewAssetAllocationToolStripMenuItem1.Image = Global.GALTELIN._0.My.Resources.Resources.Optimization_16
        Me.NewAssetAllocationToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NewAssetAllocationToolStripMenuItem1.Name = "NewAssetAllocationToolStripMenuItem1"
        Me.NewAssetAllocationToolStripMenuItem1.Size = New System.Drawing.Size(234, 22)
        Me.NewAssetAllocationToolStripMenuItem1.Text = "Nuova asset allocation"
        '
        'OpenAssetAllocationToolStripMenuItem1
        '
        Me.OpenAssetAllocationToolStripMenuItem1.Image = Global.GALTELIN._0.My.Resources.Resources.folder_16
        Me.OpenAssetAllocationToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenAssetAllocationToolStripMenuItem1.Name = "OpenAssetAllocationToolStripMenuItem1"
        Me.OpenAssetAllocationToolStripMenuItem1.Size = New System.Drawing.Size(234, 22)
        Me.OpenAssetAllocationToolStripMenuItem1.Text = "Asset allocation esistente"
        '
        'AssetAllocationBuildingToolToolStripMenuItem
        '
        Me.AssetAllocationBuildingToolToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.AA_building_tool_16
        Me.AssetAllocationBuildingToolToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AssetAllocationBuildingToolToolStripMenuItem.Name = "AssetAllocationBuildingToolToolStripMenuItem"
        Me.AssetAllocationBuildingToolToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.AssetAllocationBuildingToolToolStripMenuItem.Text = "Asset allocation personalizzata"
        '
        'BacktestingToolToolStripMenuItem1
        '
        Me.BacktestingToolToolStripMenuItem1.Enabled = False
        Me.BacktestingToolToolStripMenuItem1.Image = Global.GALTELIN._0.My.Resources.Resources.Backtest_161
        Me.BacktestingToolToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BacktestingToolToolStripMenuItem1.Name = "BacktestingToolToolStripMenuItem1"
        Me.BacktestingToolToolStripMenuItem1.Size = New System.Drawing.Size(234, 22)
        Me.BacktestingToolToolStripMenuItem1.Text = "Backtesting tool"
        Me.BacktestingToolToolStripMenuItem1.Visible = False
        '
        'MonteCarloSimulationToolStripMenuItem
        '
        Me.MonteCarloSimulationToolStripMenuItem.Enabled = False
        Me.MonteCarloSimulationToolStripMenuItem.Name = "MonteCarloSimulationToolStripMenuItem"
        Me.MonteCarloSimulationToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.MonteCarloSimulationToolStripMenuItem.Text = "Monte Carlo simulation"
        Me.MonteCarloSimulationToolStripMenuItem.Visible = False
        '
        'PORTFOLIOTOOLSToolStripMenuItem
        '
        Me.PORTFOLIOTOOLSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PortfolioAnalyserToolStripMenuItem, Me.PortfolioBuilderToolStripMenuItem, Me.PortfolioManagerToolStripMenuItem, Me.FundUniverseToolStripMenuItem, Me.PreferredInstrumentsToolStripMenuItem, Me.PortafoglioInSICAVToolStripMenuItem, Me.MorningstarToolStripMenuItem, Me.SicavOnlineToolStripMenuItem})
        Me.PORTFOLIOTOOLSToolStripMenuItem.Name = "PORTFOLIOTOOLSToolStripMenuItem"
        Me.PORTFOLIOTOOLSToolStripMenuItem.Size = New System.Drawing.Size(71, 22)
        Me.PORTFOLIOTOOLSToolStripMenuItem.Text = "Portafogli"
        '
        'PortfolioAnalyserToolStripMenuItem
        '
        Me.PortfolioAnalyserToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.Portfolio_analyzer_16
        Me.PortfolioAnalyserToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PortfolioAnalyserToolStripMenuItem.Name = "PortfolioAnalyserToolStripMenuItem"
        Me.PortfolioAnalyserToolStripMenuItem.Size = New System.Drawing.Size(221, 30)
        Me.PortfolioAnalyserToolStripMenuItem.Text = "Analizzatore di portafoglio"
        '
        'PortfolioBuilderToolStripMenuItem
        '
        Me.PortfolioBuilderToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.Portfolio_Builder_161
        Me.PortfolioBuilderToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PortfolioBuilderToolStripMenuItem.Name = "PortfolioBuilderToolStripMenuItem"
        Me.PortfolioBuilderToolStripMenuItem.Size = New System.Drawing.Size(221, 30)
        Me.PortfolioBuilderToolStripMenuItem.Text = "Costruzione di portafoglio"
        '
        'PortfolioManagerToolStripMenuItem
        '
        Me.PortfolioManagerToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.portfolio_manager_24
        Me.PortfolioManagerToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PortfolioManagerToolStripMenuItem.Name = "PortfolioManagerToolStripMenuItem"
        Me.PortfolioManagerToolStripMenuItem.Size = New System.Drawing.Size(221, 30)
        Me.PortfolioManagerToolStripMenuItem.Text = "Gestione dei portafogli"
        '
        'FundUniverseToolStripMenuItem
        '
        Me.FundUniverseToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.Universe_24
        Me.FundUniverseToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FundUniverseToolStripMenuItem.Name = "FundUniverseToolStripMenuItem"
        Me.FundUniverseToolStripMenuItem.Size = New System.Drawing.Size(221, 30)
        Me.FundUniverseToolStripMenuItem.Text = "Universo di fondi"
        '
        'PreferredInstrumentsToolStripMenuItem
        '
        Me.PreferredInstrumentsToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.PrefInstr_16
        Me.PreferredInstrumentsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PreferredInstrumentsToolStripMenuItem.Name = "PreferredInstrumentsToolStripMenuItem"
        Me.PreferredInstrumentsToolStripMenuItem.Size = New System.Drawing.Size(221, 30)
        Me.PreferredInstrumentsToolStripMenuItem.Text = "Strumenti preferiti"
        '
        'PortafoglioInSICAVToolStripMenuItem
        '
        Me.PortafoglioInSICAVToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.fund_analyser_24
        Me.PortafoglioInSICAVToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PortafoglioInSICAVToolStripMenuItem.Name = "PortafoglioInSICAVToolStripMenuItem"
        Me.PortafoglioInSICAVToolStripMenuItem.Size = New System.Drawing.Size(221, 30)
        Me.PortafoglioInSICAVToolStripMenuItem.Text = "Portafoglio in SICAV"
        Me.MorningstarToolStripMenuItem.Name = "MorningstarToolStripMenuItem"
        Me.MorningstarToolStripMenuItem.Text = "Analisi fondo (Morningstar)"
        Me.SicavOnlineToolStripMenuItem.Name = "SicavOnlineToolStripMenuItem"
        Me.SicavOnlineToolStripMenuItem.Text = "Analisi SICAV online"
        Me.TassiDiCambioToolStripMenuItem.Name = "TassiDiCambioToolStripMenuItem"
        Me.TassiDiCambioToolStripMenuItem.Text = "Tassi di cambio"
        Me.GetUserInfoToolStripMenuItem.Name = "GetUserInfoToolStripMenuItem"
        Me.GetUserInfoToolStripMenuItem.Text = "Info utente"
        '
        'FORECASTSToolStripMenuItem
        '
        Me.FORECASTSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowseExpectedReturnsToolStripMenuItem, Me.CheckUpdatesToolStripMenuItem, Me.MarketDatabaseToolStripMenuItem, Me.TassiDiCambioToolStripMenuItem})
        Me.FORECASTSToolStripMenuItem.Name = "FORECASTSToolStripMenuItem"
        Me.FORECASTSToolStripMenuItem.Size = New System.Drawing.Size(70, 22)
        Me.FORECASTSToolStripMenuItem.Text = "Previsioni"
        '
        'BrowseExpectedReturnsToolStripMenuItem
        '
        Me.BrowseExpectedReturnsToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.search16
        Me.BrowseExpectedReturnsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BrowseExpectedReturnsToolStripMenuItem.Name = "BrowseExpectedReturnsToolStripMenuItem"
        Me.BrowseExpectedReturnsToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.BrowseExpectedReturnsToolStripMenuItem.Text = "Consulta previsioni"
        '
        'CheckUpdatesToolStripMenuItem
        '
        Me.CheckUpdatesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RtesAndVolsToolStripMenuItem, Me.CorrelationsToolStripMenuItem1})
        Me.CheckUpdatesToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.SyncForecast16
        Me.CheckUpdatesToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CheckUpdatesToolStripMenuItem.Name = "CheckUpdatesToolStripMenuItem"
        Me.CheckUpdatesToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.CheckUpdatesToolStripMenuItem.Text = "Controlla aggiornamenti"
        '
        'RtesAndVolsToolStripMenuItem
        '
        Me.RtesAndVolsToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.retruns16
        Me.RtesAndVolsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RtesAndVolsToolStripMenuItem.Name = "RtesAndVolsToolStripMenuItem"
        Me.RtesAndVolsToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.RtesAndVolsToolStripMenuItem.Text = "Rets and Vols"
        '
        'CorrelationsToolStripMenuItem1
        '
        Me.CorrelationsToolStripMenuItem1.Image = Global.GALTELIN._0.My.Resources.Resources.Correlations_16
        Me.CorrelationsToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CorrelationsToolStripMenuItem1.Name = "CorrelationsToolStripMenuItem1"
        Me.CorrelationsToolStripMenuItem1.Size = New System.Drawing.Size(143, 22)
        Me.CorrelationsToolStripMenuItem1.Text = "Correlations"
        '
        'MarketDatabaseToolStripMenuItem
        '
        Me.MarketDatabaseToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources._3D_Library_icon__1_
        Me.MarketDatabaseToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MarketDatabaseToolStripMenuItem.Name = "MarketDatabaseToolStripMenuItem"
        Me.MarketDatabaseToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.MarketDatabaseToolStripMenuItem.Text = "Mercati disponibili"
        '
        'CRMToolStripMenuItem
        '
        Me.CRMToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNewClientToolStripMenuItem, Me.VieweditClientsToolStripMenuItem, Me.ClientCockpitToolStripMenuItem, Me.RiskProfilingToolToolStripMenuItem, Me.BulkSuitabilityTestToolStripMenuItem, Me.BulkRiskAnalysisToolStripMenuItem1})
        Me.CRMToolStripMenuItem.Name = "CRMToolStripMenuItem"
        Me.CRMToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.CRMToolStripMenuItem.Text = "Gestione clienti"
        '
        'AddNewClientToolStripMenuItem
        '
        Me.AddNewClientToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.user_add
        Me.AddNewClientToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AddNewClientToolStripMenuItem.Name = "AddNewClientToolStripMenuItem"
        Me.AddNewClientToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.AddNewClientToolStripMenuItem.Text = "Nuovo cliente"
        '
        'VieweditClientsToolStripMenuItem
        '
        Me.VieweditClientsToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.users__2_
        Me.VieweditClientsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.VieweditClientsToolStripMenuItem.Name = "VieweditClientsToolStripMenuItem"
        Me.VieweditClientsToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.VieweditClientsToolStripMenuItem.Text = "Ricerca clienti"
        '
        'ClientCockpitToolStripMenuItem
        '
        Me.ClientCockpitToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.cockpit_16
        Me.ClientCockpitToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ClientCockpitToolStripMenuItem.Name = "ClientCockpitToolStripMenuItem"
        Me.ClientCockpitToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ClientCockpitToolStripMenuItem.Text = "Cruscotto clienti"
        '
        'RiskProfilingToolToolStripMenuItem
        '
        Me.RiskProfilingToolToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.sign_up16
        Me.RiskProfilingToolToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RiskProfilingToolToolStripMenuItem.Name = "RiskProfilingToolToolStripMenuItem"
        Me.RiskProfilingToolToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.RiskProfilingToolToolStripMenuItem.Text = "Profilazione clienti"
        '
        'BulkSuitabilityTestToolStripMenuItem
        '
        Me.BulkSuitabilityTestToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.bulk_test_16
        Me.BulkSuitabilityTestToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BulkSuitabilityTestToolStripMenuItem.Name = "BulkSuitabilityTestToolStripMenuItem"
        Me.BulkSuitabilityTestToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.BulkSuitabilityTestToolStripMenuItem.Text = "Test di adeguatezza massivo"
        '
        'BulkRiskAnalysisToolStripMenuItem1
        '
        Me.BulkRiskAnalysisToolStripMenuItem1.Image = Global.GALTELIN._0.My.Resources.Resources.bulk_risk_16
        Me.BulkRiskAnalysisToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BulkRiskAnalysisToolStripMenuItem1.Name = "BulkRiskAnalysisToolStripMenuItem1"
        Me.BulkRiskAnalysisToolStripMenuItem1.Size = New System.Drawing.Size(221, 22)
        Me.BulkRiskAnalysisToolStripMenuItem1.Text = "Analisi dei rischi massiva"
        '
        'SUITABILITYToolStripMenuItem
        '
        Me.SUITABILITYToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SuitabilityRulesToolStripMenuItem, Me.SetMarketRiskProfilesToolStripMenuItem, Me.SetClientRiskProfilesToolStripMenuItem})
        Me.SUITABILITYToolStripMenuItem.Name = "SUITABILITYToolStripMenuItem"
        Me.SUITABILITYToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.SUITABILITYToolStripMenuItem.Text = "Adeguatezza"
        '
        'SuitabilityRulesToolStripMenuItem
        '
        Me.SuitabilityRulesToolStripMenuItem.Image = Global.GALTELIN._0.My.Resources.Resources.Suitability_16
        Me.SuitabilityRulesToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SuitabilityRulesToolStripMenuItem.Name = "SuitabilityRulesToolStripMenuItem"
        Me.SuitabilityRulesToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.SuitabilityRulesToolStripMenuItem.Text = "Regole di adeguatezza"
        '
        'SetMarketRiskProfilesToolStripMenuItem
        '
        Me.SetMarketRiskProfilesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BulkMarketRiskProfilesToolStripMenuItem, Me.BulkModeToolStripMenuItem})
        Me.SetMarketRiskProfilesToolStripMenuItem.Name = "SetMarketRiskProfilesToolStripMenuItem"
        Me.SetMarketRiskProfilesToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.SetMarketRiskProfilesToolStripMenuItem.Text = "Impostazione rischio di mercato"
        '
        'BulkMarketRiskProfilesToolStripMenuItem
        '
        Me.BulkMarketRiskProfilesToolStripMenuItem.Name = "BulkMarketRiskProfilesToolStripMenuItem"
        Me.BulkMarketRiskProfilesToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.BulkMarketRiskProfilesToolStripMenuItem.Text = "Per singolo mercato"
        '
        'BulkModeToolStripMenuItem
        '
        Me.BulkModeToolStripMenuItem.Name = "BulkModeToolStripMenuItem"
        Me.BulkModeToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.BulkModeToolStripMenuItem.Text = "Per criteri omogenei"
        '
        'SetClientRiskProfilesToolStripMenuItem
        '
        Me.SetClientRiskProfilesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.P1VeryLowToolStripMenuItem, Me.P2LowToMediumToolStripMenuItem, Me.P3MediumToolStripMenuItem, Me.P4MediumToHighToolStripMenuItem, Me.P5HighToolStripMenuItem, Me.P6HighToolStripMenuItem, Me.P7VeryHighToolStripMenuItem})
        Me.SetClientRiskProfilesToolStripMenuItem.Name = "SetClientRiskProfilesToolStripMenuItem"
        Me.SetClientRiskProfilesToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.SetClientRiskProfilesToolStripMenuItem.Text = "Impostazione dei profili di rischio"
        '
        'P1VeryLowToolStripMenuItem
        '
        Me.P1VeryLowToolStripMenuItem.Name = "P1VeryLowToolStripMenuItem"
        Me.P1VeryLowToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.P1VeryLowToolStripMenuItem.Text = "P1 - Molto basso"
        '
        'P2LowToMediumToolStripMenuItem
        '
        Me.P2LowToMediumToolStripMenuItem.Name = "P2LowToMediumToolStripMenuItem"
        Me.P2LowToMediumToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.P2LowToMediumToolStripMenuItem.Text = "P2 - Basso"
        '
        'P3MediumToolStripMenuItem
        '
        Me.P3MediumToolStripMenuItem.Name = "P3MediumToolStripMenuItem"
        Me.P3MediumToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.P3MediumToolStripMenuItem.Text = "P3 -  Medio basso"
        '
        'P4MediumToHighToolStripMenuItem
        '
        Me.P4MediumToHighToolStripMenuItem.Name = "P4MediumToHighToolStripMenuItem"
        Me.P4MediumToHighToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.P4MediumToHighToolStripMenuItem.Text = "P4 - Medio"
        '
        'P5HighToolStripMenuItem
        '
        Me.P5HighToolStripMenuItem.Name = "P5HighToolStripMenuItem"
        Me.P5HighToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.P5HighToolStripMenuItem.Text = "P5 - Medio alto"
        '
        'P6HighToolStripMenuItem
        '
        Me.P6HighToolStripMenuItem.Name = "P6HighToolStripMenuItem"
        Me.P6HighToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.P6HighToolStripMenuItem.Text = "P6 - Alto"
        '
        'P7VeryHighToolStripMenuItem
        '
        Me.P7VeryHighToolStripMenuItem.Name = "P7VeryHighToolStripMenuItem"
        Me.P7VeryHighToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.P7VeryHighToolStripMenuItem.Text = "P7 - Molto alto"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VideoguidesToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(48, 22)
        Me.HelpToolStripMenuItem.Text = "Aiuto"
        '
        'VideoguidesToolStripMenuItem
        '
        Me.VideoguidesToolStripMenuItem.Name = "VideoguidesToolStripMenuItem"
        Me.VideoguidesToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.VideoguidesToolStripMenuItem.Text = "Videoguides"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewAssetAllocationToolStripMenuItem, Me.OpenAssetAllocationToolStripMenuItem, Me.LoginToolStripMenuItem, Me.QuitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewAssetAllocationToolStripMenuItem
        '
        Me.NewAssetAllocationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MainAllocationToolStripMenuItem, Me.SubAllcationToolStripMenuItem})
        Me.NewAssetAllocationToolStripMenuItem.Name = "NewAssetAllocationToolStripMenuItem"
        Me.NewAssetAllocationToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.NewAssetAllocationToolStripMenuItem.Text = "New asset allocation"
        '
        'MainAllocationToolStripMenuItem
        '
        Me.MainAllocationToolStripMenuItem.Name = "MainAllocationToolStripMenuItem"
        Me.MainAllocationToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.MainAllocationToolStripMenuItem.Text = "Main allocation"
        '
        'SubAllcationToolStripMenuItem
        '
        Me.SubAllcationToolStripMenuItem.Name = "SubAllcationToolStripMenuItem"
        Me.SubAllcationToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SubAllcationToolStripMenuItem.Text = "Sub allcation"
        '
        'OpenAssetAllocationToolStripMenuItem
        '
        Me.OpenAssetAllocationToolStripMenuItem.Name = "OpenAssetAllocationToolStripMenuItem"
        Me.OpenAssetAllocationToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.OpenAssetAllocationToolStripMenuItem.Text = "Open asset allocation"
        '
        'LoginToolStripMenuItem
        '
        Me.LoginToolStripMenuItem.Name = "LoginToolStripMenuItem"
        Me.LoginToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.LoginToolStripMenuItem.Text = "Login"
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.QuitToolStripMenuItem.Text = "Quit"
        '
        'QuickStartToolStripMenuItem
        '
        Me.QuickStartToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.SavedOptimizationsToolStripMenuItem})
        Me.QuickStartToolStripMenuItem.Name = "QuickStartToolStripMenuItem"
        Me.QuickStartToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.QuickStartToolStripMenuItem.Text = "Tools"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItem1.Text = "Time scaling tool"
        Me.ToolStripMenuItem1.ToolTipText = "Tool for scaling returns and volatilities"
        '
        'SavedOptimizationsToolStripMenuItem
        '
        Me.SavedOptimizationsToolStripMenuItem.Name = "SavedOptimizationsToolStripMenuItem"
        Me.SavedOptimizationsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SavedOptimizationsToolStripMenuItem.Text = "Saved Optimizations"
        '
        'MarketForecastsToolStripMenuItem
        '
        Me.MarketForecastsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExpectedReturnsToolStripMenuItem, Me.ExpectedVolatilitiesToolStripMenuItem, Me.ListOfAvailableMarketsToolStripMenuItem, Me.ExpectedReturnsToolStripMenuItem1, Me.ExpectedCorrelationsToolStripMenuItem, Me.ExpectedCorrelationsToolStripMenuItem1})
        Me.MarketForecastsToolStripMenuItem.Name = "MarketForecastsToolStripMenuItem"
        Me.MarketForecastsToolStripMenuItem.Size = New System.Drawing.Size(111, 20)
        Me.MarketForecastsToolStripMenuItem.Text = "Financial Markets"
        '
        'ExpectedReturnsToolStripMenuItem
        '
        Me.ExpectedReturnsToolStripMenuItem.Name = "ExpectedReturnsToolStripMenuItem"
        Me.ExpectedReturnsToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ExpectedReturnsToolStripMenuItem.Text = "Expected returns_old"
        '
        'ExpectedVolatilitiesToolStripMenuItem
        '
        Me.ExpectedVolatilitiesToolStripMenuItem.Name = "ExpectedVolatilitiesToolStripMenuItem"
        Me.ExpectedVolatilitiesToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ExpectedVolatilitiesToolStripMenuItem.Text = "Expected volatilities"
        '
        'ListOfAvailableMarketsToolStripMenuItem
        '
        Me.ListOfAvailableMarketsToolStripMenuItem.Name = "ListOfAvailableMarketsToolStripMenuItem"
        Me.ListOfAvailableMarketsToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ListOfAvailableMarketsToolStripMenuItem.Text = "Available markets"
        '
        'ExpectedReturnsToolStripMenuItem1
        '
        Me.ExpectedReturnsToolStripMenuItem1.Name = "ExpectedReturnsToolStripMenuItem1"
        Me.ExpectedReturnsToolStripMenuItem1.Size = New System.Drawing.Size(187, 22)
        Me.ExpectedReturnsToolStripMenuItem1.Text = "Expected returns"
        '
        'ExpectedCorrelationsToolStripMenuItem
        '
        Me.ExpectedCorrelationsToolStripMenuItem.Name = "ExpectedCorrelationsToolStripMenuItem"
        Me.ExpectedCorrelationsToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ExpectedCorrelationsToolStripMenuItem.Text = "Expected volatilities"
        '
        'ExpectedCorrelationsToolStripMenuItem1
        '
        Me.ExpectedCorrelationsToolStripMenuItem1.Name = "ExpectedCorrelationsToolStripMenuItem1"
        Me.ExpectedCorrelationsToolStripMenuItem1.Size = New System.Drawing.Size(187, 22)
        Me.ExpectedCorrelationsToolStripMenuItem1.Text = "Expected correlations"
        '
        'CustomerDBToolStripMenuItem
        '
        Me.CustomerDBToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNewToolStripMenuItem, Me.DeleteToolStripMenuItem})
        Me.CustomerDBToolStripMenuItem.Name = "CustomerDBToolStripMenuItem"
        Me.CustomerDBToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.CustomerDBToolStripMenuItem.Text = "Database"
        '
        'AddNewToolStripMenuItem
        '
        Me.AddNewToolStripMenuItem.Name = "AddNewToolStripMenuItem"
        Me.AddNewToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.AddNewToolStripMenuItem.Text = "Customers"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.DeleteToolStripMenuItem.Text = "Markets"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.BtnCalculator)
        Me.Panel1.Controls.Add(Me.BtnPtfManager)
        Me.Panel1.Controls.Add(Me.btnPrefs)
        Me.Panel1.Controls.Add(Me.PictSmaller)
        Me.Panel1.Controls.Add(Me.PictBigger)
        Me.Panel1.Controls.Add(Me.btnOpenAA)
        Me.Panel1.Controls.Add(Me.btnFundUniverse)
        Me.Panel1.Controls.Add(Me.BtnPtfBuilder)
        Me.Panel1.Controls.Add(Me.imgUp)
        Me.Panel1.Controls.Add(Me.imgDown)
        Me.Panel1.Controls.Add(Me.PtfAnalyzer)
        Me.Panel1.Controls.Add(Me.BtnUnhide)
        Me.Panel1.Controls.Add(Me.GridAlerts)
        Me.Panel1.Controls.Add(Me.Tools_Status)
        Me.Panel1.Controls.Add(Me.BtnLogin)
        Me.Panel1.Controls.Add(Me.BtnForecasts)
        Me.Panel1.Controls.Add(Me.BtnMarketDb)
        Me.Panel1.Controls.Add(Me.BtnSuitability)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.BtnEigentest)
        Me.Panel1.Controls.Add(Me.BtnMain)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1130, 42)
        Me.Panel1.TabIndex = 4
        '
        'Button2
        '
        Me.Button2.AccessibleDescription = ""
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Image = Global.GALTELIN._0.My.Resources.Resources.Dna_32
        Me.Button2.Location = New System.Drawing.Point(952, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(33, 33)
        Me.Button2.TabIndex = 24
        Me.Button2.Tag = ""
        Me.ToolTip1.SetToolTip(Me.Button2, "Algoritmo genetico")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BtnCalculator
        '
        Me.BtnCalculator.AccessibleDescription = ""
        Me.BtnCalculator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnCalculator.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.BtnCalculator.FlatAppearance.BorderSize = 0
        Me.BtnCalculator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCalculator.Image = CType(resources.GetObject("BtnCalculator.Image"), System.Drawing.Image)
        Me.BtnCalculator.Location = New System.Drawing.Point(657, 4)
        Me.BtnCalculator.Name = "BtnCalculator"
        Me.BtnCalculator.Size = New System.Drawing.Size(33, 33)
        Me.BtnCalculator.TabIndex = 23
        Me.BtnCalculator.Tag = ""
        Me.ToolTip1.SetToolTip(Me.BtnCalculator, "Strumento per costruire un'asset allocation libera")
        Me.BtnCalculator.UseVisualStyleBackColor = True
        '
        'BtnPtfManager
        '
        Me.BtnPtfManager.AccessibleDescription = ""
        Me.BtnPtfManager.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnPtfManager.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.BtnPtfManager.FlatAppearance.BorderSize = 0
        Me.BtnPtfManager.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPtfManager.Image = Global.GALTELIN._0.My.Resources.Resources.portfolio_manager_32
        Me.BtnPtfManager.Location = New System.Drawing.Point(999, 4)
        Me.BtnPtfManager.Name = "BtnPtfManager"
        Me.BtnPtfManager.Size = New System.Drawing.Size(33, 33)
        Me.BtnPtfManager.TabIndex = 22
        Me.BtnPtfManager.Tag = ""
        Me.ToolTip1.SetToolTip(Me.BtnPtfManager, "Open Portfolio Manager")
        Me.BtnPtfManager.UseVisualStyleBackColor = True
        Me.BtnPtfManager.Visible = False
        '
        'btnPrefs
        '
        Me.btnPrefs.AccessibleDescription = ""
        Me.btnPrefs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnPrefs.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.btnPrefs.FlatAppearance.BorderSize = 0
        Me.btnPrefs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrefs.Image = Global.GALTELIN._0.My.Resources.Resources.PrefInstr_32
        Me.btnPrefs.Location = New System.Drawing.Point(825, 4)
        Me.btnPrefs.Name = "btnPrefs"
        Me.btnPrefs.Size = New System.Drawing.Size(33, 33)
        Me.btnPrefs.TabIndex = 21
        Me.btnPrefs.Tag = ""
        Me.ToolTip1.SetToolTip(Me.btnPrefs, "Manage lists of preferred financial instruments." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Useful when converting asset allocations int" &
        "o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "investment portfolios, and want to use specific" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "i" &
        "nvestment funds or ETPs")
        Me.btnPrefs.UseVisualStyleBackColor = True
        '
        'PictSmaller
        '
        Me.PictSmaller.Image = Global.GALTELIN._0.My.Resources.Resources.font_smaller
        Me.PictSmaller.Location = New System.Drawing.Point(514, 23)
        Me.PictSmaller.Name = "PictSmaller"
        Me.PictSmaller.Size = New System.Drawing.Size(18, 17)
        Me.PictSmaller.TabIndex = 20
        Me.PictSmaller.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictSmaller, "Reduce alert font size")
        '
        'PictBigger
        '
        Me.PictBigger.Image = Global.GALTELIN._0.My.Resources.Resources.font_bigger
        Me.PictBigger.Location = New System.Drawing.Point(514, 1)
        Me.PictBigger.Name = "PictBigger"
        Me.PictBigger.Size = New System.Drawing.Size(18, 17)
        Me.PictBigger.TabIndex = 19
        Me.PictBigger.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictBigger, "Increase alert font size")
        '
        'btnOpenAA
        '
        Me.btnOpenAA.AccessibleDescription = ""
        Me.btnOpenAA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnOpenAA.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.btnOpenAA.FlatAppearance.BorderSize = 0
        Me.btnOpenAA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpenAA.Image = Global.GALTELIN._0.My.Resources.Resources.folder_32
        Me.btnOpenAA.Location = New System.Drawing.Point(1087, 4)
        Me.btnOpenAA.Name = "btnOpenAA"
        Me.btnOpenAA.Size = New System.Drawing.Size(33, 33)
        Me.btnOpenAA.TabIndex = 18
        Me.btnOpenAA.Tag = ""
        Me.ToolTip1.SetToolTip(Me.btnOpenAA, "Open an existing asset allocation")
        Me.btnOpenAA.UseVisualStyleBackColor = True
        Me.btnOpenAA.Visible = False
        '
        'btnFundUniverse
        '
        Me.btnFundUniverse.AccessibleDescription = ""
        Me.btnFundUniverse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnFundUniverse.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.btnFundUniverse.FlatAppearance.BorderSize = 0
        Me.btnFundUniverse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFundUniverse.Image = Global.GALTELIN._0.My.Resources.Resources.Universe_32
        Me.btnFundUniverse.Location = New System.Drawing.Point(867, 4)
        Me.btnFundUniverse.Name = "btnFundUniverse"
        Me.btnFundUniverse.Size = New System.Drawing.Size(33, 33)
        Me.btnFundUniverse.TabIndex = 17
        Me.btnFundUniverse.Tag = ""
        Me.ToolTip1.SetToolTip(Me.btnFundUniverse, "Gestione degli universi investibili" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ad esempio, strumenti collocabili)")
        Me.btnFundUniverse.UseVisualStyleBackColor = True
        Me.btnFundUniverse.Visible = False
        '
        'BtnPtfBuilder
        '
        Me.BtnPtfBuilder.AccessibleDescription = ""
        Me.BtnPtfBuilder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnPtfBuilder.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.BtnPtfBuilder.FlatAppearance.BorderSize = 0
        Me.BtnPtfBuilder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPtfBuilder.Image = Global.GALTELIN._0.My.Resources.Resources.Portfolio_Builder_322
        Me.BtnPtfBuilder.Location = New System.Drawing.Point(1028, 4)
        Me.BtnPtfBuilder.Name = "BtnPtfBuilder"
        Me.BtnPtfBuilder.Size = New System.Drawing.Size(33, 33)
        Me.BtnPtfBuilder.TabIndex = 16
        Me.BtnPtfBuilder.Tag = ""
        Me.ToolTip1.SetToolTip(Me.BtnPtfBuilder, "Portfolio Builder lets you convert a saved asset" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "allocation into an investible portfolio helpin" &
        "g" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you picking proper financial instruments")
        Me.BtnPtfBuilder.UseVisualStyleBackColor = True
        Me.BtnPtfBuilder.Visible = False
        '
        'imgUp
        '
        Me.imgUp.Image = Global.GALTELIN._0.My.Resources.Resources._1uparrow
        Me.imgUp.Location = New System.Drawing.Point(499, 2)
        Me.imgUp.Name = "imgUp"
        Me.imgUp.Size = New System.Drawing.Size(10, 10)
        Me.imgUp.TabIndex = 15
        Me.imgUp.TabStop = False
        Me.imgUp.Visible = False
        '
        'imgDown
        '
        Me.imgDown.Image = Global.GALTELIN._0.My.Resources.Resources._1downarrow
        Me.imgDown.Location = New System.Drawing.Point(499, 29)
        Me.imgDown.Name = "imgDown"
        Me.imgDown.Size = New System.Drawing.Size(10, 10)
        Me.imgDown.TabIndex = 14
        Me.imgDown.TabStop = False
        Me.imgDown.Visible = False
        '
        'PtfAnalyzer
        '
        Me.PtfAnalyzer.AccessibleDescription = ""
        Me.PtfAnalyzer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PtfAnalyzer.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.PtfAnalyzer.FlatAppearance.BorderSize = 0
        Me.PtfAnalyzer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PtfAnalyzer.Image = Global.GALTELIN._0.My.Resources.Resources.Portfolio_analyzer_32
        Me.PtfAnalyzer.Location = New System.Drawing.Point(699, 4)
        Me.PtfAnalyzer.Name = "PtfAnalyzer"
        Me.PtfAnalyzer.Size = New System.Drawing.Size(33, 33)
        Me.PtfAnalyzer.TabIndex = 13
        Me.PtfAnalyzer.Tag = ""
        Me.ToolTip1.SetToolTip(Me.PtfAnalyzer, "Analizzatore di portafoglio")
        Me.PtfAnalyzer.UseVisualStyleBackColor = True
        '
        'BtnUnhide
        '
        Me.BtnUnhide.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnUnhide.Location = New System.Drawing.Point(536, 2)
        Me.BtnUnhide.Name = "BtnUnhide"
        Me.BtnUnhide.Size = New System.Drawing.Size(67, 38)
        Me.BtnUnhide.TabIndex = 11
        Me.BtnUnhide.Text = "Mostra messaggi"
        Me.BtnUnhide.UseVisualStyleBackColor = True
        '
        'GridAlerts
        '
        Me.GridAlerts.AllowUserToAddRows = False
        Me.GridAlerts.AllowUserToDeleteRows = False
        Me.GridAlerts.AllowUserToResizeColumns = False
        Me.GridAlerts.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GridAlerts.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.GridAlerts.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.GridAlerts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridAlerts.ColumnHeadersVisible = False
        Me.GridAlerts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AlertImg, Me.AlertMsg, Me.AlrtHide})
        Me.GridAlerts.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.GridAlerts.GridColor = System.Drawing.Color.White
        Me.GridAlerts.Location = New System.Drawing.Point(148, 2)
        Me.GridAlerts.MultiSelect = False
        Me.GridAlerts.Name = "GridAlerts"
        Me.GridAlerts.ReadOnly = True
        Me.GridAlerts.RowHeadersVisible = False
        Me.GridAlerts.RowHeadersWidth = 82
        Me.GridAlerts.Size = New System.Drawing.Size(350, 38)
        Me.GridAlerts.TabIndex = 0
        '
        'AlertImg
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.NullValue = CType(resources.GetObject("DataGridViewCellStyle6.NullValue"), Object)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        Me.AlertImg.DefaultCellStyle = DataGridViewCellStyle2
        Me.AlertImg.HeaderText = ""
        Me.AlertImg.MinimumWidth = 10
        Me.AlertImg.Name = "AlertImg"
        Me.AlertImg.ReadOnly = True
        Me.AlertImg.Width = 15
        '
        'AlertMsg
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Corbel", 8.25!)
        Me.AlertMsg.DefaultCellStyle = DataGridViewCellStyle3
        Me.AlertMsg.HeaderText = ""
        Me.AlertMsg.MinimumWidth = 10
        Me.AlertMsg.Name = "AlertMsg"
        Me.AlertMsg.ReadOnly = True
        Me.AlertMsg.Width = 260
        '
        'AlrtHide
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Corbel", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AlrtHide.DefaultCellStyle = DataGridViewCellStyle4
        Me.AlrtHide.HeaderText = ""
        Me.AlrtHide.MinimumWidth = 10
        Me.AlrtHide.Name = "AlrtHide"
        Me.AlrtHide.ReadOnly = True
        Me.AlrtHide.Width = 45
        '
        'Tools_Status
        '
        Me.Tools_Status.AutoSize = True
        Me.Tools_Status.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Tools_Status.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Tools_Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tools_Status.ForeColor = System.Drawing.Color.Red
        Me.Tools_Status.Location = New System.Drawing.Point(41, 12)
        Me.Tools_Status.MinimumSize = New System.Drawing.Size(95, 18)
        Me.Tools_Status.Name = "Tools_Status"
        Me.Tools_Status.Size = New System.Drawing.Size(95, 18)
        Me.Tools_Status.TabIndex = 0
        Me.Tools_Status.Text = "Not connected"
        Me.Tools_Status.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnLogin
        '
        Me.BtnLogin.AccessibleDescription = ""
        Me.BtnLogin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnLogin.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.BtnLogin.FlatAppearance.BorderSize = 0
        Me.BtnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLogin.Image = Global.GALTELIN._0.My.Resources.Resources.k_gpg_32x32
        Me.BtnLogin.Location = New System.Drawing.Point(4, 4)
        Me.BtnLogin.Name = "BtnLogin"
        Me.BtnLogin.Size = New System.Drawing.Size(33, 33)
        Me.BtnLogin.TabIndex = 1
        Me.BtnLogin.Tag = ""
        Me.ToolTip1.SetToolTip(Me.BtnLogin, "Login to web service." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You need to be logged in in order to access up to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "date for" &
        "casted returns, volatilities and correlations")
        Me.BtnLogin.UseVisualStyleBackColor = True
        '
        'BtnForecasts
        '
        Me.BtnForecasts.AccessibleDescription = ""
        Me.BtnForecasts.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnForecasts.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.BtnForecasts.FlatAppearance.BorderSize = 0
        Me.BtnForecasts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnForecasts.Image = Global.GALTELIN._0.My.Resources.Resources.SyncForecast32
        Me.BtnForecasts.Location = New System.Drawing.Point(741, 4)
        Me.BtnForecasts.Name = "BtnForecasts"
        Me.BtnForecasts.Size = New System.Drawing.Size(33, 33)
        Me.BtnForecasts.TabIndex = 10
        Me.BtnForecasts.Tag = ""
        Me.ToolTip1.SetToolTip(Me.BtnForecasts, "Gestione delle previsioni di rendimenti" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "volatilità e correlazioni")
        Me.BtnForecasts.UseVisualStyleBackColor = True
        '
        'BtnMarketDb
        '
        Me.BtnMarketDb.AccessibleDescription = ""
        Me.BtnMarketDb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnMarketDb.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.BtnMarketDb.FlatAppearance.BorderSize = 0
        Me.BtnMarketDb.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnMarketDb.Image = Global.GALTELIN._0.My.Resources.Resources.markets32
        Me.BtnMarketDb.Location = New System.Drawing.Point(1069, 4)
        Me.BtnMarketDb.Name = "BtnMarketDb"
        Me.BtnMarketDb.Size = New System.Drawing.Size(33, 33)
        Me.BtnMarketDb.TabIndex = 9
        Me.BtnMarketDb.Tag = ""
        Me.ToolTip1.SetToolTip(Me.BtnMarketDb, "Open Financial Markets database." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Let user enter, edit or delete custom markets.")
        Me.BtnMarketDb.UseVisualStyleBackColor = True
        Me.BtnMarketDb.Visible = False
        '
        'BtnSuitability
        '
        Me.BtnSuitability.AccessibleDescription = ""
        Me.BtnSuitability.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnSuitability.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.BtnSuitability.FlatAppearance.BorderSize = 0
        Me.BtnSuitability.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSuitability.Image = Global.GALTELIN._0.My.Resources.Resources.suitability32
        Me.BtnSuitability.Location = New System.Drawing.Point(867, 4)
        Me.BtnSuitability.Name = "BtnSuitability"
        Me.BtnSuitability.Size = New System.Drawing.Size(33, 33)
        Me.BtnSuitability.TabIndex = 8
        Me.BtnSuitability.Tag = ""
        Me.ToolTip1.SetToolTip(Me.BtnSuitability, "Gestione delle impostazioni di adeguatezza, della scelta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dei criteri da adottare e dei" &
        " profili di rischio dei clienti")
        Me.BtnSuitability.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.AccessibleDescription = ""
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = Global.GALTELIN._0.My.Resources.Resources.Client_32
        Me.Button1.Location = New System.Drawing.Point(783, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(33, 33)
        Me.Button1.TabIndex = 5
        Me.Button1.Tag = ""
        Me.ToolTip1.SetToolTip(Me.Button1, "Gestione del database clienti")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BtnEigentest
        '
        Me.BtnEigentest.AccessibleDescription = ""
        Me.BtnEigentest.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnEigentest.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.BtnEigentest.FlatAppearance.BorderSize = 0
        Me.BtnEigentest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEigentest.Image = Global.GALTELIN._0.My.Resources.Resources.Eigen_test_32
        Me.BtnEigentest.Location = New System.Drawing.Point(909, 4)
        Me.BtnEigentest.Name = "BtnEigentest"
        Me.BtnEigentest.Size = New System.Drawing.Size(33, 33)
        Me.BtnEigentest.TabIndex = 4
        Me.BtnEigentest.Tag = ""
        Me.ToolTip1.SetToolTip(Me.BtnEigentest, "Strumento avanzato di gestione delle matrici di correlazione." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Consente la validazione e la " &
        "correzione per autovalori negativi" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "di matrici di test per la diversificazione di" &
        " portafoglio")
        Me.BtnEigentest.UseVisualStyleBackColor = True
        '
        'BtnMain
        '
        Me.BtnMain.AccessibleDescription = ""
        Me.BtnMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnMain.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.BtnMain.FlatAppearance.BorderSize = 0
        Me.BtnMain.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnMain.Image = Global.GALTELIN._0.My.Resources.Resources.SAA_main32
        Me.BtnMain.Location = New System.Drawing.Point(615, 4)
        Me.BtnMain.Name = "BtnMain"
        Me.BtnMain.Size = New System.Drawing.Size(33, 33)
        Me.BtnMain.TabIndex = 2
        Me.BtnMain.Tag = ""
        Me.ToolTip1.SetToolTip(Me.BtnMain, "Avvio di un processo di costruzione di portafoglio" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e generazione di frontiere e" &
        "fficienti nidificate")
        Me.BtnMain.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.BackColor = System.Drawing.Color.LemonChiffon
        Me.ToolTip1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.ToolTip1.IsBalloon = True
        '
        'OpenFileEfrv
        '
        Me.OpenFileEfrv.FileName = "OpenFileDialog1"
        '
        'OpenFileRfct
        '
        Me.OpenFileRfct.FileName = "OpenFileDialog1"
        '
        'BG_FxRates
        '
        Me.BG_FxRates.WorkerReportsProgress = True
        Me.BG_FxRates.WorkerSupportsCancellation = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1130, 729)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "Frontiera Efficiente 4.0"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictSmaller, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictBigger, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewAssetAllocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainAllocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubAllcationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketForecastsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpectedReturnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpectedVolatilitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpectedCorrelationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenAssetAllocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickStartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoginToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Tools_Status As System.Windows.Forms.Label
    Friend WithEvents BtnLogin As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BtnMain As System.Windows.Forms.Button
    Friend WithEvents BtnEigentest As System.Windows.Forms.Button
    Friend WithEvents SavedOptimizationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerDBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BtnSuitability As System.Windows.Forms.Button
    Friend WithEvents ListOfAvailableMarketsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpectedReturnsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpectedCorrelationsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnMarketDb As System.Windows.Forms.Button
    Friend WithEvents BtnForecasts As System.Windows.Forms.Button
    Friend WithEvents FILEToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FORECASTSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CRMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewClientToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VieweditClientsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SUITABILITYToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuitabilityRulesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetMarketRiskProfilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetClientRiskProfilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PORTFOLIOTOOLSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PortfolioAnalyserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BulkMarketRiskProfilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BulkModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P1VeryLowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P2LowToMediumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P3MediumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P4MediumToHighToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P5HighToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P6HighToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P7VeryHighToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoginToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridAlerts As System.Windows.Forms.DataGridView
    Friend WithEvents OpenFileEfrv As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnUnhide As System.Windows.Forms.Button
    Friend WithEvents OpenFileRfct As System.Windows.Forms.OpenFileDialog
    Friend WithEvents AlertImg As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents AlertMsg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AlrtHide As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PtfAnalyzer As System.Windows.Forms.Button
    Friend WithEvents imgDown As System.Windows.Forms.PictureBox
    Friend WithEvents imgUp As System.Windows.Forms.PictureBox
    Friend WithEvents AssetAllocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewAssetAllocationToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenAssetAllocationToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BacktestingToolToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonteCarloSimulationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnPtfBuilder As System.Windows.Forms.Button
    Friend WithEvents PortfolioBuilderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssetAllocationBuildingToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowseExpectedReturnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FundUniverseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFundUniverse As System.Windows.Forms.Button
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BulkSuitabilityTestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BulkRiskAnalysisToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RtesAndVolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CorrelationsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiskProfilingToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOpenAA As System.Windows.Forms.Button
    Friend WithEvents PreferredInstrumentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictBigger As System.Windows.Forms.PictureBox
    Friend WithEvents PictSmaller As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrefs As System.Windows.Forms.Button
    Friend WithEvents PortfolioManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnPtfManager As System.Windows.Forms.Button
    Friend WithEvents ClientCockpitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnCalculator As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VideoguidesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PortafoglioInSICAVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MorningstarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SicavOnlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TassiDiCambioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetUserInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BG_FxRates As System.ComponentModel.BackgroundWorker

End Class
