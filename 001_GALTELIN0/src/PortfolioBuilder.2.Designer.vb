Partial Class PortfolioBuilder
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PortfolioBuilder))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.listOfAA = New System.Windows.Forms.ListBox()
        Me.iGridAA = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPtfName = New System.Windows.Forms.TextBox()
        Me.txtPtfDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.XlsExport = New System.Windows.Forms.PictureBox()
        Me.btnDelAA = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PortfolioName = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ptfClientCode = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.DataGridClients = New System.Windows.Forms.DataGridView()
        Me.ClientCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CgnCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCrncy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ptfVal = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.CbPtfCrncy = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnRemoveLine = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnReload = New System.Windows.Forms.Button()
        Me.btnPrefs = New System.Windows.Forms.Button()
        Me.CbPrefFile = New System.Windows.Forms.ComboBox()
        Me.Residual = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CurrWgh = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.iGridWeights = New EvteRio.Windows.iGridLib.iGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnUnfilter = New System.Windows.Forms.Button()
        Me.BtnFilter = New System.Windows.Forms.Button()
        Me.cbType = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CbExchanges = New System.Windows.Forms.ComboBox()
        Me.CbCrncy = New System.Windows.Forms.ComboBox()
        Me.CbFndHouse = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CbFndUniverse = New System.Windows.Forms.ComboBox()
        Me.lblGettingData = New System.Windows.Forms.Label()
        Me.txtWgh = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CBmktName = New System.Windows.Forms.ComboBox()
        Me.iGridStrumenti = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle1 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.btnAddAll = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GridHoldings = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileCldb = New System.Windows.Forms.OpenFileDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboPrevisioni = New System.Windows.Forms.ComboBox()
        CType(Me.iGridAA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.XlsExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridClients, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.iGridWeights, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.iGridStrumenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.GridHoldings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(63, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Portfolio Builder"
        '
        'listOfAA
        '
        Me.listOfAA.BackColor = System.Drawing.SystemColors.Window
        Me.listOfAA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.listOfAA.FormattingEnabled = True
        Me.listOfAA.HorizontalScrollbar = True
        Me.listOfAA.Location = New System.Drawing.Point(6, 6)
        Me.listOfAA.Name = "listOfAA"
        Me.listOfAA.Size = New System.Drawing.Size(193, 119)
        Me.listOfAA.TabIndex = 12
        '
        'iGridAA
        '
        Me.iGridAA.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.iGridAA.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.iGridAA.Header.Height = 16
        Me.iGridAA.Location = New System.Drawing.Point(205, 6)
        Me.iGridAA.Name = "iGridAA"
        Me.iGridAA.Size = New System.Drawing.Size(439, 260)
        Me.iGridAA.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 131)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Asset allocation name"
        '
        'txtPtfName
        '
        Me.txtPtfName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPtfName.Location = New System.Drawing.Point(6, 148)
        Me.txtPtfName.Multiline = True
        Me.txtPtfName.Name = "txtPtfName"
        Me.txtPtfName.Size = New System.Drawing.Size(193, 39)
        Me.txtPtfName.TabIndex = 22
        '
        'txtPtfDate
        '
        Me.txtPtfDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPtfDate.Location = New System.Drawing.Point(6, 209)
        Me.txtPtfDate.Name = "txtPtfDate"
        Me.txtPtfDate.Size = New System.Drawing.Size(193, 13)
        Me.txtPtfDate.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Creation date"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(0, 57)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(684, 500)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.XlsExport)
        Me.TabPage1.Controls.Add(Me.btnDelAA)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.listOfAA)
        Me.TabPage1.Controls.Add(Me.txtPtfDate)
        Me.TabPage1.Controls.Add(Me.btnLoad)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.iGridAA)
        Me.TabPage1.Controls.Add(Me.txtPtfName)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.ImageKey = "Number One_24.png"
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(676, 473)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Scelta asset allocation"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'XlsExport
        '
        Me.XlsExport.Image = My.Resources.Resources.xls24bis
        Me.XlsExport.Location = New System.Drawing.Point(174, 132)
        Me.XlsExport.Name = "XlsExport"
        Me.XlsExport.Size = New System.Drawing.Size(24, 24)
        Me.XlsExport.TabIndex = 31
        Me.XlsExport.TabStop = False
        Me.ToolTip1.SetToolTip(Me.XlsExport, "Esporta in Excel l'asset allocation selezionata")
        '
        'btnDelAA
        '
        Me.btnDelAA.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelAA.ImageKey = "remove_bis_16.png"
        Me.btnDelAA.ImageList = Me.ImageList1
        Me.btnDelAA.Location = New System.Drawing.Point(105, 240)
        Me.btnDelAA.Name = "btnDelAA"
        Me.btnDelAA.Size = New System.Drawing.Size(91, 26)
        Me.btnDelAA.TabIndex = 30
        Me.btnDelAA.Text = "Cancella AA"
        Me.btnDelAA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelAA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnDelAA, "Elimina l'asset allocation selezionata")
        Me.btnDelAA.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Benchmarking_1632.png")
        Me.ImageList1.Images.SetKeyName(1, "chart.png")
        Me.ImageList1.Images.SetKeyName(2, "wheel24.png")
        Me.ImageList1.Images.SetKeyName(3, "Number One_16.png")
        Me.ImageList1.Images.SetKeyName(4, "Number Five_16.png")
        Me.ImageList1.Images.SetKeyName(5, "Number Four_16.png")
        Me.ImageList1.Images.SetKeyName(6, "Number Six_16.png")
        Me.ImageList1.Images.SetKeyName(7, "Number Three_16.png")
        Me.ImageList1.Images.SetKeyName(8, "Number Two_16.png")
        Me.ImageList1.Images.SetKeyName(9, "Number One_24.png")
        Me.ImageList1.Images.SetKeyName(10, "FrontEff_48.png")
        Me.ImageList1.Images.SetKeyName(11, "Portfolio list_32.png")
        Me.ImageList1.Images.SetKeyName(12, "chart.png")
        Me.ImageList1.Images.SetKeyName(13, "chart.png")
        Me.ImageList1.Images.SetKeyName(14, "Scatter-24.png")
        Me.ImageList1.Images.SetKeyName(15, "gap analysis-24.png")
        Me.ImageList1.Images.SetKeyName(16, "Backtest_24.png")
        Me.ImageList1.Images.SetKeyName(17, "Chart_24.png")
        Me.ImageList1.Images.SetKeyName(18, "Text-Document-icon16x16.png")
        Me.ImageList1.Images.SetKeyName(19, "Clock24.png")
        Me.ImageList1.Images.SetKeyName(20, "filter delete 24.png")
        Me.ImageList1.Images.SetKeyName(21, "Ptf detail_32.png")
        Me.ImageList1.Images.SetKeyName(22, "remove_bis_16.png")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.PortfolioName)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.ptfClientCode)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.DataGridClients)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.ptfVal)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.CbPtfCrncy)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Location = New System.Drawing.Point(8, 280)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(635, 159)
        Me.Panel1.TabIndex = 29
        '
        'PortfolioName
        '
        Me.PortfolioName.BackColor = System.Drawing.SystemColors.Info
        Me.PortfolioName.Location = New System.Drawing.Point(6, 129)
        Me.PortfolioName.Name = "PortfolioName"
        Me.PortfolioName.Size = New System.Drawing.Size(174, 20)
        Me.PortfolioName.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.PortfolioName, "This is the optimal beta to be searched for within instruments list." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This value, together wit" &
        "h ""weight"" esures optimal exposure to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "currently selected market.")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 113)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(104, 13)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "Nome del portafoglio"
        '
        'ptfClientCode
        '
        Me.ptfClientCode.Location = New System.Drawing.Point(120, 89)
        Me.ptfClientCode.Name = "ptfClientCode"
        Me.ptfClientCode.Size = New System.Drawing.Size(60, 20)
        Me.ptfClientCode.TabIndex = 34
        Me.ptfClientCode.Text = "0"
        Me.ptfClientCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ptfClientCode, "This is the optimal beta to be searched for within instruments list." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This value, together wit" &
        "h ""weight"" esures optimal exposure to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "currently selected market.")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 92)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 13)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Codice cliente"
        '
        'DataGridClients
        '
        Me.DataGridClients.AllowUserToAddRows = False
        Me.DataGridClients.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridClients.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridClients.ColumnHeadersHeight = 21
        Me.DataGridClients.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridClients.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ClientCode, Me.NomeCliente, Me.CgnCliente, Me.ColCrncy, Me.Column12})
        Me.DataGridClients.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridClients.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridClients.Location = New System.Drawing.Point(197, 6)
        Me.DataGridClients.MultiSelect = False
        Me.DataGridClients.Name = "DataGridClients"
        Me.DataGridClients.RowHeadersWidth = 25
        Me.DataGridClients.Size = New System.Drawing.Size(435, 143)
        Me.DataGridClients.TabIndex = 32
        '
        'ClientCode
        '
        Me.ClientCode.HeaderText = "Code"
        Me.ClientCode.Name = "ClientCode"
        Me.ClientCode.Width = 40
        '
        'NomeCliente
        '
        Me.NomeCliente.HeaderText = "Name"
        Me.NomeCliente.Name = "NomeCliente"
        Me.NomeCliente.Width = 90
        '
        'CgnCliente
        '
        Me.CgnCliente.HeaderText = "Surname"
        Me.CgnCliente.Name = "CgnCliente"
        Me.CgnCliente.Width = 90
        '
        'ColCrncy
        '
        Me.ColCrncy.HeaderText = "Base Crncy"
        Me.ColCrncy.Name = "ColCrncy"
        Me.ColCrncy.Width = 60
        '
        'Column12
        '
        Me.Column12.HeaderText = "Risk profile"
        Me.Column12.Name = "Column12"
        Me.Column12.Width = 105
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(38, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(150, 16)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Impostazioni portafoglio"
        '
        'ptfVal
        '
        Me.ptfVal.BackColor = System.Drawing.SystemColors.Info
        Me.ptfVal.Location = New System.Drawing.Point(95, 46)
        Me.ptfVal.Name = "ptfVal"
        Me.ptfVal.Size = New System.Drawing.Size(85, 20)
        Me.ptfVal.TabIndex = 30
        Me.ptfVal.Text = "0"
        Me.ptfVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ptfVal, "This is the optimal beta to be searched for within instruments list." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This value, together wit" &
        "h ""weight"" esures optimal exposure to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "currently selected market.")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Controvalore"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Ptf_detail_32
        Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 28
        Me.PictureBox2.TabStop = False
        '
        'CbPtfCrncy
        '
        Me.CbPtfCrncy.BackColor = System.Drawing.SystemColors.Info
        Me.CbPtfCrncy.FormattingEnabled = True
        Me.CbPtfCrncy.Items.AddRange(New Object() {"EUR", "USD", "GBP", "JPY", "AUD", "CAD", "CHF", "CZK", "DKK", "HKD", "MXN", "NOK", "NZD", "PLN", "RUB", "SEK", "SGD", "TRY", "ZAR"})
        Me.CbPtfCrncy.Location = New System.Drawing.Point(120, 67)
        Me.CbPtfCrncy.Name = "CbPtfCrncy"
        Me.CbPtfCrncy.Size = New System.Drawing.Size(60, 21)
        Me.CbPtfCrncy.TabIndex = 26
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Valuta base"
        '
        'btnLoad
        '
        Me.btnLoad.Image = My.Resources.Resources.sync_icon
        Me.btnLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad.Location = New System.Drawing.Point(5, 240)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(100, 26)
        Me.btnLoad.TabIndex = 11
        Me.btnLoad.Text = "Aggiorna lista"
        Me.btnLoad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnLoad, "Ricarica la lista delle asset allocation")
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnRemoveLine)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.Residual)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.CurrWgh)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.iGridWeights)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.lblGettingData)
        Me.TabPage2.Controls.Add(Me.txtWgh)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.CBmktName)
        Me.TabPage2.Controls.Add(Me.iGridStrumenti)
        Me.TabPage2.Controls.Add(Me.btnAddAll)
        Me.TabPage2.ImageKey = "Number Two_16.png"
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(676, 473)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Selezione strumenti"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnRemoveLine
        '
        Me.btnRemoveLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRemoveLine.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemoveLine.Location = New System.Drawing.Point(481, 349)
        Me.btnRemoveLine.Name = "btnRemoveLine"
        Me.btnRemoveLine.Size = New System.Drawing.Size(136, 23)
        Me.btnRemoveLine.TabIndex = 16
        Me.btnRemoveLine.Text = "Elimina righe selezionate"
        Me.btnRemoveLine.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnRemoveLine, "Elimina tutte le righe selezionate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dalla tabella sovrastante")
        Me.btnRemoveLine.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.btnReload)
        Me.GroupBox2.Controls.Add(Me.btnPrefs)
        Me.GroupBox2.Controls.Add(Me.CbPrefFile)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(482, 377)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(186, 90)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Universo di riferimento"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(149, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Scegliere una lista di strumenti"
        '
        'btnReload
        '
        Me.btnReload.Image = My.Resources.Resources.recycle_16
        Me.btnReload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReload.Location = New System.Drawing.Point(82, 60)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Size = New System.Drawing.Size(76, 25)
        Me.btnReload.TabIndex = 21
        Me.btnReload.Text = "Aggiorna"
        Me.btnReload.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnReload, "Aggiorna l'elenco delle liste di fondi")
        Me.btnReload.UseVisualStyleBackColor = True
        '
        'btnPrefs
        '
        Me.btnPrefs.Image = My.Resources.Resources.PrefInstr_16
        Me.btnPrefs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrefs.Location = New System.Drawing.Point(6, 60)
        Me.btnPrefs.Name = "btnPrefs"
        Me.btnPrefs.Size = New System.Drawing.Size(72, 25)
        Me.btnPrefs.TabIndex = 20
        Me.btnPrefs.Text = "Modifica"
        Me.btnPrefs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrefs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnPrefs, "Consente di modificare la lista fondi selezionata")
        Me.btnPrefs.UseVisualStyleBackColor = True
        '
        'CbPrefFile
        '
        Me.CbPrefFile.FormattingEnabled = True
        Me.CbPrefFile.Location = New System.Drawing.Point(7, 36)
        Me.CbPrefFile.Name = "CbPrefFile"
        Me.CbPrefFile.Size = New System.Drawing.Size(173, 21)
        Me.CbPrefFile.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.CbPrefFile, "Filters the above list of instruments by currency")
        '
        'Residual
        '
        Me.Residual.Location = New System.Drawing.Point(83, 406)
        Me.Residual.Name = "Residual"
        Me.Residual.Size = New System.Drawing.Size(49, 20)
        Me.Residual.TabIndex = 13
        Me.Residual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Residual, "Weight that still needs to be allocated")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 409)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(61, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Da allocare"
        '
        'CurrWgh
        '
        Me.CurrWgh.Location = New System.Drawing.Point(83, 384)
        Me.CurrWgh.Name = "CurrWgh"
        Me.CurrWgh.Size = New System.Drawing.Size(49, 20)
        Me.CurrWgh.TabIndex = 11
        Me.CurrWgh.Text = "0%"
        Me.CurrWgh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.CurrWgh, "Currently allocated weight")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 387)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(71, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Peso allocato"
        '
        'iGridWeights
        '
        Me.iGridWeights.Header.Appearance = CType(1, EvteRio.Windows.iGridLib.iGControlPaintAppearance)
        Me.iGridWeights.Header.Height = 16
        Me.iGridWeights.Location = New System.Drawing.Point(0, 215)
        Me.iGridWeights.Name = "iGridWeights"
        Me.iGridWeights.Size = New System.Drawing.Size(676, 133)
        Me.iGridWeights.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnUnfilter)
        Me.GroupBox1.Controls.Add(Me.BtnFilter)
        Me.GroupBox1.Controls.Add(Me.cbType)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.CbExchanges)
        Me.GroupBox1.Controls.Add(Me.CbCrncy)
        Me.GroupBox1.Controls.Add(Me.CbFndHouse)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.CbFndUniverse)
        Me.GroupBox1.Location = New System.Drawing.Point(142, 356)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(334, 111)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "IMPOSTA FILTRI"
        '
        'btnUnfilter
        '
        Me.btnUnfilter.Image = My.Resources.Resources.filter_remove
        Me.btnUnfilter.Location = New System.Drawing.Point(270, 58)
        Me.btnUnfilter.Name = "btnUnfilter"
        Me.btnUnfilter.Size = New System.Drawing.Size(32, 32)
        Me.btnUnfilter.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.btnUnfilter, "Rimuove tutti i filtri attivi")
        Me.btnUnfilter.UseVisualStyleBackColor = True
        '
        'BtnFilter
        '
        Me.BtnFilter.Image = My.Resources.Resources.filter_add
        Me.BtnFilter.Location = New System.Drawing.Point(237, 58)
        Me.BtnFilter.Name = "BtnFilter"
        Me.BtnFilter.Size = New System.Drawing.Size(32, 32)
        Me.BtnFilter.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.BtnFilter, "Applica i filtri selezionati")
        Me.BtnFilter.UseVisualStyleBackColor = True
        '
        'cbType
        '
        Me.cbType.FormattingEnabled = True
        Me.cbType.Items.AddRange(New Object() {"show only Funds", "show only ETPs", "ETPs and Funds"})
        Me.cbType.Location = New System.Drawing.Point(121, 58)
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(94, 21)
        Me.cbType.TabIndex = 15
        Me.cbType.Text = "ETPs and Funds"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(92, 61)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(28, 13)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "Tipo"
        '
        'CbExchanges
        '
        Me.CbExchanges.FormattingEnabled = True
        Me.CbExchanges.Location = New System.Drawing.Point(221, 32)
        Me.CbExchanges.Name = "CbExchanges"
        Me.CbExchanges.Size = New System.Drawing.Size(106, 21)
        Me.CbExchanges.TabIndex = 13
        Me.CbExchanges.Text = "All"
        Me.ToolTip1.SetToolTip(Me.CbExchanges, "Filters the above list of instruments by currency")
        '
        'CbCrncy
        '
        Me.CbCrncy.FormattingEnabled = True
        Me.CbCrncy.Location = New System.Drawing.Point(44, 57)
        Me.CbCrncy.Name = "CbCrncy"
        Me.CbCrncy.Size = New System.Drawing.Size(45, 21)
        Me.CbCrncy.TabIndex = 9
        Me.CbCrncy.Text = "All"
        '
        'CbFndHouse
        '
        Me.CbFndHouse.FormattingEnabled = True
        Me.CbFndHouse.Location = New System.Drawing.Point(6, 32)
        Me.CbFndHouse.Name = "CbFndHouse"
        Me.CbFndHouse.Size = New System.Drawing.Size(209, 21)
        Me.CbFndHouse.TabIndex = 0
        Me.CbFndHouse.Text = "All"
        Me.ToolTip1.SetToolTip(Me.CbFndHouse, "Filters the above list of instruments by Fund House")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(219, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(94, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Filter by Exchange"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Valuta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Filtra per casa di gestione"
        '
        'CbFndUniverse
        '
        Me.CbFndUniverse.FormattingEnabled = True
        Me.CbFndUniverse.Location = New System.Drawing.Point(82, 84)
        Me.CbFndUniverse.Name = "CbFndUniverse"
        Me.CbFndUniverse.Size = New System.Drawing.Size(133, 21)
        Me.CbFndUniverse.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.CbFndUniverse, "Scelta della lista di fondi e sicav preferiti" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "E' possibile avere più liste tra cui scegliere"
        )
        '
        'lblGettingData
        '
        Me.lblGettingData.AutoSize = True
        Me.lblGettingData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGettingData.ForeColor = System.Drawing.Color.Red
        Me.lblGettingData.Location = New System.Drawing.Point(220, 10)
        Me.lblGettingData.Name = "lblGettingData"
        Me.lblGettingData.Size = New System.Drawing.Size(231, 13)
        Me.lblGettingData.TabIndex = 7
        Me.lblGettingData.Text = "Attendere: download dei dati in corso..."
        Me.lblGettingData.Visible = False
        '
        'txtWgh
        '
        Me.txtWgh.Location = New System.Drawing.Point(83, 362)
        Me.txtWgh.Name = "txtWgh"
        Me.txtWgh.Size = New System.Drawing.Size(49, 20)
        Me.txtWgh.TabIndex = 4
        Me.txtWgh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtWgh, "This is the weight to be held in portfolio")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 365)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Peso obiettivo"
        '
        'CBmktName
        '
        Me.CBmktName.BackColor = System.Drawing.SystemColors.Info
        Me.CBmktName.FormattingEnabled = True
        Me.CBmktName.Location = New System.Drawing.Point(4, 7)
        Me.CBmktName.Name = "CBmktName"
        Me.CBmktName.Size = New System.Drawing.Size(195, 21)
        Me.CBmktName.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.CBmktName, "Choose a market and pick desired financial instruments" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from the list below (Funds/Etf/Etp/E" &
        "tc)")
        '
        'iGridStrumenti
        '
        Me.iGridStrumenti.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle1
        Me.iGridStrumenti.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle1
        Me.iGridStrumenti.Header.Height = 16
        Me.iGridStrumenti.Location = New System.Drawing.Point(0, 35)
        Me.iGridStrumenti.Name = "iGridStrumenti"
        Me.iGridStrumenti.Size = New System.Drawing.Size(676, 174)
        Me.iGridStrumenti.TabIndex = 1
        '
        'btnAddAll
        '
        Me.btnAddAll.Image = My.Resources.Resources.add
        Me.btnAddAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddAll.Location = New System.Drawing.Point(43, 429)
        Me.btnAddAll.Name = "btnAddAll"
        Me.btnAddAll.Size = New System.Drawing.Size(90, 23)
        Me.btnAddAll.TabIndex = 14
        Me.btnAddAll.Text = " INSERISCI"
        Me.btnAddAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnAddAll, "Inserisce gli strumenti selezionati nel portafoglio" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "finale (riepilogo nella scheda 'scel" &
        "te effettuate')")
        Me.btnAddAll.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnPrintReport)
        Me.TabPage3.Controls.Add(Me.btnDelete)
        Me.TabPage3.Controls.Add(Me.btnSave)
        Me.TabPage3.Controls.Add(Me.GridHoldings)
        Me.TabPage3.ImageIndex = 7
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(676, 473)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Scelte effettuate"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnPrintReport
        '
        Me.btnPrintReport.Image = My.Resources.Resources.pdf16
        Me.btnPrintReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintReport.Location = New System.Drawing.Point(576, 436)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(97, 34)
        Me.btnPrintReport.TabIndex = 49
        Me.btnPrintReport.Text = "Stampa report"
        Me.btnPrintReport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnPrintReport, "Crea un report di asset allocation da stampare" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "o salvare sul computer locale")
        Me.btnPrintReport.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.delete_16
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(425, 436)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(79, 34)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = " ELIMINA"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Elimina il portafoglio selezionato" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.save_16
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(505, 436)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(70, 34)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = " SALVA"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSave, "Salva il portafoglio corrente")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GridHoldings
        '
        Me.GridHoldings.AllowUserToAddRows = False
        Me.GridHoldings.AllowUserToDeleteRows = False
        Me.GridHoldings.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridHoldings.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.GridHoldings.ColumnHeadersHeight = 25
        Me.GridHoldings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridHoldings.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column11, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column10, Me.Column8, Me.Column9, Me.Column23})
        Me.GridHoldings.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridHoldings.Location = New System.Drawing.Point(3, 3)
        Me.GridHoldings.Name = "GridHoldings"
        Me.GridHoldings.ReadOnly = True
        Me.GridHoldings.RowHeadersWidth = 28
        Me.GridHoldings.Size = New System.Drawing.Size(670, 427)
        Me.GridHoldings.TabIndex = 6
        '
        'Column1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column1.HeaderText = "Tipo"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.ToolTipText = "Tipologia di strumento"
        Me.Column1.Width = 50
        '
        'Column2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column2.HeaderText = "Descrizione"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 140
        '
        'Column11
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column11.HeaderText = "ID"
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        Me.Column11.ToolTipText = "Asset Identifier"
        Me.Column11.Width = 50
        '
        'Column3
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column3.HeaderText = "Valuta"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.ToolTipText = "Valuta dello strumento"
        Me.Column3.Width = 40
        '
        'Column4
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N5"
        DataGridViewCellStyle7.NullValue = Nothing
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column4.HeaderText = "FX"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.ToolTipText = "Valuta portafoglio/Valuta strumento"
        Me.Column4.Width = 55
        '
        'Column5
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column5.HeaderText = "Qtà/Nominale"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.ToolTipText = "Numero di azioni o valore nominale"
        Me.Column5.Width = 85
        '
        'Column6
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.NullValue = Nothing
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column6.HeaderText = "Prezzo"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.ToolTipText = "Ultimo prezzo disponibile"
        Me.Column6.Width = 85
        '
        'Column7
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle10
        Me.Column7.HeaderText = "Adj Price"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.ToolTipText = "Prezzo nella valuta del portafoglio"
        Me.Column7.Width = 85
        '
        'Column10
        '
        Me.Column10.HeaderText = "Mercato di riferimento"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column10.Width = 120
        '
        'Column8
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle11
        Me.Column8.HeaderText = "Beta"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.ToolTipText = "Beta rispetto al mercato di riferimento"
        Me.Column8.Width = 50
        '
        'Column9
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle12
        Me.Column9.HeaderText = "Esposizione"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 110
        '
        'Column23
        '
        Me.Column23.HeaderText = "HoldingID"
        Me.Column23.Name = "Column23"
        Me.Column23.ReadOnly = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 7000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'OpenFileCldb
        '
        Me.OpenFileCldb.DefaultExt = "cldb"
        Me.OpenFileCldb.FileName = "Customers.cldb"
        Me.OpenFileCldb.Filter = "Clisent database (*.cldb)|*.cldb"
        Me.OpenFileCldb.InitialDirectory = "c:\"
        Me.OpenFileCldb.Title = "Select a valid client database file"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowSomePages = True
        Me.PrintDialog1.UseEXDialog = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Portfolio_Builder_482
        Me.PictureBox1.Location = New System.Drawing.Point(9, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(417, 33)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 13)
        Me.Label23.TabIndex = 254
        Me.Label23.Text = "Rendimenti attesi"
        '
        'ComboPrevisioni
        '
        Me.ComboPrevisioni.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboPrevisioni.FormattingEnabled = True
        Me.ComboPrevisioni.Items.AddRange(New Object() {"Quantalys", "Quantalys + consensus", "Long Term", "Long Term + consensus", "Trend following (nonsolofondi.it)"})
        Me.ComboPrevisioni.Location = New System.Drawing.Point(511, 30)
        Me.ComboPrevisioni.Name = "ComboPrevisioni"
        Me.ComboPrevisioni.Size = New System.Drawing.Size(137, 21)
        Me.ComboPrevisioni.TabIndex = 253
        Me.ComboPrevisioni.Text = "Quantalys + consensus"
        Me.ToolTip1.SetToolTip(Me.ComboPrevisioni, "Scegliere il set di rendimenti da impiegare per l'ottimizzazione")
        '
        'PortfolioBuilder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 557)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.ComboPrevisioni)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PortfolioBuilder"
        Me.Text = "Portfolio Builder"
        CType(Me.iGridAA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.XlsExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridClients, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.iGridWeights, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.iGridStrumenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.GridHoldings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
