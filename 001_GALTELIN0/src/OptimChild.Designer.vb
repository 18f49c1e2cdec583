Partial Class OptimChild
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend6 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea7 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend7 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim ChartArea8 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend8 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptimChild))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblDivPower = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblNewExpVolBis = New System.Windows.Forms.Label()
        Me.lblNewExpRetBis = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.LblExpVol = New System.Windows.Forms.Label()
        Me.LblExpRet = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TreeMain = New System.Windows.Forms.TreeView()
        Me.ListMain = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.OpenFileMkts = New System.Windows.Forms.OpenFileDialog()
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
        Me.OpenFileEfrv = New System.Windows.Forms.OpenFileDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.ComboConf = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TreeCanditate = New System.Windows.Forms.TreeView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblR3P1 = New System.Windows.Forms.Label()
        Me.lblR3P2 = New System.Windows.Forms.Label()
        Me.lblR3P3 = New System.Windows.Forms.Label()
        Me.lblR3P4 = New System.Windows.Forms.Label()
        Me.lblR3P5 = New System.Windows.Forms.Label()
        Me.lblR3P6 = New System.Windows.Forms.Label()
        Me.lblR3P7 = New System.Windows.Forms.Label()
        Me.lblR2P1 = New System.Windows.Forms.Label()
        Me.lblR2P2 = New System.Windows.Forms.Label()
        Me.lblR2P3 = New System.Windows.Forms.Label()
        Me.lblR2P4 = New System.Windows.Forms.Label()
        Me.lblR2P5 = New System.Windows.Forms.Label()
        Me.lblR2P6 = New System.Windows.Forms.Label()
        Me.lblR2P7 = New System.Windows.Forms.Label()
        Me.lblR1P1 = New System.Windows.Forms.Label()
        Me.lblR1P2 = New System.Windows.Forms.Label()
        Me.lblR1P3 = New System.Windows.Forms.Label()
        Me.lblR1P4 = New System.Windows.Forms.Label()
        Me.lblR1P5 = New System.Windows.Forms.Label()
        Me.lblR1P6 = New System.Windows.Forms.Label()
        Me.lblR1P7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblP1 = New System.Windows.Forms.Label()
        Me.LblP2 = New System.Windows.Forms.Label()
        Me.LblP3 = New System.Windows.Forms.Label()
        Me.LblP4 = New System.Windows.Forms.Label()
        Me.LblP5 = New System.Windows.Forms.Label()
        Me.LblP6 = New System.Windows.Forms.Label()
        Me.LblP7 = New System.Windows.Forms.Label()
        Me.btnSuitTest = New System.Windows.Forms.Button()
        Me.cb_Crncy = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ImgRisk3 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk1 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk2 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk4 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk5 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk6 = New System.Windows.Forms.PictureBox()
        Me.ImgRisk7 = New System.Windows.Forms.PictureBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.MR_Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.ClassChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CrncyChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GeoChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.VarChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.ChartCone = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.ChartXY = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.DiversChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lblNewExpVol = New System.Windows.Forms.Label()
        Me.lblNewExpRet = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.BtnClear = New System.Windows.Forms.Button()
        Me.BtnSubAllocation = New System.Windows.Forms.Button()
        Me.LblWait = New System.Windows.Forms.Label()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCurrMkt = New System.Windows.Forms.Label()
        Me.lblAvailable = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.lblSelected = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.ChkPositive = New System.Windows.Forms.CheckBox()
        Me.SubAssetList = New System.Windows.Forms.CheckedListBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BG_SubOptim = New System.ComponentModel.BackgroundWorker()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboPrevisioni = New System.Windows.Forms.ComboBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridMarkets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.ImgRisk3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRisk7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.MR_Chart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        CType(Me.ClassChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.CrncyChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.GeoChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.VarChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.ChartCone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.ChartXY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        CType(Me.DiversChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblDivPower)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblNewExpVolBis)
        Me.Panel1.Controls.Add(Me.lblNewExpRetBis)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.LblExpVol)
        Me.Panel1.Controls.Add(Me.LblExpRet)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TreeMain)
        Me.Panel1.Controls.Add(Me.ListMain)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(221, 515)
        Me.Panel1.TabIndex = 0
        '
        'lblDivPower
        '
        Me.lblDivPower.AutoSize = True
        Me.lblDivPower.BackColor = System.Drawing.Color.Cornsilk
        Me.lblDivPower.ForeColor = System.Drawing.Color.Black
        Me.lblDivPower.Location = New System.Drawing.Point(149, 85)
        Me.lblDivPower.MinimumSize = New System.Drawing.Size(50, 0)
        Me.lblDivPower.Name = "lblDivPower"
        Me.lblDivPower.Size = New System.Drawing.Size(50, 13)
        Me.lblDivPower.TabIndex = 14
        Me.lblDivPower.Text = "0,0%"
        Me.lblDivPower.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(28, 85)
        Me.Label16.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(124, 13)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "Potere di diversificazione"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(159, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Nuova"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(102, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Iniziale"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNewExpVolBis
        '
        Me.lblNewExpVolBis.AutoSize = True
        Me.lblNewExpVolBis.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNewExpVolBis.ForeColor = System.Drawing.Color.Black
        Me.lblNewExpVolBis.Location = New System.Drawing.Point(149, 62)
        Me.lblNewExpVolBis.MinimumSize = New System.Drawing.Size(50, 0)
        Me.lblNewExpVolBis.Name = "lblNewExpVolBis"
        Me.lblNewExpVolBis.Size = New System.Drawing.Size(50, 13)
        Me.lblNewExpVolBis.TabIndex = 10
        Me.lblNewExpVolBis.Text = "0,0%"
        Me.lblNewExpVolBis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNewExpRetBis
        '
        Me.lblNewExpRetBis.AutoSize = True
        Me.lblNewExpRetBis.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNewExpRetBis.ForeColor = System.Drawing.Color.Black
        Me.lblNewExpRetBis.Location = New System.Drawing.Point(149, 48)
        Me.lblNewExpRetBis.MinimumSize = New System.Drawing.Size(50, 0)
        Me.lblNewExpRetBis.Name = "lblNewExpRetBis"
        Me.lblNewExpRetBis.Size = New System.Drawing.Size(50, 13)
        Me.lblNewExpRetBis.TabIndex = 9
        Me.lblNewExpRetBis.Text = "0,0%"
        Me.lblNewExpRetBis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.Cornsilk
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Enabled = False
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(2, 108)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(216, 30)
        Me.TextBox1.TabIndex = 8
        Me.TextBox1.Text = "Selezionare i mercati per i quali creare una sub-asset allocation"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblExpVol
        '
        Me.LblExpVol.AutoSize = True
        Me.LblExpVol.BackColor = System.Drawing.Color.Cornsilk
        Me.LblExpVol.ForeColor = System.Drawing.Color.Black
        Me.LblExpVol.Location = New System.Drawing.Point(97, 62)
        Me.LblExpVol.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LblExpVol.Name = "LblExpVol"
        Me.LblExpVol.Size = New System.Drawing.Size(50, 13)
        Me.LblExpVol.TabIndex = 7
        Me.LblExpVol.Text = "0,0%"
        Me.LblExpVol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblExpRet
        '
        Me.LblExpRet.AutoSize = True
        Me.LblExpRet.BackColor = System.Drawing.Color.Cornsilk
        Me.LblExpRet.ForeColor = System.Drawing.Color.Black
        Me.LblExpRet.Location = New System.Drawing.Point(97, 48)
        Me.LblExpRet.MinimumSize = New System.Drawing.Size(50, 0)
        Me.LblExpRet.Name = "LblExpRet"
        Me.LblExpRet.Size = New System.Drawing.Size(50, 13)
        Me.LblExpRet.TabIndex = 6
        Me.LblExpRet.Text = "0,0%"
        Me.LblExpRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 62)
        Me.Label3.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "1y Exp. Vol."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 48)
        Me.Label2.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "1y Exp. Ret."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TreeMain
        '
        Me.TreeMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeMain.Location = New System.Drawing.Point(2, 140)
        Me.TreeMain.Name = "TreeMain"
        Me.TreeMain.Size = New System.Drawing.Size(216, 342)
        Me.TreeMain.TabIndex = 3
        '
        'ListMain
        '
        Me.ListMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListMain.FormattingEnabled = True
        Me.ListMain.Location = New System.Drawing.Point(4, 488)
        Me.ListMain.Name = "ListMain"
        Me.ListMain.Size = New System.Drawing.Size(202, 299)
        Me.ListMain.TabIndex = 2
        Me.ListMain.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(39, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ALLOCAZ. PRINCIPALE"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.SAA_main32
        Me.PictureBox1.Location = New System.Drawing.Point(4, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'OpenFileMkts
        '
        Me.OpenFileMkts.DefaultExt = "mkdb"
        Me.OpenFileMkts.Filter = "Markets db file (*.mkdb)|*.mkdb"
        Me.OpenFileMkts.InitialDirectory = "c:\"
        Me.OpenFileMkts.Title = "Select a valid MarketDB file"
        '
        'DataGridMarkets
        '
        Me.DataGridMarkets.AllowUserToAddRows = False
        Me.DataGridMarkets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridMarkets.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column10, Me.Column8, Me.Column9})
        Me.DataGridMarkets.Location = New System.Drawing.Point(52, 392)
        Me.DataGridMarkets.Name = "DataGridMarkets"
        Me.DataGridMarkets.RowHeadersVisible = False
        Me.DataGridMarkets.RowHeadersWidth = 82
        Me.DataGridMarkets.Size = New System.Drawing.Size(370, 184)
        Me.DataGridMarkets.TabIndex = 58
        Me.DataGridMarkets.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "MktCode"
        Me.Column1.MinimumWidth = 10
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 50
        '
        'Column2
        '
        Me.Column2.HeaderText = "Asset class"
        Me.Column2.MinimumWidth = 10
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 200
        '
        'Column3
        '
        Me.Column3.HeaderText = "IsGlobal"
        Me.Column3.MinimumWidth = 10
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 50
        '
        'Column4
        '
        Me.Column4.HeaderText = "Rank"
        Me.Column4.MinimumWidth = 10
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 200
        '
        'Column5
        '
        Me.Column5.HeaderText = "Description"
        Me.Column5.MinimumWidth = 10
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 200
        '
        'Column6
        '
        Me.Column6.HeaderText = "Area"
        Me.Column6.MinimumWidth = 10
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 200
        '
        'Column7
        '
        Me.Column7.HeaderText = "Crncy"
        Me.Column7.MinimumWidth = 10
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 70
        '
        'Column10
        '
        Me.Column10.HeaderText = "AsOf"
        Me.Column10.MinimumWidth = 10
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Width = 200
        '
        'Column8
        '
        Me.Column8.HeaderText = "9mExpRet"
        Me.Column8.MinimumWidth = 10
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 200
        '
        'Column9
        '
        Me.Column9.HeaderText = "1wSigma"
        Me.Column9.MinimumWidth = 10
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 200
        '
        'OpenFileEfrv
        '
        Me.OpenFileEfrv.DefaultExt = "efrv"
        Me.OpenFileEfrv.Filter = "Returns and vols file (*.efrv)|*.efrv"
        Me.OpenFileEfrv.InitialDirectory = "c:\"
        Me.OpenFileEfrv.Title = "Select a valid Returns and Volatilities file"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.ComboPrevisioni)
        Me.Panel2.Controls.Add(Me.btnPrintReport)
        Me.Panel2.Controls.Add(Me.ComboConf)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.TabControl1)
        Me.Panel2.Controls.Add(Me.lblNewExpVol)
        Me.Panel2.Controls.Add(Me.lblNewExpRet)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.btnCalc)
        Me.Panel2.Controls.Add(Me.BtnClear)
        Me.Panel2.Controls.Add(Me.BtnSubAllocation)
        Me.Panel2.Controls.Add(Me.LblWait)
        Me.Panel2.Controls.Add(Me.BtnSave)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblCurrMkt)
        Me.Panel2.Controls.Add(Me.lblAvailable)
        Me.Panel2.Controls.Add(Me.TextBox5)
        Me.Panel2.Controls.Add(Me.lblSelected)
        Me.Panel2.Controls.Add(Me.TextBox4)
        Me.Panel2.Controls.Add(Me.TextBox3)
        Me.Panel2.Controls.Add(Me.ChkPositive)
        Me.Panel2.Controls.Add(Me.SubAssetList)
        Me.Panel2.Controls.Add(Me.TextBox2)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(221, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(427, 515)
        Me.Panel2.TabIndex = 59
        '
        'btnPrintReport
        '
        Me.btnPrintReport.Image = My.Resources.Resources.PDF_24
        Me.btnPrintReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintReport.Location = New System.Drawing.Point(343, 475)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(75, 35)
        Me.btnPrintReport.TabIndex = 48
        Me.btnPrintReport.Text = "Report"
        Me.btnPrintReport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnPrintReport, "Crea un report dell'asset allocation che può" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "essere stampato, anche come pdf")
        Me.btnPrintReport.UseVisualStyleBackColor = True
        '
        'ComboConf
        '
        Me.ComboConf.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ComboConf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboConf.FormattingEnabled = True
        Me.ComboConf.Items.AddRange(New Object() {"99%", "95%", "90%", "85%", "80%", "75%"})
        Me.ComboConf.Location = New System.Drawing.Point(345, 450)
        Me.ComboConf.Name = "ComboConf"
        Me.ComboConf.Size = New System.Drawing.Size(54, 21)
        Me.ComboConf.TabIndex = 47
        Me.ComboConf.Text = "95%"
        Me.ToolTip1.SetToolTip(Me.ComboConf, "Imposta il livello di confidenza per il VAR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e per il cono di Ibbotson")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(343, 434)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(61, 13)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Confidence"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Location = New System.Drawing.Point(3, 258)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(337, 254)
        Me.TabControl1.TabIndex = 29
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TreeCanditate)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(329, 228)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Composizione"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TreeCanditate
        '
        Me.TreeCanditate.BackColor = System.Drawing.Color.FloralWhite
        Me.TreeCanditate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeCanditate.Location = New System.Drawing.Point(4, 4)
        Me.TreeCanditate.Name = "TreeCanditate"
        Me.TreeCanditate.Size = New System.Drawing.Size(321, 220)
        Me.TreeCanditate.TabIndex = 18
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblR3P1)
        Me.TabPage2.Controls.Add(Me.lblR3P2)
        Me.TabPage2.Controls.Add(Me.lblR3P3)
        Me.TabPage2.Controls.Add(Me.lblR3P4)
        Me.TabPage2.Controls.Add(Me.lblR3P5)
        Me.TabPage2.Controls.Add(Me.lblR3P6)
        Me.TabPage2.Controls.Add(Me.lblR3P7)
        Me.TabPage2.Controls.Add(Me.lblR2P1)
        Me.TabPage2.Controls.Add(Me.lblR2P2)
        Me.TabPage2.Controls.Add(Me.lblR2P3)
        Me.TabPage2.Controls.Add(Me.lblR2P4)
        Me.TabPage2.Controls.Add(Me.lblR2P5)
        Me.TabPage2.Controls.Add(Me.lblR2P6)
        Me.TabPage2.Controls.Add(Me.lblR2P7)
        Me.TabPage2.Controls.Add(Me.lblR1P1)
        Me.TabPage2.Controls.Add(Me.lblR1P2)
        Me.TabPage2.Controls.Add(Me.lblR1P3)
        Me.TabPage2.Controls.Add(Me.lblR1P4)
        Me.TabPage2.Controls.Add(Me.lblR1P5)
        Me.TabPage2.Controls.Add(Me.lblR1P6)
        Me.TabPage2.Controls.Add(Me.lblR1P7)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.LblP1)
        Me.TabPage2.Controls.Add(Me.LblP2)
        Me.TabPage2.Controls.Add(Me.LblP3)
        Me.TabPage2.Controls.Add(Me.LblP4)
        Me.TabPage2.Controls.Add(Me.LblP5)
        Me.TabPage2.Controls.Add(Me.LblP6)
        Me.TabPage2.Controls.Add(Me.LblP7)
        Me.TabPage2.Controls.Add(Me.btnSuitTest)
        Me.TabPage2.Controls.Add(Me.cb_Crncy)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.ImgRisk3)
        Me.TabPage2.Controls.Add(Me.ImgRisk1)
        Me.TabPage2.Controls.Add(Me.ImgRisk2)
        Me.TabPage2.Controls.Add(Me.ImgRisk4)
        Me.TabPage2.Controls.Add(Me.ImgRisk5)
        Me.TabPage2.Controls.Add(Me.ImgRisk6)
        Me.TabPage2.Controls.Add(Me.ImgRisk7)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(329, 228)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Appropriatezza"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblR3P1
        '
        Me.lblR3P1.AutoSize = True
        Me.lblR3P1.Location = New System.Drawing.Point(263, 74)
        Me.lblR3P1.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR3P1.Name = "lblR3P1"
        Me.lblR3P1.Size = New System.Drawing.Size(60, 13)
        Me.lblR3P1.TabIndex = 434
        Me.lblR3P1.Text = "-"
        Me.lblR3P1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR3P2
        '
        Me.lblR3P2.AutoSize = True
        Me.lblR3P2.Location = New System.Drawing.Point(263, 94)
        Me.lblR3P2.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR3P2.Name = "lblR3P2"
        Me.lblR3P2.Size = New System.Drawing.Size(60, 13)
        Me.lblR3P2.TabIndex = 435
        Me.lblR3P2.Text = "-"
        Me.lblR3P2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR3P3
        '
        Me.lblR3P3.AutoSize = True
        Me.lblR3P3.Location = New System.Drawing.Point(263, 114)
        Me.lblR3P3.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR3P3.Name = "lblR3P3"
        Me.lblR3P3.Size = New System.Drawing.Size(60, 13)
        Me.lblR3P3.TabIndex = 436
        Me.lblR3P3.Text = "-"
        Me.lblR3P3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR3P4
        '
        Me.lblR3P4.AutoSize = True
        Me.lblR3P4.Location = New System.Drawing.Point(263, 134)
        Me.lblR3P4.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR3P4.Name = "lblR3P4"
        Me.lblR3P4.Size = New System.Drawing.Size(60, 13)
        Me.lblR3P4.TabIndex = 437
        Me.lblR3P4.Text = "-"
        Me.lblR3P4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR3P5
        '
        Me.lblR3P5.AutoSize = True
        Me.lblR3P5.Location = New System.Drawing.Point(263, 153)
        Me.lblR3P5.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR3P5.Name = "lblR3P5"
        Me.lblR3P5.Size = New System.Drawing.Size(60, 13)
        Me.lblR3P5.TabIndex = 438
        Me.lblR3P5.Text = "-"
        Me.lblR3P5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR3P6
        '
        Me.lblR3P6.AutoSize = True
        Me.lblR3P6.Location = New System.Drawing.Point(263, 173)
        Me.lblR3P6.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR3P6.Name = "lblR3P6"
        Me.lblR3P6.Size = New System.Drawing.Size(60, 13)
        Me.lblR3P6.TabIndex = 439
        Me.lblR3P6.Text = "-"
        Me.lblR3P6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR3P7
        '
        Me.lblR3P7.AutoSize = True
        Me.lblR3P7.Location = New System.Drawing.Point(263, 193)
        Me.lblR3P7.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR3P7.Name = "lblR3P7"
        Me.lblR3P7.Size = New System.Drawing.Size(60, 13)
        Me.lblR3P7.TabIndex = 440
        Me.lblR3P7.Text = "-"
        Me.lblR3P7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR2P1
        '
        Me.lblR2P1.AutoSize = True
        Me.lblR2P1.Location = New System.Drawing.Point(201, 74)
        Me.lblR2P1.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR2P1.Name = "lblR2P1"
        Me.lblR2P1.Size = New System.Drawing.Size(60, 13)
        Me.lblR2P1.TabIndex = 427
        Me.lblR2P1.Text = "-"
        Me.lblR2P1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR2P2
        '
        Me.lblR2P2.AutoSize = True
        Me.lblR2P2.Location = New System.Drawing.Point(201, 94)
        Me.lblR2P2.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR2P2.Name = "lblR2P2"
        Me.lblR2P2.Size = New System.Drawing.Size(60, 13)
        Me.lblR2P2.TabIndex = 428
        Me.lblR2P2.Text = "-"
        Me.lblR2P2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR2P3
        '
        Me.lblR2P3.AutoSize = True
        Me.lblR2P3.Location = New System.Drawing.Point(201, 114)
        Me.lblR2P3.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR2P3.Name = "lblR2P3"
        Me.lblR2P3.Size = New System.Drawing.Size(60, 13)
        Me.lblR2P3.TabIndex = 429
        Me.lblR2P3.Text = "-"
        Me.lblR2P3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR2P4
        '
        Me.lblR2P4.AutoSize = True
        Me.lblR2P4.Location = New System.Drawing.Point(201, 134)
        Me.lblR2P4.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR2P4.Name = "lblR2P4"
        Me.lblR2P4.Size = New System.Drawing.Size(60, 13)
        Me.lblR2P4.TabIndex = 430
        Me.lblR2P4.Text = "-"
        Me.lblR2P4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR2P5
        '
        Me.lblR2P5.AutoSize = True
        Me.lblR2P5.Location = New System.Drawing.Point(201, 153)
        Me.lblR2P5.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR2P5.Name = "lblR2P5"
        Me.lblR2P5.Size = New System.Drawing.Size(60, 13)
        Me.lblR2P5.TabIndex = 431
        Me.lblR2P5.Text = "-"
        Me.lblR2P5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR2P6
        '
        Me.lblR2P6.AutoSize = True
        Me.lblR2P6.Location = New System.Drawing.Point(201, 173)
        Me.lblR2P6.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR2P6.Name = "lblR2P6"
        Me.lblR2P6.Size = New System.Drawing.Size(60, 13)
        Me.lblR2P6.TabIndex = 432
        Me.lblR2P6.Text = "-"
        Me.lblR2P6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR2P7
        '
        Me.lblR2P7.AutoSize = True
        Me.lblR2P7.Location = New System.Drawing.Point(201, 193)
        Me.lblR2P7.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR2P7.Name = "lblR2P7"
        Me.lblR2P7.Size = New System.Drawing.Size(60, 13)
        Me.lblR2P7.TabIndex = 433
        Me.lblR2P7.Text = "-"
        Me.lblR2P7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR1P1
        '
        Me.lblR1P1.AutoSize = True
        Me.lblR1P1.Location = New System.Drawing.Point(139, 74)
        Me.lblR1P1.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR1P1.Name = "lblR1P1"
        Me.lblR1P1.Size = New System.Drawing.Size(60, 13)
        Me.lblR1P1.TabIndex = 420
        Me.lblR1P1.Text = "-"
        Me.lblR1P1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR1P2
        '
        Me.lblR1P2.AutoSize = True
        Me.lblR1P2.Location = New System.Drawing.Point(139, 94)
        Me.lblR1P2.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR1P2.Name = "lblR1P2"
        Me.lblR1P2.Size = New System.Drawing.Size(60, 13)
        Me.lblR1P2.TabIndex = 421
        Me.lblR1P2.Text = "-"
        Me.lblR1P2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR1P3
        '
        Me.lblR1P3.AutoSize = True
        Me.lblR1P3.Location = New System.Drawing.Point(139, 114)
        Me.lblR1P3.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR1P3.Name = "lblR1P3"
        Me.lblR1P3.Size = New System.Drawing.Size(60, 13)
        Me.lblR1P3.TabIndex = 422
        Me.lblR1P3.Text = "-"
        Me.lblR1P3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR1P4
        '
        Me.lblR1P4.AutoSize = True
        Me.lblR1P4.Location = New System.Drawing.Point(139, 134)
        Me.lblR1P4.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR1P4.Name = "lblR1P4"
        Me.lblR1P4.Size = New System.Drawing.Size(60, 13)
        Me.lblR1P4.TabIndex = 423
        Me.lblR1P4.Text = "-"
        Me.lblR1P4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR1P5
        '
        Me.lblR1P5.AutoSize = True
        Me.lblR1P5.Location = New System.Drawing.Point(139, 153)
        Me.lblR1P5.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR1P5.Name = "lblR1P5"
        Me.lblR1P5.Size = New System.Drawing.Size(60, 13)
        Me.lblR1P5.TabIndex = 424
        Me.lblR1P5.Text = "-"
        Me.lblR1P5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR1P6
        '
        Me.lblR1P6.AutoSize = True
        Me.lblR1P6.Location = New System.Drawing.Point(139, 173)
        Me.lblR1P6.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR1P6.Name = "lblR1P6"
        Me.lblR1P6.Size = New System.Drawing.Size(60, 13)
        Me.lblR1P6.TabIndex = 425
        Me.lblR1P6.Text = "-"
        Me.lblR1P6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR1P7
        '
        Me.lblR1P7.AutoSize = True
        Me.lblR1P7.Location = New System.Drawing.Point(139, 193)
        Me.lblR1P7.MinimumSize = New System.Drawing.Size(60, 0)
        Me.lblR1P7.Name = "lblR1P7"
        Me.lblR1P7.Size = New System.Drawing.Size(60, 13)
        Me.lblR1P7.TabIndex = 426
        Me.lblR1P7.Text = "-"
        Me.lblR1P7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(263, 50)
        Me.Label13.MinimumSize = New System.Drawing.Size(60, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 16)
        Me.Label13.TabIndex = 419
        Me.Label13.Text = "VAR"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Value At Risk constraints")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(201, 50)
        Me.Label12.MinimumSize = New System.Drawing.Size(60, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 16)
        Me.Label12.TabIndex = 418
        Me.Label12.Text = "Volatility"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Volatility constraints")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(139, 50)
        Me.Label7.MinimumSize = New System.Drawing.Size(60, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 16)
        Me.Label7.TabIndex = 417
        Me.Label7.Text = "Allocation"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label7, "Asset allocation constraints")
        '
        'LblP1
        '
        Me.LblP1.AutoSize = True
        Me.LblP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblP1.Location = New System.Drawing.Point(9, 74)
        Me.LblP1.MinimumSize = New System.Drawing.Size(100, 0)
        Me.LblP1.Name = "LblP1"
        Me.LblP1.Size = New System.Drawing.Size(100, 13)
        Me.LblP1.TabIndex = 403
        Me.LblP1.Text = "P1 - Molto prudente"
        Me.LblP1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblP2
        '
        Me.LblP2.AutoSize = True
        Me.LblP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblP2.Location = New System.Drawing.Point(9, 94)
        Me.LblP2.MinimumSize = New System.Drawing.Size(100, 0)
        Me.LblP2.Name = "LblP2"
        Me.LblP2.Size = New System.Drawing.Size(100, 13)
        Me.LblP2.TabIndex = 404
        Me.LblP2.Text = "P2 - Prudente"
        Me.LblP2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblP3
        '
        Me.LblP3.AutoSize = True
        Me.LblP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblP3.Location = New System.Drawing.Point(9, 114)
        Me.LblP3.MinimumSize = New System.Drawing.Size(100, 0)
        Me.LblP3.Name = "LblP3"
        Me.LblP3.Size = New System.Drawing.Size(100, 13)
        Me.LblP3.TabIndex = 405
        Me.LblP3.Text = "P3 - Medio-basso"
        Me.LblP3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblP4
        '
        Me.LblP4.AutoSize = True
        Me.LblP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblP4.Location = New System.Drawing.Point(9, 134)
        Me.LblP4.MinimumSize = New System.Drawing.Size(100, 0)
        Me.LblP4.Name = "LblP4"
        Me.LblP4.Size = New System.Drawing.Size(100, 13)
        Me.LblP4.TabIndex = 406
        Me.LblP4.Text = "P4 - Rischio medio"
        Me.LblP4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblP5
        '
        Me.LblP5.AutoSize = True
        Me.LblP5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblP5.Location = New System.Drawing.Point(9, 153)
        Me.LblP5.MinimumSize = New System.Drawing.Size(100, 0)
        Me.LblP5.Name = "LblP5"
        Me.LblP5.Size = New System.Drawing.Size(100, 13)
        Me.LblP5.TabIndex = 407
        Me.LblP5.Text = "P5 - Medio-alto"
        Me.LblP5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblP6
        '
        Me.LblP6.AutoSize = True
        Me.LblP6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblP6.Location = New System.Drawing.Point(9, 173)
        Me.LblP6.MinimumSize = New System.Drawing.Size(100, 0)
        Me.LblP6.Name = "LblP6"
        Me.LblP6.Size = New System.Drawing.Size(100, 13)
        Me.LblP6.TabIndex = 408
        Me.LblP6.Text = "P6 - Rischio alto"
        Me.LblP6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblP7
        '
        Me.LblP7.AutoSize = True
        Me.LblP7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblP7.Location = New System.Drawing.Point(9, 193)
        Me.LblP7.MinimumSize = New System.Drawing.Size(100, 0)
        Me.LblP7.Name = "LblP7"
        Me.LblP7.Size = New System.Drawing.Size(100, 13)
        Me.LblP7.TabIndex = 409
        Me.LblP7.Text = "P7 - Molto alto"
        Me.LblP7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSuitTest
        '
        Me.btnSuitTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSuitTest.Location = New System.Drawing.Point(147, 9)
        Me.btnSuitTest.Name = "btnSuitTest"
        Me.btnSuitTest.Size = New System.Drawing.Size(114, 23)
        Me.btnSuitTest.TabIndex = 47
        Me.btnSuitTest.Text = "Ripeti adeguatezza"
        Me.btnSuitTest.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSuitTest.UseVisualStyleBackColor = True
        Me.btnSuitTest.Visible = False
        '
        'cb_Crncy
        '
        Me.cb_Crncy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cb_Crncy.FormattingEnabled = True
        Me.cb_Crncy.Items.AddRange(New Object() {"EUR", "USD", "GBP", "CHF", "JPY", "AUD", "BRL", "CAD", "DKK", "HKD", "INR", "KRW", "NOK", "RUB", "SEK", "SGD", "TRY", "TWD", "ZAR"})
        Me.cb_Crncy.Location = New System.Drawing.Point(83, 10)
        Me.cb_Crncy.Name = "cb_Crncy"
        Me.cb_Crncy.Size = New System.Drawing.Size(59, 21)
        Me.cb_Crncy.TabIndex = 46
        Me.cb_Crncy.Text = "EUR"
        Me.ToolTip1.SetToolTip(Me.cb_Crncy, "Base currency for suitability check")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Valuta di base:"
        '
        'ImgRisk3
        '
        Me.ImgRisk3.Location = New System.Drawing.Point(115, 113)
        Me.ImgRisk3.Name = "ImgRisk3"
        Me.ImgRisk3.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk3.TabIndex = 412
        Me.ImgRisk3.TabStop = False
        '
        'ImgRisk1
        '
        Me.ImgRisk1.Location = New System.Drawing.Point(115, 73)
        Me.ImgRisk1.Name = "ImgRisk1"
        Me.ImgRisk1.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk1.TabIndex = 410
        Me.ImgRisk1.TabStop = False
        '
        'ImgRisk2
        '
        Me.ImgRisk2.Location = New System.Drawing.Point(115, 93)
        Me.ImgRisk2.Name = "ImgRisk2"
        Me.ImgRisk2.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk2.TabIndex = 411
        Me.ImgRisk2.TabStop = False
        '
        'ImgRisk4
        '
        Me.ImgRisk4.Location = New System.Drawing.Point(115, 133)
        Me.ImgRisk4.Name = "ImgRisk4"
        Me.ImgRisk4.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk4.TabIndex = 413
        Me.ImgRisk4.TabStop = False
        '
        'ImgRisk5
        '
        Me.ImgRisk5.Location = New System.Drawing.Point(115, 152)
        Me.ImgRisk5.Name = "ImgRisk5"
        Me.ImgRisk5.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk5.TabIndex = 414
        Me.ImgRisk5.TabStop = False
        '
        'ImgRisk6
        '
        Me.ImgRisk6.Location = New System.Drawing.Point(115, 172)
        Me.ImgRisk6.Name = "ImgRisk6"
        Me.ImgRisk6.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk6.TabIndex = 415
        Me.ImgRisk6.TabStop = False
        '
        'ImgRisk7
        '
        Me.ImgRisk7.Location = New System.Drawing.Point(115, 192)
        Me.ImgRisk7.Name = "ImgRisk7"
        Me.ImgRisk7.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk7.TabIndex = 416
        Me.ImgRisk7.TabStop = False
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.MR_Chart)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(329, 228)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Rischio Mercato"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'MR_Chart
        '
        Me.MR_Chart.BorderlineColor = System.Drawing.Color.LightGray
        Me.MR_Chart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.Name = "ChartArea1"
        Me.MR_Chart.ChartAreas.Add(ChartArea1)
        Me.MR_Chart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.Name = "Legend1"
        Me.MR_Chart.Legends.Add(Legend1)
        Me.MR_Chart.Location = New System.Drawing.Point(0, 0)
        Me.MR_Chart.Name = "MR_Chart"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.MR_Chart.Series.Add(Series1)
        Me.MR_Chart.Size = New System.Drawing.Size(329, 228)
        Me.MR_Chart.TabIndex = 21
        Me.MR_Chart.Text = "Chart1"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.ClassChart)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(329, 228)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "Assets classes"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'ClassChart
        '
        Me.ClassChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.ClassChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea2.Name = "ChartArea1"
        Me.ClassChart.ChartAreas.Add(ChartArea2)
        Me.ClassChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend2.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend2.Name = "Legend1"
        Me.ClassChart.Legends.Add(Legend2)
        Me.ClassChart.Location = New System.Drawing.Point(0, 0)
        Me.ClassChart.Name = "ClassChart"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.ClassChart.Series.Add(Series2)
        Me.ClassChart.Size = New System.Drawing.Size(329, 228)
        Me.ClassChart.TabIndex = 20
        Me.ClassChart.Text = "Chart1"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CrncyChart)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(329, 228)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Valute"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CrncyChart
        '
        Me.CrncyChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.CrncyChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea3.Name = "ChartArea1"
        Me.CrncyChart.ChartAreas.Add(ChartArea3)
        Me.CrncyChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend3.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend3.Name = "Legend1"
        Me.CrncyChart.Legends.Add(Legend3)
        Me.CrncyChart.Location = New System.Drawing.Point(0, 0)
        Me.CrncyChart.Name = "CrncyChart"
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Me.CrncyChart.Series.Add(Series3)
        Me.CrncyChart.Size = New System.Drawing.Size(329, 228)
        Me.CrncyChart.TabIndex = 21
        Me.CrncyChart.Text = "Chart1"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GeoChart)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(329, 228)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Geo. Exposure"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GeoChart
        '
        Me.GeoChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.GeoChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea4.Name = "ChartArea1"
        Me.GeoChart.ChartAreas.Add(ChartArea4)
        Me.GeoChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend4.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend4.Name = "Legend1"
        Me.GeoChart.Legends.Add(Legend4)
        Me.GeoChart.Location = New System.Drawing.Point(0, 0)
        Me.GeoChart.Name = "GeoChart"
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Me.GeoChart.Series.Add(Series4)
        Me.GeoChart.Size = New System.Drawing.Size(329, 228)
        Me.GeoChart.TabIndex = 22
        Me.GeoChart.Text = "Chart2"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.VarChart)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(329, 228)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "VAR"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'VarChart
        '
        ChartArea5.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea5.AxisX.Title = "Max loss @ cofidence"
        ChartArea5.AxisY.LabelStyle.Enabled = False
        ChartArea5.AxisY.Title = "Expected return"
        ChartArea5.Name = "ChartArea1"
        Me.VarChart.ChartAreas.Add(ChartArea5)
        Me.VarChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend5.Name = "Legend1"
        Me.VarChart.Legends.Add(Legend5)
        Me.VarChart.Location = New System.Drawing.Point(0, 0)
        Me.VarChart.Name = "VarChart"
        Series5.ChartArea = "ChartArea1"
        Series5.Legend = "Legend1"
        Series5.Name = "Series1"
        Me.VarChart.Series.Add(Series5)
        Me.VarChart.Size = New System.Drawing.Size(329, 228)
        Me.VarChart.TabIndex = 36
        Me.VarChart.Text = "Chart1"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.ChartCone)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(329, 228)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Ibbotson"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'ChartCone
        '
        ChartArea6.AxisX.Crossing = 0.0R
        ChartArea6.AxisX.Interval = 4.0R
        ChartArea6.AxisX.IsLabelAutoFit = False
        ChartArea6.AxisX.LabelStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea6.AxisX.MajorGrid.Interval = 4.0R
        ChartArea6.AxisX.MajorGrid.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea6.AxisX.MinorGrid.Interval = 1.0R
        ChartArea6.AxisX.Title = "Weeks"
        ChartArea6.AxisX.TitleFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea6.AxisY.IsLabelAutoFit = False
        ChartArea6.AxisY.LabelStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea6.AxisY.LabelStyle.Format = "{0.0%}"
        ChartArea6.AxisY.MajorGrid.Interval = 0.05R
        ChartArea6.AxisY.MajorGrid.IntervalOffset = 0.0R
        ChartArea6.AxisY.MajorGrid.LineColor = System.Drawing.Color.DarkGray
        ChartArea6.AxisY.MajorTickMark.Enabled = False
        ChartArea6.AxisY.MinorGrid.Enabled = True
        ChartArea6.AxisY.MinorGrid.Interval = 0.01R
        ChartArea6.AxisY.MinorGrid.IntervalOffset = Double.NaN
        ChartArea6.AxisY.MinorGrid.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.NotSet
        ChartArea6.AxisY.MinorGrid.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.NotSet
        ChartArea6.AxisY.MinorGrid.LineColor = System.Drawing.Color.LightGray
        ChartArea6.AxisY.Title = "Expected return"
        ChartArea6.AxisY.TitleFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea6.Name = "ChartArea1"
        Me.ChartCone.ChartAreas.Add(ChartArea6)
        Me.ChartCone.Dock = System.Windows.Forms.DockStyle.Fill
        Legend6.Name = "Legend1"
        Legend6.Position.Auto = False
        Legend6.Position.Height = 25.0!
        Legend6.Position.Width = 25.0!
        Legend6.Position.X = 22.0!
        Legend6.Position.Y = 7.5!
        Me.ChartCone.Legends.Add(Legend6)
        Me.ChartCone.Location = New System.Drawing.Point(0, 0)
        Me.ChartCone.Name = "ChartCone"
        Series6.ChartArea = "ChartArea1"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series6.Legend = "Legend1"
        Series6.Name = "Expected"
        Series7.ChartArea = "ChartArea1"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series7.Legend = "Legend1"
        Series7.Name = "Best"
        Series8.ChartArea = "ChartArea1"
        Series8.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series8.Legend = "Legend1"
        Series8.Name = "Worst"
        Me.ChartCone.Series.Add(Series6)
        Me.ChartCone.Series.Add(Series7)
        Me.ChartCone.Series.Add(Series8)
        Me.ChartCone.Size = New System.Drawing.Size(329, 228)
        Me.ChartCone.TabIndex = 1
        Me.ChartCone.Text = "Chart1"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.ChartXY)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(329, 228)
        Me.TabPage8.TabIndex = 9
        Me.TabPage8.Text = "Risk/Return"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'ChartXY
        '
        ChartArea7.AxisX.Crossing = 0.0R
        ChartArea7.AxisX.IsLabelAutoFit = False
        ChartArea7.AxisX.LabelStyle.Enabled = False
        ChartArea7.AxisX.LabelStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea7.AxisX.LabelStyle.IsEndLabelVisible = False
        ChartArea7.AxisX.MajorGrid.Interval = 4.0R
        ChartArea7.AxisX.MajorGrid.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea7.AxisX.MinorGrid.Interval = 1.0R
        ChartArea7.AxisX.Title = "Expected volatility"
        ChartArea7.AxisX.TitleFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea7.AxisX2.LabelStyle.Enabled = False
        ChartArea7.AxisX2.LabelStyle.IsEndLabelVisible = False
        ChartArea7.AxisY.IsLabelAutoFit = False
        ChartArea7.AxisY.LabelStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea7.AxisY.LabelStyle.Format = "{0.0%}"
        ChartArea7.AxisY.MajorGrid.Interval = 0.05R
        ChartArea7.AxisY.MajorGrid.IntervalOffset = 0.0R
        ChartArea7.AxisY.MajorGrid.LineColor = System.Drawing.Color.DarkGray
        ChartArea7.AxisY.MajorTickMark.Enabled = False
        ChartArea7.AxisY.MinorGrid.Enabled = True
        ChartArea7.AxisY.MinorGrid.Interval = 0.01R
        ChartArea7.AxisY.MinorGrid.IntervalOffset = Double.NaN
        ChartArea7.AxisY.MinorGrid.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.NotSet
        ChartArea7.AxisY.MinorGrid.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.NotSet
        ChartArea7.AxisY.MinorGrid.LineColor = System.Drawing.Color.LightGray
        ChartArea7.AxisY.Title = "Expected return"
        ChartArea7.AxisY.TitleFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea7.Name = "ChartArea1"
        Me.ChartXY.ChartAreas.Add(ChartArea7)
        Me.ChartXY.Dock = System.Windows.Forms.DockStyle.Fill
        Legend7.Name = "Legend1"
        Legend7.Position.Auto = False
        Legend7.Position.Height = 25.0!
        Legend7.Position.Width = 25.0!
        Legend7.Position.X = 22.0!
        Legend7.Position.Y = 7.5!
        Me.ChartXY.Legends.Add(Legend7)
        Me.ChartXY.Location = New System.Drawing.Point(0, 0)
        Me.ChartXY.Name = "ChartXY"
        Me.ChartXY.Size = New System.Drawing.Size(329, 228)
        Me.ChartXY.TabIndex = 2
        Me.ChartXY.Text = "Chart1"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.DiversChart)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(329, 228)
        Me.TabPage10.TabIndex = 10
        Me.TabPage10.Text = "Diversificazione"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'DiversChart
        '
        ChartArea8.Name = "ChartArea1"
        Me.DiversChart.ChartAreas.Add(ChartArea8)
        Me.DiversChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend8.Name = "Legend1"
        Me.DiversChart.Legends.Add(Legend8)
        Me.DiversChart.Location = New System.Drawing.Point(0, 0)
        Me.DiversChart.Name = "DiversChart"
        Series9.ChartArea = "ChartArea1"
        Series9.Legend = "Legend1"
        Series9.Name = "Series1"
        Me.DiversChart.Series.Add(Series9)
        Me.DiversChart.Size = New System.Drawing.Size(329, 228)
        Me.DiversChart.TabIndex = 0
        Me.DiversChart.Text = "Chart1"
        '
        'lblNewExpVol
        '
        Me.lblNewExpVol.AutoSize = True
        Me.lblNewExpVol.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNewExpVol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewExpVol.ForeColor = System.Drawing.Color.Black
        Me.lblNewExpVol.Location = New System.Drawing.Point(346, 378)
        Me.lblNewExpVol.MinimumSize = New System.Drawing.Size(50, 0)
        Me.lblNewExpVol.Name = "lblNewExpVol"
        Me.lblNewExpVol.Size = New System.Drawing.Size(50, 15)
        Me.lblNewExpVol.TabIndex = 28
        Me.lblNewExpVol.Text = "0,0%"
        Me.lblNewExpVol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNewExpRet
        '
        Me.lblNewExpRet.AutoSize = True
        Me.lblNewExpRet.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNewExpRet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewExpRet.ForeColor = System.Drawing.Color.Black
        Me.lblNewExpRet.Location = New System.Drawing.Point(346, 337)
        Me.lblNewExpRet.MinimumSize = New System.Drawing.Size(50, 0)
        Me.lblNewExpRet.Name = "lblNewExpRet"
        Me.lblNewExpRet.Size = New System.Drawing.Size(50, 15)
        Me.lblNewExpRet.TabIndex = 13
        Me.lblNewExpRet.Text = "0,0%"
        Me.lblNewExpRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(341, 360)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(63, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "1y Exp. Vol."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(341, 320)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 13)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "1y Exp. Ret."
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCalc
        '
        Me.btnCalc.Image = My.Resources.Resources.calculator16
        Me.btnCalc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCalc.Location = New System.Drawing.Point(343, 283)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(75, 33)
        Me.btnCalc.TabIndex = 27
        Me.btnCalc.Text = " CALC"
        Me.btnCalc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnCalc, "Calcola rendimento e volatilità attesi" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "per l'asset allocation corrente")
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'BtnClear
        '
        Me.BtnClear.Image = My.Resources.Resources.remove
        Me.BtnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClear.Location = New System.Drawing.Point(343, 258)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Size = New System.Drawing.Size(75, 25)
        Me.BtnClear.TabIndex = 26
        Me.BtnClear.Text = "Cancella"
        Me.BtnClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnClear, "Elimina l'asset allocation corrente" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e permette di ricominciare il processo")
        Me.BtnClear.UseVisualStyleBackColor = True
        '
        'BtnSubAllocation
        '
        Me.BtnSubAllocation.Image = My.Resources.Resources.process_accept
        Me.BtnSubAllocation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSubAllocation.Location = New System.Drawing.Point(19, 195)
        Me.BtnSubAllocation.Name = "BtnSubAllocation"
        Me.BtnSubAllocation.Size = New System.Drawing.Size(150, 32)
        Me.BtnSubAllocation.TabIndex = 25
        Me.BtnSubAllocation.Text = "Calcola sub-allocazione"
        Me.BtnSubAllocation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSubAllocation.UseVisualStyleBackColor = True
        '
        'LblWait
        '
        Me.LblWait.AutoSize = True
        Me.LblWait.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblWait.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblWait.Location = New System.Drawing.Point(304, 202)
        Me.LblWait.Name = "LblWait"
        Me.LblWait.Size = New System.Drawing.Size(0, 13)
        Me.LblWait.TabIndex = 23
        '
        'BtnSave
        '
        Me.BtnSave.Image = My.Resources.Resources.save_16
        Me.BtnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSave.Location = New System.Drawing.Point(343, 398)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(75, 30)
        Me.BtnSave.TabIndex = 22
        Me.BtnSave.Text = " SALVA"
        Me.BtnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnSave, "Salva l'asset allocation corrente")
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(10, 240)
        Me.Label5.MinimumSize = New System.Drawing.Size(284, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(284, 17)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "ASSET ALLOCATION FINALE"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCurrMkt
        '
        Me.lblCurrMkt.AutoSize = True
        Me.lblCurrMkt.BackColor = System.Drawing.Color.FloralWhite
        Me.lblCurrMkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrMkt.ForeColor = System.Drawing.Color.DimGray
        Me.lblCurrMkt.Location = New System.Drawing.Point(45, 42)
        Me.lblCurrMkt.MinimumSize = New System.Drawing.Size(20, 0)
        Me.lblCurrMkt.Name = "lblCurrMkt"
        Me.lblCurrMkt.Size = New System.Drawing.Size(35, 13)
        Me.lblCurrMkt.TabIndex = 15
        Me.lblCurrMkt.Text = "titolo"
        '
        'lblAvailable
        '
        Me.lblAvailable.AutoSize = True
        Me.lblAvailable.BackColor = System.Drawing.Color.Gainsboro
        Me.lblAvailable.ForeColor = System.Drawing.Color.Black
        Me.lblAvailable.Location = New System.Drawing.Point(112, 172)
        Me.lblAvailable.MinimumSize = New System.Drawing.Size(35, 0)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(35, 13)
        Me.lblAvailable.TabIndex = 10
        Me.lblAvailable.Text = "12"
        Me.lblAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.FloralWhite
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox5.Enabled = False
        Me.TextBox5.ForeColor = System.Drawing.Color.Black
        Me.TextBox5.Location = New System.Drawing.Point(19, 172)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(90, 13)
        Me.TextBox5.TabIndex = 14
        Me.TextBox5.Text = "Mercati disponibili"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox5.WordWrap = False
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.BackColor = System.Drawing.Color.Gainsboro
        Me.lblSelected.ForeColor = System.Drawing.Color.Black
        Me.lblSelected.Location = New System.Drawing.Point(112, 158)
        Me.lblSelected.MinimumSize = New System.Drawing.Size(35, 0)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(35, 13)
        Me.lblSelected.TabIndex = 9
        Me.lblSelected.Text = "0"
        Me.lblSelected.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.FloralWhite
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox4.Enabled = False
        Me.TextBox4.ForeColor = System.Drawing.Color.Black
        Me.TextBox4.Location = New System.Drawing.Point(19, 158)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(90, 13)
        Me.TextBox4.TabIndex = 13
        Me.TextBox4.Text = "Mercati scelti"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox4.WordWrap = False
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.FloralWhite
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox3.Enabled = False
        Me.TextBox3.ForeColor = System.Drawing.Color.Black
        Me.TextBox3.Location = New System.Drawing.Point(31, 116)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(118, 34)
        Me.TextBox3.TabIndex = 12
        Me.TextBox3.Text = "Escludi i mercati con rendimenti attesi negativi"
        '
        'ChkPositive
        '
        Me.ChkPositive.AutoSize = True
        Me.ChkPositive.Checked = True
        Me.ChkPositive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkPositive.Location = New System.Drawing.Point(12, 117)
        Me.ChkPositive.Name = "ChkPositive"
        Me.ChkPositive.Size = New System.Drawing.Size(15, 14)
        Me.ChkPositive.TabIndex = 11
        Me.ChkPositive.UseVisualStyleBackColor = True
        '
        'SubAssetList
        '
        Me.SubAssetList.CheckOnClick = True
        Me.SubAssetList.FormattingEnabled = True
        Me.SubAssetList.Location = New System.Drawing.Point(155, 65)
        Me.SubAssetList.Name = "SubAssetList"
        Me.SubAssetList.Size = New System.Drawing.Size(223, 109)
        Me.SubAssetList.TabIndex = 10
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.FloralWhite
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Enabled = False
        Me.TextBox2.ForeColor = System.Drawing.Color.Black
        Me.TextBox2.Location = New System.Drawing.Point(6, 65)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(144, 45)
        Me.TextBox2.TabIndex = 9
        Me.TextBox2.Text = "Scegliere fino a 12 dei seguenti mercati compatibili per la sub-asset allocation"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(45, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(275, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "DEFINIZIONE SUB-ASSET ALLOCATIONS"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.SAA_sub32
        Me.PictureBox2.Location = New System.Drawing.Point(7, 7)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 7000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'BG_SubOptim
        '
        Me.BG_SubOptim.WorkerReportsProgress = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowSomePages = True
        Me.PrintDialog1.UseEXDialog = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(189, 185)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 13)
        Me.Label23.TabIndex = 223
        Me.Label23.Text = "Rendimenti attesi"
        '
        'ComboPrevisioni
        '
        Me.ComboPrevisioni.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboPrevisioni.FormattingEnabled = True
        Me.ComboPrevisioni.Items.AddRange(New Object() {"Quantalys", "Quantalys + consensus", "Long Term", "Long Term + consensus", "Trend following (nonsolofondi.it)"})
        Me.ComboPrevisioni.Location = New System.Drawing.Point(189, 202)
        Me.ComboPrevisioni.Name = "ComboPrevisioni"
        Me.ComboPrevisioni.Size = New System.Drawing.Size(151, 21)
        Me.ComboPrevisioni.TabIndex = 222
        Me.ComboPrevisioni.Text = "Quantalys + consensus"
        Me.ToolTip1.SetToolTip(Me.ComboPrevisioni, "Scegliere il set di rendimenti da impiegare per l'ottimizzazione")
        '
        'OptimChild
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 515)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.DataGridMarkets)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "OptimChild"
        Me.Text = "Sub-asset allocation"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridMarkets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.ImgRisk3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.MR_Chart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.ClassChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.CrncyChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.GeoChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.VarChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.ChartCone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        CType(Me.ChartXY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        CType(Me.DiversChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
