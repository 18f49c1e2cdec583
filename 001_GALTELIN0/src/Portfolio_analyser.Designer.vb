Partial Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LoadPanel = New System.Windows.Forms.Panel()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.ListOfPtfByCode = New System.Windows.Forms.ListBox()
        Me.DataGridClients = New System.Windows.Forms.DataGridView()
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me.btnLoad2 = New System.Windows.Forms.Button()
        Me.GridPtfNames = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LoadImg = New System.Windows.Forms.PictureBox()
        Me.LoadLabel = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SavePanel = New System.Windows.Forms.Panel()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.BoxUpdate = New System.Windows.Forms.CheckBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.ComboPtf = New System.Windows.Forms.ComboBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.BtnSearch = New System.Windows.Forms.Button()
        Me.BoxNew = New System.Windows.Forms.CheckBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.ComboCRP = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.SavedPtfCrncy = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TxtPtfName = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtClientCode = New System.Windows.Forms.TextBox()
        Me.SaveImg = New System.Windows.Forms.PictureBox()
        Me.SaveLbl = New System.Windows.Forms.Label()
        Me.BtnSavePortfolio = New System.Windows.Forms.Button()
        Me.iGholdings = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle2 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle2 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.PtfCrncy = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BtnGetEtpInfo = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.PanelCompanyProfile = New System.Windows.Forms.Panel()
        Me.lblDvd = New System.Windows.Forms.Label()
        Me.lblDvdYld = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.lblPE = New System.Windows.Forms.Label()
        Me.lblEPS = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.lblTargetPrice = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.lblDescrizione = New System.Windows.Forms.TextBox()
        Me.lblIndustria = New System.Windows.Forms.Label()
        Me.lblSettore = New System.Windows.Forms.Label()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.lblPaese = New System.Windows.Forms.Label()
        Me.lblBorsa = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.btnCompanyProfile = New System.Windows.Forms.Button()
        Me.FrameRicerca = New System.Windows.Forms.GroupBox()
        Me.AV_panel_IT = New System.Windows.Forms.Panel()
        Me.iGridBorsaItaliana = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle7 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle7 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtKeywordBorsaItaliana = New System.Windows.Forms.TextBox()
        Me.AV_title_ITA = New System.Windows.Forms.Label()
        Me.Resize2 = New System.Windows.Forms.PictureBox()
        Me.btnBorsaItaliana = New System.Windows.Forms.Button()
        Me.LblValidation = New System.Windows.Forms.Label()
        Me.AV_panel = New System.Windows.Forms.Panel()
        Me.gridResults = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle8 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle8 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtKeyword = New System.Windows.Forms.TextBox()
        Me.AV_title = New System.Windows.Forms.Label()
        Me.Resize1 = New System.Windows.Forms.PictureBox()
        Me.btnAVsearch = New System.Windows.Forms.Button()
        Me.lblCrossRate = New System.Windows.Forms.TextBox()
        Me.lblLastPrice = New System.Windows.Forms.TextBox()
        Me.lblStockCrncy = New System.Windows.Forms.TextBox()
        Me.lblStockName = New System.Windows.Forms.TextBox()
        Me.TabEquityBench = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblMarket = New System.Windows.Forms.Label()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnBenchmarking = New System.Windows.Forms.Button()
        Me.ChkAuto = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkCustom = New System.Windows.Forms.CheckBox()
        Me.ChkSectors = New System.Windows.Forms.CheckedListBox()
        Me.ChkCountries = New System.Windows.Forms.CheckedListBox()
        Me.ChkAreas = New System.Windows.Forms.CheckedListBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.txtStockBeta = New System.Windows.Forms.TextBox()
        Me.txtMktStock = New System.Windows.Forms.TextBox()
        Me.GridEqtyMkts = New System.Windows.Forms.DataGridView()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSelect1 = New System.Windows.Forms.Button()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.btnForceBench1 = New System.Windows.Forms.Button()
        Me.txtMkt1 = New System.Windows.Forms.TextBox()
        Me.txtRho1 = New System.Windows.Forms.TextBox()
        Me.txtBeta1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblStatus2 = New System.Windows.Forms.Label()
        Me.GridAllMkts1 = New System.Windows.Forms.DataGridView()
        Me.ColMktName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColMktCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComboForce1 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnAddStock = New System.Windows.Forms.Button()
        Me.lblFx1 = New System.Windows.Forms.Label()
        Me.lblFx2 = New System.Windows.Forms.Label()
        Me.lblAmnt2 = New System.Windows.Forms.Label()
        Me.lblAmnt1 = New System.Windows.Forms.Label()
        Me.NumOfShares = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AVsymbol = New System.Windows.Forms.TextBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.lblCrncy = New System.Windows.Forms.Label()
        Me.txtNotional = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.lblSrch = New System.Windows.Forms.Label()
        Me.txtBondName = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtBondPrice = New System.Windows.Forms.TextBox()
        Me.bondMktCode = New System.Windows.Forms.Label()
        Me.btnGetPrice = New System.Windows.Forms.Button()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.ManualMkt3 = New System.Windows.Forms.ComboBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtBondBeta = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtBondType = New System.Windows.Forms.ComboBox()
        Me.txtBondIsin = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtBondCrncy = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtBondRtg = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtBondDur = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btnAddBond = New System.Windows.Forms.Button()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.lblEtpAmt1 = New System.Windows.Forms.Label()
        Me.lblEtpAmt2 = New System.Windows.Forms.Label()
        Me.DesEtpAmt2 = New System.Windows.Forms.Label()
        Me.DesEtpAmt1 = New System.Windows.Forms.Label()
        Me.EtpUnits = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.lblEtpMktAdjBeta = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblEtpMktRho = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblEtpMktCode = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblEtpMktCrncy = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblEtpMktName = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.txtManualBeta2 = New System.Windows.Forms.TextBox()
        Me.ManualMkt2 = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblEtpFx = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.txtIsinEtp = New System.Windows.Forms.TextBox()
        Me.txtEtpCur = New System.Windows.Forms.TextBox()
        Me.txtEtpName = New System.Windows.Forms.TextBox()
        Me.txtEtpPrice = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblEtpIsin = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblEtpCrncy = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblEtpName = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.BtnSubmitEtp = New System.Windows.Forms.Button()
        Me.txtEtpIsin = New System.Windows.Forms.TextBox()
        Me.btnGetEtpData = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtEtpCrncy = New System.Windows.Forms.TextBox()
        Me.BtnAddEtp = New System.Windows.Forms.Button()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.txtNavDate = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lblFndName = New System.Windows.Forms.TextBox()
        Me.lblFndFx = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblFndIsin = New System.Windows.Forms.TextBox()
        Me.txtFndPrice = New System.Windows.Forms.TextBox()
        Me.lblFndCrncy = New System.Windows.Forms.TextBox()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.btnShowHist = New System.Windows.Forms.Button()
        Me.btnSaveFndBench = New System.Windows.Forms.Button()
        Me.btnAutoFndBench = New System.Windows.Forms.Button()
        Me.GrigliaBenchmark = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle6 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle6 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.btnOpenFundAnalyzer = New System.Windows.Forms.Button()
        Me.btnAddMarket = New System.Windows.Forms.Button()
        Me.lblFndAmount = New System.Windows.Forms.Label()
        Me.DesFndAmt = New System.Windows.Forms.Label()
        Me.fndUnits = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnSubmitFund = New System.Windows.Forms.Button()
        Me.comboCrncy = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.gridFunds = New System.Windows.Forms.DataGridView()
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtFndName = New System.Windows.Forms.TextBox()
        Me.btnSearchFnd = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtFndIsin = New System.Windows.Forms.TextBox()
        Me.btnFndToMatch = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFndCrncy = New System.Windows.Forms.TextBox()
        Me.BtnAddFnd = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblPtfActual = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.VarChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lblPtfVol = New System.Windows.Forms.Label()
        Me.lblPtfRet = New System.Windows.Forms.Label()
        Me.lblPtfVal = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.GeoChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.CrncyChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ClassChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GridAA = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.BtnRefresh = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ComboMaxMkts = New System.Windows.Forms.ComboBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.LblOptimization = New System.Windows.Forms.Label()
        Me.TabControl5 = New System.Windows.Forms.TabControl()
        Me.TabPage21 = New System.Windows.Forms.TabPage()
        Me.PtfCompo = New EvteRio.Windows.iGridLib.iGrid()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblOptRetVol = New System.Windows.Forms.Label()
        Me.lblRetVol = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.lblOptExpVol = New System.Windows.Forms.Label()
        Me.lblExpOptRet = New System.Windows.Forms.Label()
        Me.BtnSaveOptimalAllocation = New System.Windows.Forms.Button()
        Me.lblExpVol = New System.Windows.Forms.Label()
        Me.lblExpRet = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.EFChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage22 = New System.Windows.Forms.TabPage()
        Me.iGridPtfs = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle1 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.TabPage20 = New System.Windows.Forms.TabPage()
        Me.iGridGap = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle3 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle3 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.GridRegroup = New EvteRio.Windows.iGridLib.iGrid()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.ComboRebalance = New System.Windows.Forms.ComboBox()
        Me.BackTime = New System.Windows.Forms.ComboBox()
        Me.lblBacktest = New System.Windows.Forms.Label()
        Me.TabControl6 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.BTChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage24 = New System.Windows.Forms.TabPage()
        Me.iGridBacktest = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle5 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle5 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.TabPage23 = New System.Windows.Forms.TabPage()
        Me.iGridHP = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle4 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle4 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.btnBackTest = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFilePortfolios = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFilePortfolios = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileCldb = New System.Windows.Forms.OpenFileDialog()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.BgWorker = New System.ComponentModel.BackgroundWorker()
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ComboPrevisioni = New System.Windows.Forms.ComboBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.LoadPanel.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        CType(Me.DataGridClients, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage19.SuspendLayout()
        CType(Me.GridPtfNames, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LoadImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SavePanel.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.SaveImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iGholdings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BtnGetEtpInfo.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.PanelCompanyProfile.SuspendLayout()
        Me.FrameRicerca.SuspendLayout()
        Me.AV_panel_IT.SuspendLayout()
        CType(Me.iGridBorsaItaliana, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AV_panel.SuspendLayout()
        CType(Me.gridResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabEquityBench.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        CType(Me.GridEqtyMkts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        CType(Me.GridAllMkts1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        CType(Me.GrigliaBenchmark, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.gridFunds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.VarChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GeoChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CrncyChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClassChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridAA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControl5.SuspendLayout()
        Me.TabPage21.SuspendLayout()
        CType(Me.PtfCompo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EFChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage22.SuspendLayout()
        CType(Me.iGridPtfs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage20.SuspendLayout()
        CType(Me.iGridGap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridRegroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.TabControl6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.BTChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage24.SuspendLayout()
        CType(Me.iGridBacktest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage23.SuspendLayout()
        CType(Me.iGridHP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(802, 610)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LoadPanel)
        Me.TabPage1.Controls.Add(Me.Label52)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.BtnGetEtpInfo)
        Me.TabPage1.ImageIndex = 3
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage1.Size = New System.Drawing.Size(794, 583)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Inserisci/apri portafoglio"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'LoadPanel
        '
        Me.LoadPanel.BackColor = System.Drawing.Color.Transparent
        Me.LoadPanel.Controls.Add(Me.lblLoading)
        Me.LoadPanel.Controls.Add(Me.TabControl4)
        Me.LoadPanel.Controls.Add(Me.LoadImg)
        Me.LoadPanel.Controls.Add(Me.LoadLabel)
        Me.LoadPanel.Location = New System.Drawing.Point(376, 8)
        Me.LoadPanel.Name = "LoadPanel"
        Me.LoadPanel.Size = New System.Drawing.Size(410, 25)
        Me.LoadPanel.TabIndex = 26
        '
        'lblLoading
        '
        Me.lblLoading.AutoSize = True
        Me.lblLoading.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoading.ForeColor = System.Drawing.Color.Red
        Me.lblLoading.Location = New System.Drawing.Point(171, 6)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(0, 13)
        Me.lblLoading.TabIndex = 31
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPage18)
        Me.TabControl4.Controls.Add(Me.TabPage19)
        Me.TabControl4.Location = New System.Drawing.Point(1, 25)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(405, 174)
        Me.TabControl4.TabIndex = 30
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.ListOfPtfByCode)
        Me.TabPage18.Controls.Add(Me.DataGridClients)
        Me.TabPage18.Controls.Add(Me.btnLoad)
        Me.TabPage18.Location = New System.Drawing.Point(4, 22)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage18.Size = New System.Drawing.Size(397, 148)
        Me.TabPage18.TabIndex = 0
        Me.TabPage18.Text = "Vista per cliente"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'ListOfPtfByCode
        '
        Me.ListOfPtfByCode.FormattingEnabled = True
        Me.ListOfPtfByCode.IntegralHeight = False
        Me.ListOfPtfByCode.Location = New System.Drawing.Point(245, 3)
        Me.ListOfPtfByCode.Name = "ListOfPtfByCode"
        Me.ListOfPtfByCode.Size = New System.Drawing.Size(157, 115)
        Me.ListOfPtfByCode.TabIndex = 31
        '
        'DataGridClients
        '
        Me.DataGridClients.AllowUserToAddRows = False
        Me.DataGridClients.AllowUserToDeleteRows = False
        Me.DataGridClients.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridClients.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column20, Me.Column21, Me.Column22})
        Me.DataGridClients.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridClients.GridColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridClients.Location = New System.Drawing.Point(3, 3)
        Me.DataGridClients.Name = "DataGridClients"
        Me.DataGridClients.ReadOnly = True
        Me.DataGridClients.RowHeadersVisible = False
        Me.DataGridClients.RowHeadersWidth = 82
        Me.DataGridClients.Size = New System.Drawing.Size(240, 142)
        Me.DataGridClients.TabIndex = 30
        '
        'Column20
        '
        Me.Column20.HeaderText = "Code"
        Me.Column20.MinimumWidth = 10
        Me.Column20.Name = "Column20"
        Me.Column20.ReadOnly = True
        Me.Column20.Width = 40
        '
        'Column21
        '
        Me.Column21.HeaderText = "Name"
        Me.Column21.MinimumWidth = 10
        Me.Column21.Name = "Column21"
        Me.Column21.ReadOnly = True
        Me.Column21.Width = 90
        '
        'Column22
        '
        Me.Column22.HeaderText = "Surname"
        Me.Column22.MinimumWidth = 10
        Me.Column22.Name = "Column22"
        Me.Column22.ReadOnly = True
        Me.Column22.Width = 90
        '
        'btnLoad
        '
        Me.btnLoad.Image = Global.GALTELIN._0.My.Resources.Resources.Open16
        Me.btnLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad.Location = New System.Drawing.Point(245, 120)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(106, 24)
        Me.btnLoad.TabIndex = 10
        Me.btnLoad.Text = "Apri portafoglio"
        Me.btnLoad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.btnLoad2)
        Me.TabPage19.Controls.Add(Me.GridPtfNames)
        Me.TabPage19.Location = New System.Drawing.Point(4, 22)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage19.Size = New System.Drawing.Size(397, 148)
        Me.TabPage19.TabIndex = 1
        Me.TabPage19.Text = "Vista per nome di portafoglio"
        Me.TabPage19.UseVisualStyleBackColor = True
        '
        'btnLoad2
        '
        Me.btnLoad2.Image = Global.GALTELIN._0.My.Resources.Resources.Open16
        Me.btnLoad2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad2.Location = New System.Drawing.Point(245, 120)
        Me.btnLoad2.Name = "btnLoad2"
        Me.btnLoad2.Size = New System.Drawing.Size(106, 24)
        Me.btnLoad2.TabIndex = 32
        Me.btnLoad2.Text = "Apri portafoglio"
        Me.btnLoad2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLoad2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLoad2.UseVisualStyleBackColor = True
        '
        'GridPtfNames
        '
        Me.GridPtfNames.AllowUserToAddRows = False
        Me.GridPtfNames.AllowUserToDeleteRows = False
        Me.GridPtfNames.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridPtfNames.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.GridPtfNames.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridPtfNames.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.GridPtfNames.Dock = System.Windows.Forms.DockStyle.Left
        Me.GridPtfNames.GridColor = System.Drawing.Color.WhiteSmoke
        Me.GridPtfNames.Location = New System.Drawing.Point(3, 3)
        Me.GridPtfNames.Name = "GridPtfNames"
        Me.GridPtfNames.ReadOnly = True
        Me.GridPtfNames.RowHeadersVisible = False
        Me.GridPtfNames.RowHeadersWidth = 82
        Me.GridPtfNames.Size = New System.Drawing.Size(225, 142)
        Me.GridPtfNames.TabIndex = 31
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn2.HeaderText = "Portfolio name"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 140
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn3.HeaderText = "Client Code"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 60
        '
        'LoadImg
        '
        Me.LoadImg.Image = Global.GALTELIN._0.My.Resources.Resources.Open16
        Me.LoadImg.Location = New System.Drawing.Point(6, 4)
        Me.LoadImg.Name = "LoadImg"
        Me.LoadImg.Size = New System.Drawing.Size(16, 16)
        Me.LoadImg.TabIndex = 28
        Me.LoadImg.TabStop = False
        '
        'LoadLabel
        '
        Me.LoadLabel.AutoSize = True
        Me.LoadLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoadLabel.ForeColor = System.Drawing.Color.DimGray
        Me.LoadLabel.Location = New System.Drawing.Point(25, 6)
        Me.LoadLabel.Name = "LoadLabel"
        Me.LoadLabel.Size = New System.Drawing.Size(156, 13)
        Me.LoadLabel.TabIndex = 27
        Me.LoadLabel.Text = "Apri un portafoglio salvato"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(32, 8)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(215, 17)
        Me.Label52.TabIndex = 6
        Me.Label52.Text = "Inserire le posizioni in portafoglio"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.GALTELIN._0.My.Resources.Resources.Number_One_24
        Me.PictureBox2.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label44)
        Me.Panel2.Controls.Add(Me.ComboPrevisioni)
        Me.Panel2.Controls.Add(Me.SavePanel)
        Me.Panel2.Controls.Add(Me.iGholdings)
        Me.Panel2.Controls.Add(Me.PtfCrncy)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(0, 268)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(786, 316)
        Me.Panel2.TabIndex = 4
        '
        'SavePanel
        '
        Me.SavePanel.Controls.Add(Me.GroupBox12)
        Me.SavePanel.Controls.Add(Me.GroupBox11)
        Me.SavePanel.Controls.Add(Me.SaveImg)
        Me.SavePanel.Controls.Add(Me.SaveLbl)
        Me.SavePanel.Controls.Add(Me.BtnSavePortfolio)
        Me.SavePanel.Location = New System.Drawing.Point(457, 109)
        Me.SavePanel.Name = "SavePanel"
        Me.SavePanel.Size = New System.Drawing.Size(324, 200)
        Me.SavePanel.TabIndex = 23
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.BoxUpdate)
        Me.GroupBox12.Controls.Add(Me.Label58)
        Me.GroupBox12.Controls.Add(Me.ComboPtf)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 126)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(242, 66)
        Me.GroupBox12.TabIndex = 51
        Me.GroupBox12.TabStop = False
        '
        'BoxUpdate
        '
        Me.BoxUpdate.AutoSize = True
        Me.BoxUpdate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BoxUpdate.Location = New System.Drawing.Point(7, -1)
        Me.BoxUpdate.Name = "BoxUpdate"
        Me.BoxUpdate.Size = New System.Drawing.Size(165, 17)
        Me.BoxUpdate.TabIndex = 53
        Me.BoxUpdate.Text = "Aggiorna portafoglio esistente"
        Me.BoxUpdate.UseVisualStyleBackColor = False
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(24, 21)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(162, 13)
        Me.Label58.TabIndex = 52
        Me.Label58.Text = "Scegli il portafoglio sa aggiornare"
        '
        'ComboPtf
        '
        Me.ComboPtf.Enabled = False
        Me.ComboPtf.FormattingEnabled = True
        Me.ComboPtf.Location = New System.Drawing.Point(27, 37)
        Me.ComboPtf.Name = "ComboPtf"
        Me.ComboPtf.Size = New System.Drawing.Size(206, 21)
        Me.ComboPtf.TabIndex = 51
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.BtnSearch)
        Me.GroupBox11.Controls.Add(Me.BoxNew)
        Me.GroupBox11.Controls.Add(Me.Label57)
        Me.GroupBox11.Controls.Add(Me.ComboCRP)
        Me.GroupBox11.Controls.Add(Me.Label55)
        Me.GroupBox11.Controls.Add(Me.SavedPtfCrncy)
        Me.GroupBox11.Controls.Add(Me.Label54)
        Me.GroupBox11.Controls.Add(Me.TxtPtfName)
        Me.GroupBox11.Controls.Add(Me.Label53)
        Me.GroupBox11.Controls.Add(Me.txtClientCode)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 27)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(312, 93)
        Me.GroupBox11.TabIndex = 50
        Me.GroupBox11.TabStop = False
        '
        'BtnSearch
        '
        Me.BtnSearch.Image = Global.GALTELIN._0.My.Resources.Resources.Search_Male_User16
        Me.BtnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSearch.Location = New System.Drawing.Point(237, 65)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(65, 24)
        Me.BtnSearch.TabIndex = 58
        Me.BtnSearch.Text = "Cerca"
        Me.BtnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnSearch, "Cerca nel database clienti")
        Me.BtnSearch.UseVisualStyleBackColor = True
        '
        'BoxNew
        '
        Me.BoxNew.AutoSize = True
        Me.BoxNew.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BoxNew.Checked = True
        Me.BoxNew.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BoxNew.Location = New System.Drawing.Point(6, -1)
        Me.BoxNew.Name = "BoxNew"
        Me.BoxNew.Size = New System.Drawing.Size(115, 17)
        Me.BoxNew.TabIndex = 57
        Me.BoxNew.Text = "Salva come nuovo"
        Me.BoxNew.UseVisualStyleBackColor = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(11, 70)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(80, 13)
        Me.Label57.TabIndex = 56
        Me.Label57.Text = "Profilo di rischio"
        '
        'ComboCRP
        '
        Me.ComboCRP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ComboCRP.FormattingEnabled = True
        Me.ComboCRP.Location = New System.Drawing.Point(97, 67)
        Me.ComboCRP.Name = "ComboCRP"
        Me.ComboCRP.Size = New System.Drawing.Size(136, 21)
        Me.ComboCRP.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.ComboCRP, "Qui è possibile inserire il profilo di rischio per" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "il quale è stato costruito questo portafoglio")
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(11, 46)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(74, 13)
        Me.Label55.TabIndex = 54
        Me.Label55.Text = "Valuta di base"
        '
        'SavedPtfCrncy
        '
        Me.SavedPtfCrncy.FormattingEnabled = True
        Me.SavedPtfCrncy.Items.AddRange(New Object() {"EUR", "USD", "GBP", "JPY", "AUD", "CAD", "CHF", "CZK", "DKK", "HKD", "MXN", "NOK", "NZD", "PLN", "RUB", "SEK", "SGD", "TRY", "TWD", "ZAR"})
        Me.SavedPtfCrncy.Location = New System.Drawing.Point(97, 43)
        Me.SavedPtfCrncy.Name = "SavedPtfCrncy"
        Me.SavedPtfCrncy.Size = New System.Drawing.Size(60, 21)
        Me.SavedPtfCrncy.TabIndex = 53
        Me.SavedPtfCrncy.Text = "EUR"
        Me.ToolTip1.SetToolTip(Me.SavedPtfCrncy, "Imposta la valuta di base per questo portafoglio")
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(16, 23)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(70, 13)
        Me.Label54.TabIndex = 52
        Me.Label54.Text = "Nome del ptf."
        '
        'TxtPtfName
        '
        Me.TxtPtfName.Location = New System.Drawing.Point(97, 20)
        Me.TxtPtfName.Name = "TxtPtfName"
        Me.TxtPtfName.Size = New System.Drawing.Size(204, 20)
        Me.TxtPtfName.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.TxtPtfName, "Assegna un nome al portafoglio")
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(173, 46)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(74, 13)
        Me.Label53.TabIndex = 50
        Me.Label53.Text = "Codice cliente"
        '
        'txtClientCode
        '
        Me.txtClientCode.Location = New System.Drawing.Point(248, 43)
        Me.txtClientCode.Name = "txtClientCode"
        Me.txtClientCode.Size = New System.Drawing.Size(53, 20)
        Me.txtClientCode.TabIndex = 49
        Me.txtClientCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtClientCode, "Puoi ineserire un codice cliente esistente o un testo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "utile come promemoria. Ciò per associare il portafoglio" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a un cliente esistente o a un prospect non ancora cen" & _
        "sito")
        '
        'SaveImg
        '
        Me.SaveImg.Image = Global.GALTELIN._0.My.Resources.Resources.Open16
        Me.SaveImg.Location = New System.Drawing.Point(6, 4)
        Me.SaveImg.Name = "SaveImg"
        Me.SaveImg.Size = New System.Drawing.Size(16, 16)
        Me.SaveImg.TabIndex = 30
        Me.SaveImg.TabStop = False
        '
        'SaveLbl
        '
        Me.SaveLbl.AutoSize = True
        Me.SaveLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveLbl.ForeColor = System.Drawing.Color.DimGray
        Me.SaveLbl.Location = New System.Drawing.Point(25, 6)
        Me.SaveLbl.Name = "SaveLbl"
        Me.SaveLbl.Size = New System.Drawing.Size(154, 13)
        Me.SaveLbl.TabIndex = 29
        Me.SaveLbl.Text = "Salva portafoglio corrente"
        '
        'BtnSavePortfolio
        '
        Me.BtnSavePortfolio.Image = Global.GALTELIN._0.My.Resources.Resources.save_16
        Me.BtnSavePortfolio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSavePortfolio.Location = New System.Drawing.Point(254, 163)
        Me.BtnSavePortfolio.Name = "BtnSavePortfolio"
        Me.BtnSavePortfolio.Size = New System.Drawing.Size(61, 24)
        Me.BtnSavePortfolio.TabIndex = 11
        Me.BtnSavePortfolio.Text = "Salva"
        Me.BtnSavePortfolio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSavePortfolio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSavePortfolio.UseVisualStyleBackColor = True
        '
        'iGholdings
        '
        Me.iGholdings.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.Office2003
        Me.iGholdings.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle2
        Me.iGholdings.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle2
        Me.iGholdings.Dock = System.Windows.Forms.DockStyle.Top
        Me.iGholdings.Header.Height = 16
        Me.iGholdings.Location = New System.Drawing.Point(0, 0)
        Me.iGholdings.Name = "iGholdings"
        Me.iGholdings.Size = New System.Drawing.Size(782, 278)
        Me.iGholdings.TabIndex = 24
        '
        'PtfCrncy
        '
        Me.PtfCrncy.FormattingEnabled = True
        Me.PtfCrncy.Items.AddRange(New Object() {"EUR", "USD", "GBP", "JPY", "AUD", "CAD", "CHF", "CZK", "DKK", "HKD", "MXN", "NOK", "NZD", "PLN", "SEK", "SGD", "TRY", "ZAR"})
        Me.PtfCrncy.Location = New System.Drawing.Point(80, 286)
        Me.PtfCrncy.Name = "PtfCrncy"
        Me.PtfCrncy.Size = New System.Drawing.Size(60, 21)
        Me.PtfCrncy.TabIndex = 3
        Me.PtfCrncy.Text = "EUR"
        Me.ToolTip1.SetToolTip(Me.PtfCrncy, "Valuta di riferimento per il portafoglio corrente")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 289)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Valuta di base"
        '
        'BtnGetEtpInfo
        '
        Me.BtnGetEtpInfo.Controls.Add(Me.TabPage7)
        Me.BtnGetEtpInfo.Controls.Add(Me.TabPage12)
        Me.BtnGetEtpInfo.Controls.Add(Me.TabPage8)
        Me.BtnGetEtpInfo.Controls.Add(Me.TabPage13)
        Me.BtnGetEtpInfo.Location = New System.Drawing.Point(0, 34)
        Me.BtnGetEtpInfo.Name = "BtnGetEtpInfo"
        Me.BtnGetEtpInfo.SelectedIndex = 0
        Me.BtnGetEtpInfo.Size = New System.Drawing.Size(790, 232)
        Me.BtnGetEtpInfo.TabIndex = 1
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.PanelCompanyProfile)
        Me.TabPage7.Controls.Add(Me.FrameRicerca)
        Me.TabPage7.Controls.Add(Me.lblCrossRate)
        Me.TabPage7.Controls.Add(Me.lblLastPrice)
        Me.TabPage7.Controls.Add(Me.lblStockCrncy)
        Me.TabPage7.Controls.Add(Me.lblStockName)
        Me.TabPage7.Controls.Add(Me.TabEquityBench)
        Me.TabPage7.Controls.Add(Me.BtnAddStock)
        Me.TabPage7.Controls.Add(Me.lblFx1)
        Me.TabPage7.Controls.Add(Me.lblFx2)
        Me.TabPage7.Controls.Add(Me.lblAmnt2)
        Me.TabPage7.Controls.Add(Me.lblAmnt1)
        Me.TabPage7.Controls.Add(Me.NumOfShares)
        Me.TabPage7.Controls.Add(Me.Label9)
        Me.TabPage7.Controls.Add(Me.Label8)
        Me.TabPage7.Controls.Add(Me.Label7)
        Me.TabPage7.Controls.Add(Me.Label6)
        Me.TabPage7.Controls.Add(Me.Label4)
        Me.TabPage7.Controls.Add(Me.Label2)
        Me.TabPage7.Controls.Add(Me.AVsymbol)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage7.Size = New System.Drawing.Size(782, 206)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Azioni"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'PanelCompanyProfile
        '
        Me.PanelCompanyProfile.Controls.Add(Me.lblDvd)
        Me.PanelCompanyProfile.Controls.Add(Me.lblDvdYld)
        Me.PanelCompanyProfile.Controls.Add(Me.Label87)
        Me.PanelCompanyProfile.Controls.Add(Me.Label88)
        Me.PanelCompanyProfile.Controls.Add(Me.lblPE)
        Me.PanelCompanyProfile.Controls.Add(Me.lblEPS)
        Me.PanelCompanyProfile.Controls.Add(Me.Label85)
        Me.PanelCompanyProfile.Controls.Add(Me.Label86)
        Me.PanelCompanyProfile.Controls.Add(Me.lblTargetPrice)
        Me.PanelCompanyProfile.Controls.Add(Me.Label83)
        Me.PanelCompanyProfile.Controls.Add(Me.lblDescrizione)
        Me.PanelCompanyProfile.Controls.Add(Me.lblIndustria)
        Me.PanelCompanyProfile.Controls.Add(Me.lblSettore)
        Me.PanelCompanyProfile.Controls.Add(Me.lblNome)
        Me.PanelCompanyProfile.Controls.Add(Me.lblPaese)
        Me.PanelCompanyProfile.Controls.Add(Me.lblBorsa)
        Me.PanelCompanyProfile.Controls.Add(Me.Label79)
        Me.PanelCompanyProfile.Controls.Add(Me.Label46)
        Me.PanelCompanyProfile.Controls.Add(Me.Label77)
        Me.PanelCompanyProfile.Controls.Add(Me.Label42)
        Me.PanelCompanyProfile.Controls.Add(Me.btnCompanyProfile)
        Me.PanelCompanyProfile.Location = New System.Drawing.Point(229, 15)
        Me.PanelCompanyProfile.Name = "PanelCompanyProfile"
        Me.PanelCompanyProfile.Size = New System.Drawing.Size(137, 35)
        Me.PanelCompanyProfile.TabIndex = 35
        '
        'lblDvd
        '
        Me.lblDvd.AutoSize = True
        Me.lblDvd.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblDvd.Location = New System.Drawing.Point(189, 36)
        Me.lblDvd.Name = "lblDvd"
        Me.lblDvd.Size = New System.Drawing.Size(45, 13)
        Me.lblDvd.TabIndex = 57
        Me.lblDvd.Text = "Label80"
        '
        'lblDvdYld
        '
        Me.lblDvdYld.AutoSize = True
        Me.lblDvdYld.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblDvdYld.Location = New System.Drawing.Point(286, 36)
        Me.lblDvdYld.Name = "lblDvdYld"
        Me.lblDvdYld.Size = New System.Drawing.Size(45, 13)
        Me.lblDvdYld.TabIndex = 56
        Me.lblDvdYld.Text = "Label80"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(141, 36)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(52, 13)
        Me.Label87.TabIndex = 55
        Me.Label87.Text = "Dividend:"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(244, 36)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(45, 13)
        Me.Label88.TabIndex = 54
        Me.Label88.Text = "DvdYld:"
        '
        'lblPE
        '
        Me.lblPE.AutoSize = True
        Me.lblPE.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblPE.Location = New System.Drawing.Point(189, 17)
        Me.lblPE.Name = "lblPE"
        Me.lblPE.Size = New System.Drawing.Size(45, 13)
        Me.lblPE.TabIndex = 53
        Me.lblPE.Text = "Label80"
        '
        'lblEPS
        '
        Me.lblEPS.AutoSize = True
        Me.lblEPS.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblEPS.Location = New System.Drawing.Point(286, 17)
        Me.lblEPS.Name = "lblEPS"
        Me.lblEPS.Size = New System.Drawing.Size(45, 13)
        Me.lblEPS.TabIndex = 52
        Me.lblEPS.Text = "Label80"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(163, 17)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(29, 13)
        Me.Label85.TabIndex = 51
        Me.Label85.Text = "P/E:"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(258, 17)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(31, 13)
        Me.Label86.TabIndex = 50
        Me.Label86.Text = "EPS:"
        '
        'lblTargetPrice
        '
        Me.lblTargetPrice.AutoSize = True
        Me.lblTargetPrice.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblTargetPrice.Location = New System.Drawing.Point(304, 90)
        Me.lblTargetPrice.Name = "lblTargetPrice"
        Me.lblTargetPrice.Size = New System.Drawing.Size(45, 13)
        Me.lblTargetPrice.TabIndex = 49
        Me.lblTargetPrice.Text = "Label80"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(214, 90)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(92, 13)
        Me.Label83.TabIndex = 48
        Me.Label83.Text = "Consensus target:"
        '
        'lblDescrizione
        '
        Me.lblDescrizione.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDescrizione.Location = New System.Drawing.Point(9, 108)
        Me.lblDescrizione.Multiline = True
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lblDescrizione.Size = New System.Drawing.Size(340, 75)
        Me.lblDescrizione.TabIndex = 47
        Me.lblDescrizione.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblIndustria
        '
        Me.lblIndustria.AutoSize = True
        Me.lblIndustria.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblIndustria.Location = New System.Drawing.Point(51, 72)
        Me.lblIndustria.Name = "lblIndustria"
        Me.lblIndustria.Size = New System.Drawing.Size(45, 13)
        Me.lblIndustria.TabIndex = 45
        Me.lblIndustria.Text = "Label80"
        '
        'lblSettore
        '
        Me.lblSettore.AutoSize = True
        Me.lblSettore.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblSettore.Location = New System.Drawing.Point(51, 54)
        Me.lblSettore.Name = "lblSettore"
        Me.lblSettore.Size = New System.Drawing.Size(45, 13)
        Me.lblSettore.TabIndex = 44
        Me.lblSettore.Text = "Label80"
        '
        'lblNome
        '
        Me.lblNome.AutoSize = True
        Me.lblNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.ForeColor = System.Drawing.Color.Black
        Me.lblNome.Location = New System.Drawing.Point(5, 90)
        Me.lblNome.MaximumSize = New System.Drawing.Size(200, 0)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(45, 13)
        Me.lblNome.TabIndex = 43
        Me.lblNome.Text = "Label80"
        '
        'lblPaese
        '
        Me.lblPaese.AutoSize = True
        Me.lblPaese.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblPaese.Location = New System.Drawing.Point(286, 54)
        Me.lblPaese.Name = "lblPaese"
        Me.lblPaese.Size = New System.Drawing.Size(45, 13)
        Me.lblPaese.TabIndex = 42
        Me.lblPaese.Text = "Label80"
        '
        'lblBorsa
        '
        Me.lblBorsa.AutoSize = True
        Me.lblBorsa.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblBorsa.Location = New System.Drawing.Point(51, 36)
        Me.lblBorsa.Name = "lblBorsa"
        Me.lblBorsa.Size = New System.Drawing.Size(45, 13)
        Me.lblBorsa.TabIndex = 41
        Me.lblBorsa.Text = "Label80"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(3, 72)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(50, 13)
        Me.Label79.TabIndex = 40
        Me.Label79.Text = "Industria:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(9, 54)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(44, 13)
        Me.Label46.TabIndex = 39
        Me.Label46.Text = "Settore:"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(248, 54)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(40, 13)
        Me.Label77.TabIndex = 38
        Me.Label77.Text = "Paese:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(16, 36)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(37, 13)
        Me.Label42.TabIndex = 36
        Me.Label42.Text = "Borsa:"
        '
        'btnCompanyProfile
        '
        Me.btnCompanyProfile.Enabled = False
        Me.btnCompanyProfile.Image = Global.GALTELIN._0.My.Resources.Resources.fund_analyser_24
        Me.btnCompanyProfile.Location = New System.Drawing.Point(3, 3)
        Me.btnCompanyProfile.Name = "btnCompanyProfile"
        Me.btnCompanyProfile.Size = New System.Drawing.Size(122, 29)
        Me.btnCompanyProfile.TabIndex = 35
        Me.btnCompanyProfile.Text = "Profilo societario"
        Me.btnCompanyProfile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCompanyProfile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
End Class
