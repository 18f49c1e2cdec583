Partial Class Optimization
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.OpenFileMkts = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileEfrv = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileRfct = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChkAutoCorr1 = New System.Windows.Forms.CheckBox()
        Me.Short1 = New System.Windows.Forms.CheckBox()
        Me.Max1 = New System.Windows.Forms.TextBox()
        Me.Min1 = New System.Windows.Forms.TextBox()
        Me.ChkAutoCorr2 = New System.Windows.Forms.CheckBox()
        Me.Short2 = New System.Windows.Forms.CheckBox()
        Me.Max2 = New System.Windows.Forms.TextBox()
        Me.Min2 = New System.Windows.Forms.TextBox()
        Me.ChkAutoCorr3 = New System.Windows.Forms.CheckBox()
        Me.Short3 = New System.Windows.Forms.CheckBox()
        Me.Max3 = New System.Windows.Forms.TextBox()
        Me.Min3 = New System.Windows.Forms.TextBox()
        Me.Min4 = New System.Windows.Forms.TextBox()
        Me.Max4 = New System.Windows.Forms.TextBox()
        Me.Short4 = New System.Windows.Forms.CheckBox()
        Me.ChkAutoCorr4 = New System.Windows.Forms.CheckBox()
        Me.ChkAutoCorr5 = New System.Windows.Forms.CheckBox()
        Me.Short5 = New System.Windows.Forms.CheckBox()
        Me.Max5 = New System.Windows.Forms.TextBox()
        Me.Min5 = New System.Windows.Forms.TextBox()
        Me.ChkAutoCorr6 = New System.Windows.Forms.CheckBox()
        Me.Short6 = New System.Windows.Forms.CheckBox()
        Me.Max6 = New System.Windows.Forms.TextBox()
        Me.Min6 = New System.Windows.Forms.TextBox()
        Me.ChkAutoCorr7 = New System.Windows.Forms.CheckBox()
        Me.Short7 = New System.Windows.Forms.CheckBox()
        Me.Max7 = New System.Windows.Forms.TextBox()
        Me.Min7 = New System.Windows.Forms.TextBox()
        Me.ChkAutoCorr8 = New System.Windows.Forms.CheckBox()
        Me.Short8 = New System.Windows.Forms.CheckBox()
        Me.Max8 = New System.Windows.Forms.TextBox()
        Me.Min8 = New System.Windows.Forms.TextBox()
        Me.ChkAutoCorr9 = New System.Windows.Forms.CheckBox()
        Me.Short9 = New System.Windows.Forms.CheckBox()
        Me.Max9 = New System.Windows.Forms.TextBox()
        Me.Min9 = New System.Windows.Forms.TextBox()
        Me.ChkAutoCorr10 = New System.Windows.Forms.CheckBox()
        Me.Short10 = New System.Windows.Forms.CheckBox()
        Me.Max10 = New System.Windows.Forms.TextBox()
        Me.Min10 = New System.Windows.Forms.TextBox()
        Me.ChkAutoCorr11 = New System.Windows.Forms.CheckBox()
        Me.Short11 = New System.Windows.Forms.CheckBox()
        Me.Max11 = New System.Windows.Forms.TextBox()
        Me.Min11 = New System.Windows.Forms.TextBox()
        Me.ChkAutoCorr12 = New System.Windows.Forms.CheckBox()
        Me.Short12 = New System.Windows.Forms.CheckBox()
        Me.Max12 = New System.Windows.Forms.TextBox()
        Me.Min12 = New System.Windows.Forms.TextBox()
        Me.Lev11 = New System.Windows.Forms.NumericUpDown()
        Me.Lev10 = New System.Windows.Forms.NumericUpDown()
        Me.Lev9 = New System.Windows.Forms.NumericUpDown()
        Me.Lev8 = New System.Windows.Forms.NumericUpDown()
        Me.Lev7 = New System.Windows.Forms.NumericUpDown()
        Me.Lev6 = New System.Windows.Forms.NumericUpDown()
        Me.Lev5 = New System.Windows.Forms.NumericUpDown()
        Me.Lev4 = New System.Windows.Forms.NumericUpDown()
        Me.Lev3 = New System.Windows.Forms.NumericUpDown()
        Me.Lev2 = New System.Windows.Forms.NumericUpDown()
        Me.Lev1 = New System.Windows.Forms.NumericUpDown()
        Me.RiskChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.TreeViewRisk = New System.Windows.Forms.TreeView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cb_Crncy = New System.Windows.Forms.ComboBox()
        Me.Lev12 = New System.Windows.Forms.NumericUpDown()
        Me.MinRet = New System.Windows.Forms.TextBox()
        Me.ShortfallProb = New System.Windows.Forms.TextBox()
        Me.SFperiodNum = New System.Windows.Forms.TextBox()
        Me.SFexpRet = New System.Windows.Forms.TextBox()
        Me.TxtAvgRet = New System.Windows.Forms.TextBox()
        Me.TxtAvgVol = New System.Windows.Forms.TextBox()
        Me.ComboMainPtf = New System.Windows.Forms.ComboBox()
        Me.UserSelectedMkts = New System.Windows.Forms.CheckedListBox()
        Me.FilterCrncy = New System.Windows.Forms.ComboBox()
        Me.FilterClass = New System.Windows.Forms.ComboBox()
        Me.FilterRegion = New System.Windows.Forms.ComboBox()
        Me.ComboAsset12 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset11 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset10 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset9 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset8 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset7 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset6 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset5 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset4 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset3 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset2 = New System.Windows.Forms.ComboBox()
        Me.ComboAsset1 = New System.Windows.Forms.ComboBox()
        Me.Flag12 = New System.Windows.Forms.PictureBox()
        Me.Flag11 = New System.Windows.Forms.PictureBox()
        Me.Flag10 = New System.Windows.Forms.PictureBox()
        Me.Flag9 = New System.Windows.Forms.PictureBox()
        Me.Flag8 = New System.Windows.Forms.PictureBox()
        Me.Flag7 = New System.Windows.Forms.PictureBox()
        Me.Flag6 = New System.Windows.Forms.PictureBox()
        Me.Flag5 = New System.Windows.Forms.PictureBox()
        Me.Flag4 = New System.Windows.Forms.PictureBox()
        Me.Flag3 = New System.Windows.Forms.PictureBox()
        Me.Flag2 = New System.Windows.Forms.PictureBox()
        Me.Flag1 = New System.Windows.Forms.PictureBox()
        Me.PB_Auto1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.SubAllocation = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.BtnSaveFrontier = New System.Windows.Forms.Button()
        Me.BtnLoadFrontier = New System.Windows.Forms.Button()
        Me.BtnXls = New System.Windows.Forms.Button()
        Me.RemoveFromAvg = New System.Windows.Forms.Button()
        Me.AddToAvg = New System.Windows.Forms.Button()
        Me.ComboPrevisioni = New System.Windows.Forms.ComboBox()
        Me.PortVAR = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.btnBG = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.GridAllocations = New System.Windows.Forms.DataGridView()
        Me.LblTtlSim = New System.Windows.Forms.Label()
        Me.AutoStep = New System.Windows.Forms.CheckBox()
        Me.DataGridAuto = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Domestic = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.FX = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridRisk = New System.Windows.Forms.DataGridView()
        Me.MarketCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AssetClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Crncy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Risk = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Dur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rtg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MktType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TxtSimulazioni = New System.Windows.Forms.Label()
        Me.TxtNumOfMkts = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DataGridMarkets = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TxtStepSize = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Panel_A = New System.Windows.Forms.Panel()
        Me.btnReturns = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Check12 = New System.Windows.Forms.CheckBox()
        Me.Check11 = New System.Windows.Forms.CheckBox()
        Me.Check10 = New System.Windows.Forms.CheckBox()
        Me.Check9 = New System.Windows.Forms.CheckBox()
        Me.Check8 = New System.Windows.Forms.CheckBox()
        Me.Check7 = New System.Windows.Forms.CheckBox()
        Me.Check6 = New System.Windows.Forms.CheckBox()
        Me.Check5 = New System.Windows.Forms.CheckBox()
        Me.Check4 = New System.Windows.Forms.CheckBox()
        Me.Check3 = New System.Windows.Forms.CheckBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.ComboClass12 = New System.Windows.Forms.ComboBox()
        Me.Status12 = New System.Windows.Forms.PictureBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.ComboClass11 = New System.Windows.Forms.ComboBox()
        Me.Status11 = New System.Windows.Forms.PictureBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.ComboClass10 = New System.Windows.Forms.ComboBox()
        Me.Status10 = New System.Windows.Forms.PictureBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.ComboClass9 = New System.Windows.Forms.ComboBox()
        Me.Status9 = New System.Windows.Forms.PictureBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.ComboClass8 = New System.Windows.Forms.ComboBox()
        Me.Status8 = New System.Windows.Forms.PictureBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.ComboClass7 = New System.Windows.Forms.ComboBox()
        Me.Status7 = New System.Windows.Forms.PictureBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.ComboClass6 = New System.Windows.Forms.ComboBox()
        Me.Status6 = New System.Windows.Forms.PictureBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Status5 = New System.Windows.Forms.PictureBox()
        Me.ComboClass5 = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Status4 = New System.Windows.Forms.PictureBox()
        Me.ComboClass4 = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Status3 = New System.Windows.Forms.PictureBox()
        Me.ComboClass3 = New System.Windows.Forms.ComboBox()
        Me.Panel_6 = New System.Windows.Forms.Panel()
        Me.AutoCorr6 = New System.Windows.Forms.TextBox()
        Me.PB_Auto6 = New System.Windows.Forms.PictureBox()
        Me.Vol6 = New System.Windows.Forms.TextBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Ret6 = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Resize6 = New System.Windows.Forms.PictureBox()
        Me.LblResize6 = New System.Windows.Forms.Label()
        Me.Check2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Status2 = New System.Windows.Forms.PictureBox()
        Me.ComboClass2 = New System.Windows.Forms.ComboBox()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Status1 = New System.Windows.Forms.PictureBox()
        Me.ComboClass1 = New System.Windows.Forms.ComboBox()
        Me.Panel_1 = New System.Windows.Forms.Panel()
        Me.AutoCorr1 = New System.Windows.Forms.TextBox()
        Me.Vol1 = New System.Windows.Forms.TextBox()
        Me.Ret1 = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Resize1 = New System.Windows.Forms.PictureBox()
        Me.LblResize1 = New System.Windows.Forms.Label()
        Me.Panel_12 = New System.Windows.Forms.Panel()
        Me.AutoCorr12 = New System.Windows.Forms.TextBox()
        Me.PB_Auto12 = New System.Windows.Forms.PictureBox()
        Me.Vol12 = New System.Windows.Forms.TextBox()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.Ret12 = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Resize12 = New System.Windows.Forms.PictureBox()
        Me.LblResize12 = New System.Windows.Forms.Label()
        Me.Panel_11 = New System.Windows.Forms.Panel()
        Me.AutoCorr11 = New System.Windows.Forms.TextBox()
        Me.PB_Auto11 = New System.Windows.Forms.PictureBox()
        Me.Vol11 = New System.Windows.Forms.TextBox()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.Ret11 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Resize11 = New System.Windows.Forms.PictureBox()
        Me.LblResize11 = New System.Windows.Forms.Label()
        Me.Panel_10 = New System.Windows.Forms.Panel()
        Me.AutoCorr10 = New System.Windows.Forms.TextBox()
        Me.PB_Auto10 = New System.Windows.Forms.PictureBox()
        Me.Vol10 = New System.Windows.Forms.TextBox()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Ret10 = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Resize10 = New System.Windows.Forms.PictureBox()
        Me.LblResize10 = New System.Windows.Forms.Label()
        Me.Panel_9 = New System.Windows.Forms.Panel()
        Me.AutoCorr9 = New System.Windows.Forms.TextBox()
        Me.PB_Auto9 = New System.Windows.Forms.PictureBox()
        Me.Vol9 = New System.Windows.Forms.TextBox()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.Ret9 = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Resize9 = New System.Windows.Forms.PictureBox()
        Me.LblResize9 = New System.Windows.Forms.Label()
        Me.Panel_8 = New System.Windows.Forms.Panel()
        Me.AutoCorr8 = New System.Windows.Forms.TextBox()
        Me.PB_Auto8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Ret8 = New System.Windows.Forms.TextBox()
        Me.Vol8 = New System.Windows.Forms.TextBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Resize8 = New System.Windows.Forms.PictureBox()
        Me.LblResize8 = New System.Windows.Forms.Label()
        Me.Panel_7 = New System.Windows.Forms.Panel()
        Me.AutoCorr7 = New System.Windows.Forms.TextBox()
        Me.PB_Auto7 = New System.Windows.Forms.PictureBox()
        Me.Vol7 = New System.Windows.Forms.TextBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Ret7 = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Resize7 = New System.Windows.Forms.PictureBox()
        Me.LblResize7 = New System.Windows.Forms.Label()
        Me.Panel_5 = New System.Windows.Forms.Panel()
        Me.AutoCorr5 = New System.Windows.Forms.TextBox()
        Me.PB_Auto5 = New System.Windows.Forms.PictureBox()
        Me.Vol5 = New System.Windows.Forms.TextBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Ret5 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Resize5 = New System.Windows.Forms.PictureBox()
        Me.LblResize5 = New System.Windows.Forms.Label()
        Me.Panel_4 = New System.Windows.Forms.Panel()
        Me.AutoCorr4 = New System.Windows.Forms.TextBox()
        Me.PB_Auto4 = New System.Windows.Forms.PictureBox()
        Me.Vol4 = New System.Windows.Forms.TextBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Ret4 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Resize4 = New System.Windows.Forms.PictureBox()
        Me.LblResize4 = New System.Windows.Forms.Label()
        Me.Panel_3 = New System.Windows.Forms.Panel()
        Me.AutoCorr3 = New System.Windows.Forms.TextBox()
        Me.PB_Auto3 = New System.Windows.Forms.PictureBox()
        Me.Vol3 = New System.Windows.Forms.TextBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Ret3 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Resize3 = New System.Windows.Forms.PictureBox()
        Me.LblResize3 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel_2 = New System.Windows.Forms.Panel()
        Me.AutoCorr2 = New System.Windows.Forms.TextBox()
        Me.PB_Auto2 = New System.Windows.Forms.PictureBox()
        Me.Vol2 = New System.Windows.Forms.TextBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Ret2 = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Resize2 = New System.Windows.Forms.PictureBox()
        Me.LblResize2 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Panel_B = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GridAlternatives = New System.Windows.Forms.DataGridView()
        Me.Icona = New System.Windows.Forms.DataGridViewImageColumn()
        Me.NomeMercato = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Power = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Valuta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GeoArea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblVariable = New System.Windows.Forms.Label()
        Me.lblFixed = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.DataGridRho = New System.Windows.Forms.DataGridView()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.AutocorrAdj = New System.Windows.Forms.CheckBox()
        Me.CheckPositive = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.GridDetails = New System.Windows.Forms.DataGridView()
        Me.MarketNAme = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Weight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Position = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Exposure = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.ImgP7R3 = New System.Windows.Forms.PictureBox()
        Me.ImgP7R2 = New System.Windows.Forms.PictureBox()
        Me.ImgP7R1 = New System.Windows.Forms.PictureBox()
        Me.ImgP6R3 = New System.Windows.Forms.PictureBox()
        Me.ImgP6R2 = New System.Windows.Forms.PictureBox()
        Me.ImgP6R1 = New System.Windows.Forms.PictureBox()
        Me.ImgP5R3 = New System.Windows.Forms.PictureBox()
        Me.ImgP5R2 = New System.Windows.Forms.PictureBox()
        Me.ImgP5R1 = New System.Windows.Forms.PictureBox()
        Me.ImgP4R3 = New System.Windows.Forms.PictureBox()
        Me.ImgP4R2 = New System.Windows.Forms.PictureBox()
        Me.ImgP4R1 = New System.Windows.Forms.PictureBox()
        Me.ImgP3R3 = New System.Windows.Forms.PictureBox()
        Me.ImgP3R2 = New System.Windows.Forms.PictureBox()
        Me.ImgP3R1 = New System.Windows.Forms.PictureBox()
        Me.ImgP2R3 = New System.Windows.Forms.PictureBox()
        Me.ImgP2R2 = New System.Windows.Forms.PictureBox()
        Me.ImgP2R1 = New System.Windows.Forms.PictureBox()
        Me.ImgP1R3 = New System.Windows.Forms.PictureBox()
        Me.ImgP1R2 = New System.Windows.Forms.PictureBox()
        Me.ImgP1R1 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk7 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk6 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk5 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk4 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk3 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk2 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk1 = New System.Windows.Forms.PictureBox()
        Me.LblP7 = New System.Windows.Forms.Label()
        Me.LblP6 = New System.Windows.Forms.Label()
        Me.LblP5 = New System.Windows.Forms.Label()
        Me.LblP4 = New System.Windows.Forms.Label()
        Me.LblP3 = New System.Windows.Forms.Label()
        Me.LblP2 = New System.Windows.Forms.Label()
        Me.LblP1 = New System.Windows.Forms.Label()
        Me.TreeRisk = New System.Windows.Forms.TreeView()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GridAverage = New System.Windows.Forms.DataGridView()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.SFperiodLen = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CbFreq = New System.Windows.Forms.ComboBox()
        Me.CbConfidence = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.P7lbl = New System.Windows.Forms.Label()
        Me.P6lbl = New System.Windows.Forms.Label()
        Me.P5lbl = New System.Windows.Forms.Label()
        Me.P4lbl = New System.Windows.Forms.Label()
        Me.P3lbl = New System.Windows.Forms.Label()
        Me.P2lbl = New System.Windows.Forms.Label()
        Me.P1lbl = New System.Windows.Forms.Label()
        Me.TreeAvgWghts = New System.Windows.Forms.TreeView()
        Me.TreeAvgContrib = New System.Windows.Forms.TreeView()
        Me.AvgP7 = New System.Windows.Forms.PictureBox()
        Me.AvgP6 = New System.Windows.Forms.PictureBox()
        Me.AvgP5 = New System.Windows.Forms.PictureBox()
        Me.AvgP4 = New System.Windows.Forms.PictureBox()
        Me.AvgP3 = New System.Windows.Forms.PictureBox()
        Me.AvgP2 = New System.Windows.Forms.PictureBox()
        Me.AvgP1 = New System.Windows.Forms.PictureBox()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.EFChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.MenuChart = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToFavorite = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.GridPortfolios = New System.Windows.Forms.DataGridView()
        Me.SaveFileOptp = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileOptp = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileAuto = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileCldb = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileClrp = New System.Windows.Forms.OpenFileDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.BG_Frontiera = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.Lev11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lev10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lev9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lev8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lev7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lev6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lev5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lev4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lev3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lev2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lev1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RiskChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Lev12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Auto1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.GridAllocations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridRisk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridMarkets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.Panel_A.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.Status12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        CType(Me.Status11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.Status10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.Status9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        CType(Me.Status8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.Status7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.Status6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.Status5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.Status4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.Status3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_6.SuspendLayout()
        CType(Me.PB_Auto6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.Status2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Status1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_1.SuspendLayout()
        CType(Me.Resize1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_12.SuspendLayout()
        CType(Me.PB_Auto12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_11.SuspendLayout()
        CType(Me.PB_Auto11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_10.SuspendLayout()
        CType(Me.PB_Auto10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_9.SuspendLayout()
        CType(Me.PB_Auto9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_8.SuspendLayout()
        CType(Me.PB_Auto8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_7.SuspendLayout()
        CType(Me.PB_Auto7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_5.SuspendLayout()
        CType(Me.PB_Auto5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_4.SuspendLayout()
        CType(Me.PB_Auto4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_3.SuspendLayout()
        CType(Me.PB_Auto3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_2.SuspendLayout()
        CType(Me.PB_Auto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resize2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.Panel_B.SuspendLayout()
        CType(Me.GridAlternatives, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridRho, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        CType(Me.GridDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage14.SuspendLayout()
        CType(Me.ImgP7R3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP7R2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP7R1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP6R3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP6R2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP6R1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP5R3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP5R2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP5R1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP4R3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP4R2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP4R1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP3R3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP3R2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP3R1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP2R3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP2R2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP2R1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP1R3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP1R2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgP1R1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.GridAverage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.AvgP7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgP6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgP5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AvgP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl3.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.EFChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuChart.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        CType(Me.GridPortfolios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileMkts
        '
        Me.OpenFileMkts.DefaultExt = "mkdb"
        Me.OpenFileMkts.Filter = "Markets db file (*.mkdb)|*.mkdb"
        Me.OpenFileMkts.InitialDirectory = "c:\"
        Me.OpenFileMkts.Title = "Select a valid MarketDB file"
        '
        'OpenFileEfrv
        '
        Me.OpenFileEfrv.DefaultExt = "efrv"
        Me.OpenFileEfrv.Filter = "Returns and vols file (*.efrv)|*.efrv"
        Me.OpenFileEfrv.InitialDirectory = "c:\"
        Me.OpenFileEfrv.Title = "Select a valid Returns and Volatilities file"
        '
        'OpenFileRfct
        '
        Me.OpenFileRfct.DefaultExt = "rfct"
        Me.OpenFileRfct.Filter = "Correlation file (*.rfct)|*.rfct"
        Me.OpenFileRfct.InitialDirectory = "c:\"
        Me.OpenFileRfct.Title = "Select a valid Correlations file"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 7000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'ChkAutoCorr1
        '
        Me.ChkAutoCorr1.AutoSize = True
        Me.ChkAutoCorr1.Location = New System.Drawing.Point(26, 68)
        Me.ChkAutoCorr1.Name = "ChkAutoCorr1"
        Me.ChkAutoCorr1.Size = New System.Drawing.Size(85, 17)
        Me.ChkAutoCorr1.TabIndex = 182
        Me.ChkAutoCorr1.Text = "autocorr. adj"
        Me.ToolTip1.SetToolTip(Me.ChkAutoCorr1, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        Me.ChkAutoCorr1.UseVisualStyleBackColor = True
        '
        'Short1
        '
        Me.Short1.AutoSize = True
        Me.Short1.Location = New System.Drawing.Point(26, 91)
        Me.Short1.Name = "Short1"
        Me.Short1.Size = New System.Drawing.Size(165, 17)
        Me.Short1.TabIndex = 177
        Me.Short1.Text = "Enable funded short positions"
        Me.ToolTip1.SetToolTip(Me.Short1, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs " & _
        "or ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Me.Short1.UseVisualStyleBackColor = True
        '
        'Max1
        '
        Me.Max1.BackColor = System.Drawing.Color.Beige
        Me.Max1.Location = New System.Drawing.Point(112, 132)
        Me.Max1.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Max1.Name = "Max1"
        Me.Max1.Size = New System.Drawing.Size(45, 20)
        Me.Max1.TabIndex = 176
        Me.Max1.Text = "100%"
        Me.Max1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Max1, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posi" & _
        "tions.")
        '
        'Min1
        '
        Me.Min1.BackColor = System.Drawing.Color.Beige
        Me.Min1.Location = New System.Drawing.Point(112, 112)
        Me.Min1.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Min1.Name = "Min1"
        Me.Min1.Size = New System.Drawing.Size(45, 20)
        Me.Min1.TabIndex = 174
        Me.Min1.Text = "0%"
        Me.Min1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Min1, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posit" & _
        "ions")
        '
        'ChkAutoCorr2
        '
        Me.ChkAutoCorr2.AutoSize = True
        Me.ChkAutoCorr2.Location = New System.Drawing.Point(26, 68)
        Me.ChkAutoCorr2.Name = "ChkAutoCorr2"
        Me.ChkAutoCorr2.Size = New System.Drawing.Size(85, 17)
        Me.ChkAutoCorr2.TabIndex = 182
        Me.ChkAutoCorr2.Text = "autocorr. adj"
        Me.ToolTip1.SetToolTip(Me.ChkAutoCorr2, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        Me.ChkAutoCorr2.UseVisualStyleBackColor = True
        '
        'Short2
        '
        Me.Short2.AutoSize = True
        Me.Short2.Location = New System.Drawing.Point(26, 91)
        Me.Short2.Name = "Short2"
        Me.Short2.Size = New System.Drawing.Size(165, 17)
        Me.Short2.TabIndex = 177
        Me.Short2.Text = "Enable funded short positions"
        Me.ToolTip1.SetToolTip(Me.Short2, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs " & _
        "or ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Me.Short2.UseVisualStyleBackColor = True
        '
        'Max2
        '
        Me.Max2.BackColor = System.Drawing.Color.Beige
        Me.Max2.Location = New System.Drawing.Point(112, 132)
        Me.Max2.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Max2.Name = "Max2"
        Me.Max2.Size = New System.Drawing.Size(45, 20)
        Me.Max2.TabIndex = 176
        Me.Max2.Text = "100%"
        Me.Max2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Max2, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posi" & _
        "tions.")
        '
        'Min2
        '
        Me.Min2.BackColor = System.Drawing.Color.Beige
        Me.Min2.Location = New System.Drawing.Point(112, 112)
        Me.Min2.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Min2.Name = "Min2"
        Me.Min2.Size = New System.Drawing.Size(45, 20)
        Me.Min2.TabIndex = 174
        Me.Min2.Text = "0%"
        Me.Min2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Min2, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posit" & _
        "ions")
        '
        'ChkAutoCorr3
        '
        Me.ChkAutoCorr3.AutoSize = True
        Me.ChkAutoCorr3.Location = New System.Drawing.Point(26, 68)
        Me.ChkAutoCorr3.Name = "ChkAutoCorr3"
        Me.ChkAutoCorr3.Size = New System.Drawing.Size(85, 17)
        Me.ChkAutoCorr3.TabIndex = 182
        Me.ChkAutoCorr3.Text = "autocorr. adj"
        Me.ToolTip1.SetToolTip(Me.ChkAutoCorr3, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        Me.ChkAutoCorr3.UseVisualStyleBackColor = True
        '
        'Short3
        '
        Me.Short3.AutoSize = True
        Me.Short3.Location = New System.Drawing.Point(26, 91)
        Me.Short3.Name = "Short3"
        Me.Short3.Size = New System.Drawing.Size(165, 17)
        Me.Short3.TabIndex = 177
        Me.Short3.Text = "Enable funded short positions"
        Me.ToolTip1.SetToolTip(Me.Short3, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs " & _
        "or ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Me.Short3.UseVisualStyleBackColor = True
        '
        'Max3
        '
        Me.Max3.BackColor = System.Drawing.Color.Beige
        Me.Max3.Location = New System.Drawing.Point(112, 132)
        Me.Max3.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Max3.Name = "Max3"
        Me.Max3.Size = New System.Drawing.Size(45, 20)
        Me.Max3.TabIndex = 176
        Me.Max3.Text = "100%"
        Me.Max3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Max3, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posi" & _
        "tions.")
        '
        'Min3
        '
        Me.Min3.BackColor = System.Drawing.Color.Beige
        Me.Min3.Location = New System.Drawing.Point(112, 112)
        Me.Min3.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Min3.Name = "Min3"
        Me.Min3.Size = New System.Drawing.Size(45, 20)
        Me.Min3.TabIndex = 174
        Me.Min3.Text = "0%"
        Me.Min3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Min3, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posit" & _
        "ions")
        '
        'Min4
        '
        Me.Min4.BackColor = System.Drawing.Color.Beige
        Me.Min4.Location = New System.Drawing.Point(112, 112)
        Me.Min4.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Min4.Name = "Min4"
        Me.Min4.Size = New System.Drawing.Size(45, 20)
        Me.Min4.TabIndex = 174
        Me.Min4.Text = "0%"
        Me.Min4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Min4, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posit" & _
        "ions")
        '
        'Max4
        '
        Me.Max4.BackColor = System.Drawing.Color.Beige
        Me.Max4.Location = New System.Drawing.Point(112, 132)
        Me.Max4.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Max4.Name = "Max4"
        Me.Max4.Size = New System.Drawing.Size(45, 20)
        Me.Max4.TabIndex = 176
        Me.Max4.Text = "100%"
        Me.Max4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Max4, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posi" & _
        "tions.")
        '
        'Short4
        '
        Me.Short4.AutoSize = True
        Me.Short4.Location = New System.Drawing.Point(26, 91)
        Me.Short4.Name = "Short4"
        Me.Short4.Size = New System.Drawing.Size(165, 17)
        Me.Short4.TabIndex = 177
        Me.Short4.Text = "Enable funded short positions"
        Me.ToolTip1.SetToolTip(Me.Short4, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs " & _
        "or ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Me.Short4.UseVisualStyleBackColor = True
        '
        'ChkAutoCorr4
        '
        Me.ChkAutoCorr4.AutoSize = True
        Me.ChkAutoCorr4.Location = New System.Drawing.Point(26, 68)
        Me.ChkAutoCorr4.Name = "ChkAutoCorr4"
        Me.ChkAutoCorr4.Size = New System.Drawing.Size(85, 17)
        Me.ChkAutoCorr4.TabIndex = 182
        Me.ChkAutoCorr4.Text = "autocorr. adj"
        Me.ToolTip1.SetToolTip(Me.ChkAutoCorr4, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        Me.ChkAutoCorr4.UseVisualStyleBackColor = True
        '
        'ChkAutoCorr5
        '
        Me.ChkAutoCorr5.AutoSize = True
        Me.ChkAutoCorr5.Location = New System.Drawing.Point(26, 68)
        Me.ChkAutoCorr5.Name = "ChkAutoCorr5"
        Me.ChkAutoCorr5.Size = New System.Drawing.Size(85, 17)
        Me.ChkAutoCorr5.TabIndex = 182
        Me.ChkAutoCorr5.Text = "autocorr. adj"
        Me.ToolTip1.SetToolTip(Me.ChkAutoCorr5, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        Me.ChkAutoCorr5.UseVisualStyleBackColor = True
        '
        'Short5
        '
        Me.Short5.AutoSize = True
        Me.Short5.Location = New System.Drawing.Point(26, 91)
        Me.Short5.Name = "Short5"
        Me.Short5.Size = New System.Drawing.Size(165, 17)
        Me.Short5.TabIndex = 177
        Me.Short5.Text = "Enable funded short positions"
        Me.ToolTip1.SetToolTip(Me.Short5, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs " & _
        "or ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Me.Short5.UseVisualStyleBackColor = True
        '
        'Max5
        '
        Me.Max5.BackColor = System.Drawing.Color.Beige
        Me.Max5.Location = New System.Drawing.Point(112, 132)
        Me.Max5.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Max5.Name = "Max5"
        Me.Max5.Size = New System.Drawing.Size(45, 20)
        Me.Max5.TabIndex = 176
        Me.Max5.Text = "100%"
        Me.Max5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Max5, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posi" & _
        "tions.")
        '
        'Min5
        '
        Me.Min5.BackColor = System.Drawing.Color.Beige
        Me.Min5.Location = New System.Drawing.Point(112, 112)
        Me.Min5.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Min5.Name = "Min5"
        Me.Min5.Size = New System.Drawing.Size(45, 20)
        Me.Min5.TabIndex = 174
        Me.Min5.Text = "0%"
        Me.Min5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Min5, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posit" & _
        "ions")
        '
        'ChkAutoCorr6
        '
        Me.ChkAutoCorr6.AutoSize = True
        Me.ChkAutoCorr6.Location = New System.Drawing.Point(26, 68)
        Me.ChkAutoCorr6.Name = "ChkAutoCorr6"
        Me.ChkAutoCorr6.Size = New System.Drawing.Size(85, 17)
        Me.ChkAutoCorr6.TabIndex = 182
        Me.ChkAutoCorr6.Text = "autocorr. adj"
        Me.ToolTip1.SetToolTip(Me.ChkAutoCorr6, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        Me.ChkAutoCorr6.UseVisualStyleBackColor = True
        '
        'Short6
        '
        Me.Short6.AutoSize = True
        Me.Short6.Location = New System.Drawing.Point(26, 91)
        Me.Short6.Name = "Short6"
        Me.Short6.Size = New System.Drawing.Size(165, 17)
        Me.Short6.TabIndex = 177
        Me.Short6.Text = "Enable funded short positions"
        Me.ToolTip1.SetToolTip(Me.Short6, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs " & _
        "or ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Me.Short6.UseVisualStyleBackColor = True
        '
        'Max6
        '
        Me.Max6.BackColor = System.Drawing.Color.Beige
        Me.Max6.Location = New System.Drawing.Point(112, 132)
        Me.Max6.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Max6.Name = "Max6"
        Me.Max6.Size = New System.Drawing.Size(45, 20)
        Me.Max6.TabIndex = 176
        Me.Max6.Text = "100%"
        Me.Max6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Max6, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posi" & _
        "tions.")
        '
        'Min6
        '
        Me.Min6.BackColor = System.Drawing.Color.Beige
        Me.Min6.Location = New System.Drawing.Point(112, 112)
        Me.Min6.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Min6.Name = "Min6"
        Me.Min6.Size = New System.Drawing.Size(45, 20)
        Me.Min6.TabIndex = 174
        Me.Min6.Text = "0%"
        Me.Min6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Min6, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posit" & _
        "ions")
        '
        'ChkAutoCorr7
        '
        Me.ChkAutoCorr7.AutoSize = True
        Me.ChkAutoCorr7.Location = New System.Drawing.Point(26, 68)
        Me.ChkAutoCorr7.Name = "ChkAutoCorr7"
        Me.ChkAutoCorr7.Size = New System.Drawing.Size(85, 17)
        Me.ChkAutoCorr7.TabIndex = 182
        Me.ChkAutoCorr7.Text = "autocorr. adj"
        Me.ToolTip1.SetToolTip(Me.ChkAutoCorr7, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        Me.ChkAutoCorr7.UseVisualStyleBackColor = True
        '
        'Short7
        '
        Me.Short7.AutoSize = True
        Me.Short7.Location = New System.Drawing.Point(26, 91)
        Me.Short7.Name = "Short7"
        Me.Short7.Size = New System.Drawing.Size(165, 17)
        Me.Short7.TabIndex = 177
        Me.Short7.Text = "Enable funded short positions"
        Me.ToolTip1.SetToolTip(Me.Short7, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs " & _
        "or ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Me.Short7.UseVisualStyleBackColor = True
        '
        'Max7
        '
        Me.Max7.BackColor = System.Drawing.Color.Beige
        Me.Max7.Location = New System.Drawing.Point(112, 132)
        Me.Max7.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Max7.Name = "Max7"
        Me.Max7.Size = New System.Drawing.Size(45, 20)
        Me.Max7.TabIndex = 176
        Me.Max7.Text = "100%"
        Me.Max7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Max7, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posi" & _
        "tions.")
        '
        'Min7
        '
        Me.Min7.BackColor = System.Drawing.Color.Beige
        Me.Min7.Location = New System.Drawing.Point(112, 112)
        Me.Min7.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Min7.Name = "Min7"
        Me.Min7.Size = New System.Drawing.Size(45, 20)
        Me.Min7.TabIndex = 174
        Me.Min7.Text = "0%"
        Me.Min7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Min7, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posit" & _
        "ions")
        '
        'ChkAutoCorr8
        '
        Me.ChkAutoCorr8.AutoSize = True
        Me.ChkAutoCorr8.Location = New System.Drawing.Point(26, 68)
        Me.ChkAutoCorr8.Name = "ChkAutoCorr8"
        Me.ChkAutoCorr8.Size = New System.Drawing.Size(85, 17)
        Me.ChkAutoCorr8.TabIndex = 182
        Me.ChkAutoCorr8.Text = "autocorr. adj"
        Me.ToolTip1.SetToolTip(Me.ChkAutoCorr8, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        Me.ChkAutoCorr8.UseVisualStyleBackColor = True
        '
        'Short8
        '
        Me.Short8.AutoSize = True
        Me.Short8.Location = New System.Drawing.Point(26, 91)
        Me.Short8.Name = "Short8"
        Me.Short8.Size = New System.Drawing.Size(165, 17)
        Me.Short8.TabIndex = 177
        Me.Short8.Text = "Enable funded short positions"
        Me.ToolTip1.SetToolTip(Me.Short8, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs " & _
        "or ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Me.Short8.UseVisualStyleBackColor = True
        '
        'Max8
        '
        Me.Max8.BackColor = System.Drawing.Color.Beige
        Me.Max8.Location = New System.Drawing.Point(112, 132)
        Me.Max8.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Max8.Name = "Max8"
        Me.Max8.Size = New System.Drawing.Size(45, 20)
        Me.Max8.TabIndex = 176
        Me.Max8.Text = "100%"
        Me.Max8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Max8, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posi" & _
        "tions.")
        '
        'Min8
        '
        Me.Min8.BackColor = System.Drawing.Color.Beige
        Me.Min8.Location = New System.Drawing.Point(112, 112)
        Me.Min8.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Min8.Name = "Min8"
        Me.Min8.Size = New System.Drawing.Size(45, 20)
        Me.Min8.TabIndex = 174
        Me.Min8.Text = "0%"
        Me.Min8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Min8, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short posit" & _
        "ions")
        '
        'ChkAutoCorr9
        '
        Me.ChkAutoCorr9.AutoSize = True
        Me.ChkAutoCorr9.Location = New System.Drawing.Point(26, 68)
        Me.ChkAutoCorr9.Name = "ChkAutoCorr9"
        Me.ChkAutoCorr9.Size = New System.Drawing.Size(85, 17)
        Me.ChkAutoCorr9.TabIndex = 182
        Me.ChkAutoCorr9.Text = "autocorr. adj"
        Me.ToolTip1.SetToolTip(Me.ChkAutoCorr9, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        Me.ChkAutoCorr9.UseVisualStyleBackColor = True
        '
        'Short9
        '
        Me.Short9.AutoSize = True
        Me.Short9.Location = New System.Drawing.Point(26, 91)
        Me.Short9.Name = "Short9"
        Me.Short9.Size = New System.Drawing.Size(165, 17)
        Me.Short9.TabIndex = 177
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
End Class
