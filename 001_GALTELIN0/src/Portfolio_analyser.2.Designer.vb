Partial Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle165 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle166 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle167 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle168 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Portfolio_analyser))
        Me.ToolTip1.SetToolTip(Me.btnCompanyProfile, "Funzione disponibile solo per azioni estere" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(dati forniti da Alphavantage)")
        Me.btnCompanyProfile.UseVisualStyleBackColor = True
        Me.FrameRicerca.Controls.Add(Me.AV_panel_IT)
        Me.FrameRicerca.Controls.Add(Me.LblValidation)
        Me.FrameRicerca.Controls.Add(Me.AV_panel)
        Me.FrameRicerca.Location = New System.Drawing.Point(6, 3)
        Me.FrameRicerca.Name = "FrameRicerca"
        Me.FrameRicerca.Size = New System.Drawing.Size(220, 50)
        Me.FrameRicerca.TabIndex = 33
        Me.FrameRicerca.TabStop = False
        Me.FrameRicerca.Text = "Ricerca titolo"
        '
        'AV_panel_IT
        '
        Me.AV_panel_IT.BackColor = System.Drawing.Color.Beige
        Me.AV_panel_IT.Controls.Add(Me.iGridBorsaItaliana)
        Me.AV_panel_IT.Controls.Add(Me.Label40)
        Me.AV_panel_IT.Controls.Add(Me.txtKeywordBorsaItaliana)
        Me.AV_panel_IT.Controls.Add(Me.AV_title_ITA)
        Me.AV_panel_IT.Controls.Add(Me.Resize2)
        Me.AV_panel_IT.Controls.Add(Me.btnBorsaItaliana)
        Me.AV_panel_IT.Location = New System.Drawing.Point(112, 17)
        Me.AV_panel_IT.Name = "AV_panel_IT"
        Me.AV_panel_IT.Size = New System.Drawing.Size(100, 24)
        Me.AV_panel_IT.TabIndex = 55
        '
        'iGridBorsaItaliana
        '
        Me.iGridBorsaItaliana.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle7
        Me.iGridBorsaItaliana.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle7
        Me.iGridBorsaItaliana.Header.Height = 16
        Me.iGridBorsaItaliana.Location = New System.Drawing.Point(2, 54)
        Me.iGridBorsaItaliana.Name = "iGridBorsaItaliana"
        Me.iGridBorsaItaliana.Size = New System.Drawing.Size(328, 121)
        Me.iGridBorsaItaliana.TabIndex = 54
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(3, 32)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(129, 13)
        Me.Label40.TabIndex = 53
        Me.Label40.Text = "Inserire una parola chiave"
        '
        'txtKeywordBorsaItaliana
        '
        Me.txtKeywordBorsaItaliana.Location = New System.Drawing.Point(146, 29)
        Me.txtKeywordBorsaItaliana.Name = "txtKeywordBorsaItaliana"
        Me.txtKeywordBorsaItaliana.Size = New System.Drawing.Size(108, 20)
        Me.txtKeywordBorsaItaliana.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.txtKeywordBorsaItaliana, "Inserire una o più parole chiave")
        '
        'AV_title_ITA
        '
        Me.AV_title_ITA.AutoSize = True
        Me.AV_title_ITA.Location = New System.Drawing.Point(23, 6)
        Me.AV_title_ITA.Name = "AV_title_ITA"
        Me.AV_title_ITA.Size = New System.Drawing.Size(71, 13)
        Me.AV_title_ITA.TabIndex = 3
        Me.AV_title_ITA.Text = "Azioni italiane"
        Me.ToolTip1.SetToolTip(Me.AV_title_ITA, "Ricerca di azioni quotate su Borsa Italiana")
        '
        'Resize2
        '
        Me.Resize2.Image = Global.GALTELIN._0.My.Resources.Resources.Search_16
        Me.Resize2.Location = New System.Drawing.Point(4, 4)
        Me.Resize2.Name = "Resize2"
        Me.Resize2.Size = New System.Drawing.Size(16, 16)
        Me.Resize2.TabIndex = 2
        Me.Resize2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Resize2, "Ricerca di azioni quotate su Borsa Italiana")
        '
        'btnBorsaItaliana
        '
        Me.btnBorsaItaliana.Image = Global.GALTELIN._0.My.Resources.Resources.Search_16
        Me.btnBorsaItaliana.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBorsaItaliana.Location = New System.Drawing.Point(260, 28)
        Me.btnBorsaItaliana.Name = "btnBorsaItaliana"
        Me.btnBorsaItaliana.Size = New System.Drawing.Size(70, 24)
        Me.btnBorsaItaliana.TabIndex = 1
        Me.btnBorsaItaliana.Text = "CERCA"
        Me.btnBorsaItaliana.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBorsaItaliana.UseVisualStyleBackColor = True
        '
        'LblValidation
        '
        Me.LblValidation.AutoSize = True
        Me.LblValidation.ForeColor = System.Drawing.Color.Red
        Me.LblValidation.Location = New System.Drawing.Point(188, 23)
        Me.LblValidation.Name = "LblValidation"
        Me.LblValidation.Size = New System.Drawing.Size(0, 13)
        Me.LblValidation.TabIndex = 4
        '
        'AV_panel
        '
        Me.AV_panel.BackColor = System.Drawing.Color.Beige
        Me.AV_panel.Controls.Add(Me.gridResults)
        Me.AV_panel.Controls.Add(Me.Label38)
        Me.AV_panel.Controls.Add(Me.txtKeyword)
        Me.AV_panel.Controls.Add(Me.AV_title)
        Me.AV_panel.Controls.Add(Me.Resize1)
        Me.AV_panel.Controls.Add(Me.btnAVsearch)
        Me.AV_panel.Location = New System.Drawing.Point(6, 17)
        Me.AV_panel.Name = "AV_panel"
        Me.AV_panel.Size = New System.Drawing.Size(100, 24)
        Me.AV_panel.TabIndex = 32
        '
        'gridResults
        '
        Me.gridResults.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle8
        Me.gridResults.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle8
        Me.gridResults.Header.Height = 16
        Me.gridResults.Location = New System.Drawing.Point(2, 59)
        Me.gridResults.Name = "gridResults"
        Me.gridResults.Size = New System.Drawing.Size(364, 114)
        Me.gridResults.TabIndex = 54
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(3, 32)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(129, 13)
        Me.Label38.TabIndex = 53
        Me.Label38.Text = "Inserire una parola chiave"
        '
        'txtKeyword
        '
        Me.txtKeyword.Location = New System.Drawing.Point(146, 29)
        Me.txtKeyword.Name = "txtKeyword"
        Me.txtKeyword.Size = New System.Drawing.Size(108, 20)
        Me.txtKeyword.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.txtKeyword, "Inserire una o più parole chiave")
        '
        'AV_title
        '
        Me.AV_title.AutoSize = True
        Me.AV_title.Location = New System.Drawing.Point(23, 6)
        Me.AV_title.Name = "AV_title"
        Me.AV_title.Size = New System.Drawing.Size(67, 13)
        Me.AV_title.TabIndex = 3
        Me.AV_title.Text = "Azioni estere"
        Me.ToolTip1.SetToolTip(Me.AV_title, "Ricerca di azioni quotate su mercati esteri")
        '
        'Resize1
        '
        Me.Resize1.Image = Global.GALTELIN._0.My.Resources.Resources.Search_16
        Me.Resize1.Location = New System.Drawing.Point(4, 4)
        Me.Resize1.Name = "Resize1"
        Me.Resize1.Size = New System.Drawing.Size(16, 16)
        Me.Resize1.TabIndex = 2
        Me.Resize1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Resize1, "Ricerca di azioni quotate su mercati esteri")
        '
        'btnAVsearch
        '
        Me.btnAVsearch.Image = Global.GALTELIN._0.My.Resources.Resources.Search_16
        Me.btnAVsearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAVsearch.Location = New System.Drawing.Point(260, 28)
        Me.btnAVsearch.Name = "btnAVsearch"
        Me.btnAVsearch.Size = New System.Drawing.Size(70, 24)
        Me.btnAVsearch.TabIndex = 1
        Me.btnAVsearch.Text = "CERCA"
        Me.btnAVsearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAVsearch.UseVisualStyleBackColor = True
        '
        'lblCrossRate
        '
        Me.lblCrossRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCrossRate.Location = New System.Drawing.Point(283, 56)
        Me.lblCrossRate.Name = "lblCrossRate"
        Me.lblCrossRate.Size = New System.Drawing.Size(55, 20)
        Me.lblCrossRate.TabIndex = 29
        Me.lblCrossRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLastPrice
        '
        Me.lblLastPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLastPrice.Location = New System.Drawing.Point(56, 107)
        Me.lblLastPrice.Name = "lblLastPrice"
        Me.lblLastPrice.Size = New System.Drawing.Size(64, 20)
        Me.lblLastPrice.TabIndex = 28
        Me.lblLastPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStockCrncy
        '
        Me.lblStockCrncy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStockCrncy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lblStockCrncy.Location = New System.Drawing.Point(193, 56)
        Me.lblStockCrncy.Name = "lblStockCrncy"
        Me.lblStockCrncy.Size = New System.Drawing.Size(30, 20)
        Me.lblStockCrncy.TabIndex = 27
        '
        'lblStockName
        '
        Me.lblStockName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStockName.Location = New System.Drawing.Point(56, 82)
        Me.lblStockName.Name = "lblStockName"
        Me.lblStockName.Size = New System.Drawing.Size(201, 20)
        Me.lblStockName.TabIndex = 26
        '
        'TabEquityBench
        '
        Me.TabEquityBench.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabEquityBench.Controls.Add(Me.TabPage9)
        Me.TabEquityBench.Controls.Add(Me.TabPage11)
        Me.TabEquityBench.Controls.Add(Me.TabPage10)
        Me.TabEquityBench.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabEquityBench.ImageList = Me.ImageList1
        Me.TabEquityBench.Location = New System.Drawing.Point(388, 3)
        Me.TabEquityBench.Name = "TabEquityBench"
        Me.TabEquityBench.SelectedIndex = 0
        Me.TabEquityBench.Size = New System.Drawing.Size(391, 200)
        Me.TabEquityBench.TabIndex = 24
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Panel3)
        Me.TabPage9.Controls.Add(Me.ChkAuto)
        Me.TabPage9.Controls.Add(Me.GroupBox1)
        Me.TabPage9.ImageIndex = 2
        Me.TabPage9.Location = New System.Drawing.Point(4, 26)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage9.Size = New System.Drawing.Size(383, 170)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Impostazioni"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.lblMarket)
        Me.Panel3.Controls.Add(Me.lblCounter)
        Me.Panel3.Controls.Add(Me.lblStatus)
        Me.Panel3.Controls.Add(Me.btnBenchmarking)
        Me.Panel3.Location = New System.Drawing.Point(160, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(220, 48)
        Me.Panel3.TabIndex = 37
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMarket.ForeColor = System.Drawing.Color.Red
        Me.lblMarket.Location = New System.Drawing.Point(42, 30)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(0, 13)
        Me.lblMarket.TabIndex = 25
        '
        'lblCounter
        '
        Me.lblCounter.AutoSize = True
        Me.lblCounter.Location = New System.Drawing.Point(6, 30)
        Me.lblCounter.MinimumSize = New System.Drawing.Size(30, 0)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(30, 13)
        Me.lblCounter.TabIndex = 24
        Me.lblCounter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(69, 10)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 23
        '
        'btnBenchmarking
        '
        Me.btnBenchmarking.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBenchmarking.Location = New System.Drawing.Point(2, 2)
        Me.btnBenchmarking.Name = "btnBenchmarking"
        Me.btnBenchmarking.Size = New System.Drawing.Size(68, 25)
        Me.btnBenchmarking.TabIndex = 22
        Me.btnBenchmarking.Text = "ANALIZZA"
        Me.btnBenchmarking.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBenchmarking.UseVisualStyleBackColor = True
        '
        'ChkAuto
        '
        Me.ChkAuto.AutoSize = True
        Me.ChkAuto.Checked = True
        Me.ChkAuto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAuto.ForeColor = System.Drawing.Color.Red
        Me.ChkAuto.Location = New System.Drawing.Point(11, 8)
        Me.ChkAuto.Name = "ChkAuto"
        Me.ChkAuto.Size = New System.Drawing.Size(135, 17)
        Me.ChkAuto.TabIndex = 36
        Me.ChkAuto.Text = "Benchmark automatico"
        Me.ChkAuto.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkCustom)
        Me.GroupBox1.Controls.Add(Me.ChkSectors)
        Me.GroupBox1.Controls.Add(Me.ChkCountries)
        Me.GroupBox1.Controls.Add(Me.ChkAreas)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.Color.Red
        Me.GroupBox1.Location = New System.Drawing.Point(3, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(377, 120)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        '
        'ChkCustom
        '
        Me.ChkCustom.AutoSize = True
        Me.ChkCustom.Location = New System.Drawing.Point(8, -1)
        Me.ChkCustom.Name = "ChkCustom"
        Me.ChkCustom.Size = New System.Drawing.Size(123, 17)
        Me.ChkCustom.TabIndex = 35
        Me.ChkCustom.Text = "Benchmark manuale"
        Me.ChkCustom.UseVisualStyleBackColor = True
        '
        'ChkSectors
        '
        Me.ChkSectors.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ChkSectors.CheckOnClick = True
        Me.ChkSectors.Enabled = False
        Me.ChkSectors.FormattingEnabled = True
        Me.ChkSectors.Items.AddRange(New Object() {"EU - Automotive", "EU - Banks", "EU - Basic Resources", "EU - Chemicals", "EU - Constructions", "EU - Financials", "EU - Food and Bev.", "EU - Health Care", "EU - Household goods", "EU - Industrials", "EU - Insurance", "EU - Media", "EU - Oil and Gas", "EU - Retail", "EU - Technology", "EU - Telecom", "EU - Travel and Leisure", "EU - Utilities", "US - Consumer", "US - Financials", "US - Helath/Biotech", "US - Industrials", "US - Technology", "US - Utilities", "Global - Cons. Discret.", "Global - Consumer Staples", "Global - Energy", "Global - Financial", "Global - Helathcare", "Global - Industrial Goods", "Global - Infrastructure", "Global - Technology", "Global - Telecom", "Global - Utilities", "Global World Index", "Theme - Ageing Population", "Theme - AI, Robotics", "Theme - Clean Energy", "Theme - Digital Security", "Theme - Healthcare Innovation", "Theme - Smart Mobility", "Theme - Water"})
        Me.ChkSectors.Location = New System.Drawing.Point(217, 39)
        Me.ChkSectors.Name = "ChkSectors"
        Me.ChkSectors.Size = New System.Drawing.Size(155, 45)
        Me.ChkSectors.TabIndex = 34
        '
        'ChkCountries
        '
        Me.ChkCountries.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ChkCountries.CheckOnClick = True
        Me.ChkCountries.Enabled = False
        Me.ChkCountries.FormattingEnabled = True
        Me.ChkCountries.Items.AddRange(New Object() {"Australia", "Austria", "Belgium", "Brazil", "Canada", "China", "Denmark", "France", "Germany", "Hong Kong", "India", "Italy", "Japan", "Korea", "Netherland", "Norway", "Russia", "Singapore", "South Africa", "Spain", "Sweden", "Swizerland", "Taiwan", "Thailand", "Turkey", "UK"})
        Me.ChkCountries.Location = New System.Drawing.Point(4, 39)
        Me.ChkCountries.Name = "ChkCountries"
        Me.ChkCountries.Size = New System.Drawing.Size(109, 45)
        Me.ChkCountries.TabIndex = 33
        '
        'ChkAreas
        '
        Me.ChkAreas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ChkAreas.CheckOnClick = True
        Me.ChkAreas.Enabled = False
        Me.ChkAreas.FormattingEnabled = True
        Me.ChkAreas.Items.AddRange(New Object() {"North America", "Europe", "Asia", "Emg Mkts", "Global Markets"})
        Me.ChkAreas.Location = New System.Drawing.Point(115, 39)
        Me.ChkAreas.Name = "ChkAreas"
        Me.ChkAreas.Size = New System.Drawing.Size(100, 45)
        Me.ChkAreas.TabIndex = 32
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(215, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 13)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Settori"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(113, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Aree"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(1, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Paesi"
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.txtStockBeta)
        Me.TabPage11.Controls.Add(Me.txtMktStock)
        Me.TabPage11.Controls.Add(Me.GridEqtyMkts)
        Me.TabPage11.Controls.Add(Me.btnSelect1)
        Me.TabPage11.ImageIndex = 0
        Me.TabPage11.Location = New System.Drawing.Point(4, 26)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(383, 182)
        Me.TabPage11.TabIndex = 2
        Me.TabPage11.Text = "Automatico"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'txtStockBeta
        '
        Me.txtStockBeta.Location = New System.Drawing.Point(308, 142)
        Me.txtStockBeta.Name = "txtStockBeta"
        Me.txtStockBeta.Size = New System.Drawing.Size(55, 20)
        Me.txtStockBeta.TabIndex = 3
        Me.txtStockBeta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMktStock
        '
        Me.txtMktStock.Location = New System.Drawing.Point(80, 142)
        Me.txtMktStock.Name = "txtMktStock"
        Me.txtMktStock.Size = New System.Drawing.Size(223, 20)
        Me.txtMktStock.TabIndex = 2
        '
        'GridEqtyMkts
        '
        Me.GridEqtyMkts.AllowUserToAddRows = False
        Me.GridEqtyMkts.AllowUserToDeleteRows = False
        Me.GridEqtyMkts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridEqtyMkts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridEqtyMkts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column13, Me.Column12, Me.Column15, Me.Column16, Me.Column14})
        Me.GridEqtyMkts.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridEqtyMkts.GridColor = System.Drawing.Color.Gainsboro
        Me.GridEqtyMkts.Location = New System.Drawing.Point(0, 0)
        Me.GridEqtyMkts.Name = "GridEqtyMkts"
        Me.GridEqtyMkts.ReadOnly = True
        Me.GridEqtyMkts.RowHeadersWidth = 25
        Me.GridEqtyMkts.Size = New System.Drawing.Size(383, 133)
        Me.GridEqtyMkts.TabIndex = 0
        '
        'Column13
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column13.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column13.HeaderText = "Code"
        Me.Column13.MinimumWidth = 10
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        Me.Column13.Width = 42
        '
        'Column12
        '
        DataGridViewCellStyle165.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column12.DefaultCellStyle = DataGridViewCellStyle165
        Me.Column12.HeaderText = "Market name"
        Me.Column12.MinimumWidth = 10
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        Me.Column12.Width = 150
        '
        'Column15
        '
        DataGridViewCellStyle166.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle166.Format = "N3"
        DataGridViewCellStyle166.NullValue = Nothing
        Me.Column15.DefaultCellStyle = DataGridViewCellStyle166
        Me.Column15.HeaderText = "Rho"
        Me.Column15.MinimumWidth = 10
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        Me.Column15.Width = 45
        '
        'Column16
        '
        DataGridViewCellStyle167.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle167.Format = "N3"
        DataGridViewCellStyle167.NullValue = Nothing
        Me.Column16.DefaultCellStyle = DataGridViewCellStyle167
        Me.Column16.HeaderText = "Alpha"
        Me.Column16.MinimumWidth = 10
        Me.Column16.Name = "Column16"
        Me.Column16.ReadOnly = True
        Me.Column16.Width = 45
        '
        'Column14
        '
        DataGridViewCellStyle168.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle168.Format = "N3"
        DataGridViewCellStyle168.NullValue = Nothing
        Me.Column14.DefaultCellStyle = DataGridViewCellStyle168
        Me.Column14.HeaderText = "AdjBeta"
        Me.Column14.MinimumWidth = 10
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        Me.Column14.Width = 50
        '
        'btnSelect1
        '
        Me.btnSelect1.Image = Global.GALTELIN._0.My.Resources.Resources.si16
        Me.btnSelect1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelect1.Location = New System.Drawing.Point(9, 139)
        Me.btnSelect1.Name = "btnSelect1"
        Me.btnSelect1.Size = New System.Drawing.Size(64, 25)
        Me.btnSelect1.TabIndex = 1
        Me.btnSelect1.Text = "Select"
        Me.btnSelect1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSelect1, "Associate selected market to current security")
        Me.btnSelect1.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.btnForceBench1)
        Me.TabPage10.Controls.Add(Me.txtMkt1)
        Me.TabPage10.Controls.Add(Me.txtRho1)
        Me.TabPage10.Controls.Add(Me.txtBeta1)
        Me.TabPage10.Controls.Add(Me.Label15)
        Me.TabPage10.Controls.Add(Me.Label14)
        Me.TabPage10.Controls.Add(Me.lblStatus2)
        Me.TabPage10.Controls.Add(Me.GridAllMkts1)
        Me.TabPage10.Controls.Add(Me.ComboForce1)
        Me.TabPage10.Controls.Add(Me.Label12)
        Me.TabPage10.Location = New System.Drawing.Point(4, 26)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage10.Size = New System.Drawing.Size(383, 182)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "Manuale"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'btnForceBench1
        '
        Me.btnForceBench1.Image = Global.GALTELIN._0.My.Resources.Resources.si16
        Me.btnForceBench1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnForceBench1.Location = New System.Drawing.Point(48, 60)
        Me.btnForceBench1.Name = "btnForceBench1"
        Me.btnForceBench1.Size = New System.Drawing.Size(64, 25)
        Me.btnForceBench1.TabIndex = 9
        Me.btnForceBench1.Text = "Scegli"
        Me.btnForceBench1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnForceBench1, "Associa il mercato selezionato al titolo corrente")
        Me.btnForceBench1.UseVisualStyleBackColor = True
        '
        'txtMkt1
        '
        Me.txtMkt1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMkt1.Location = New System.Drawing.Point(3, 130)
        Me.txtMkt1.Multiline = True
        Me.txtMkt1.Name = "txtMkt1"
        Me.txtMkt1.Size = New System.Drawing.Size(109, 35)
        Me.txtMkt1.TabIndex = 8
        Me.txtMkt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRho1
        '
        Me.txtRho1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRho1.Location = New System.Drawing.Point(57, 88)
        Me.txtRho1.Name = "txtRho1"
        Me.txtRho1.Size = New System.Drawing.Size(55, 20)
        Me.txtRho1.TabIndex = 7
        Me.txtRho1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBeta1
        '
        Me.txtBeta1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBeta1.Location = New System.Drawing.Point(57, 109)
        Me.txtBeta1.Name = "txtBeta1"
        Me.txtBeta1.Size = New System.Drawing.Size(55, 20)
        Me.txtBeta1.TabIndex = 6
        Me.txtBeta1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(4, 112)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "AdjBeta"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 91)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(27, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Rho"
        '
        'lblStatus2
        '
        Me.lblStatus2.AutoSize = True
        Me.lblStatus2.ForeColor = System.Drawing.Color.Red
        Me.lblStatus2.Location = New System.Drawing.Point(5, 44)
        Me.lblStatus2.Name = "lblStatus2"
        Me.lblStatus2.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus2.TabIndex = 3
        '
        'GridAllMkts1
        '
        Me.GridAllMkts1.AllowUserToAddRows = False
        Me.GridAllMkts1.AllowUserToDeleteRows = False
        Me.GridAllMkts1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridAllMkts1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridAllMkts1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColMktName, Me.ColMktCode})
        Me.GridAllMkts1.GridColor = System.Drawing.Color.Gainsboro
        Me.GridAllMkts1.Location = New System.Drawing.Point(119, 21)
        Me.GridAllMkts1.Name = "GridAllMkts1"
        Me.GridAllMkts1.ReadOnly = True
        Me.GridAllMkts1.RowHeadersVisible = False
        Me.GridAllMkts1.RowHeadersWidth = 82
        Me.GridAllMkts1.Size = New System.Drawing.Size(261, 146)
        Me.GridAllMkts1.TabIndex = 2
        '
        'ColMktName
        '
        Me.ColMktName.HeaderText = "Market name"
        Me.ColMktName.MinimumWidth = 10
        Me.ColMktName.Name = "ColMktName"
        Me.ColMktName.ReadOnly = True
        Me.ColMktName.Width = 195
        '
        'ColMktCode
        '
        Me.ColMktCode.HeaderText = "Code"
        Me.ColMktCode.MinimumWidth = 10
        Me.ColMktCode.Name = "ColMktCode"
        Me.ColMktCode.ReadOnly = True
        Me.ColMktCode.Width = 45
        '
        'ComboForce1
        '
        Me.ComboForce1.FormattingEnabled = True
        Me.ComboForce1.Items.AddRange(New Object() {"Equities", "Fixed Income", "Commodities", "Private Equity", "Real Estate"})
        Me.ComboForce1.Location = New System.Drawing.Point(5, 21)
        Me.ComboForce1.Name = "ComboForce1"
        Me.ComboForce1.Size = New System.Drawing.Size(107, 21)
        Me.ComboForce1.TabIndex = 1
        Me.ComboForce1.Text = "Equities"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Asset Class"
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
        Me.ImageList1.Images.SetKeyName(20, "arrow-branch-icon.png")
        Me.ImageList1.Images.SetKeyName(21, "divieto.png")
        Me.ImageList1.Images.SetKeyName(22, "Optimization_16.png")
        Me.ImageList1.Images.SetKeyName(23, "tree_node_single_16x16.png")
        Me.ImageList1.Images.SetKeyName(24, "icon_expand.gif")
        Me.ImageList1.Images.SetKeyName(25, "sub_alloc_16.png")
        Me.ImageList1.Images.SetKeyName(26, "bullet_16.png")
        Me.ImageList1.Images.SetKeyName(27, "info_16.png")
        Me.ImageList1.Images.SetKeyName(28, "info_32.png")
        Me.ImageList1.Images.SetKeyName(29, "user.png")
        Me.ImageList1.Images.SetKeyName(30, "database_add.png")
        Me.ImageList1.Images.SetKeyName(31, "remove.png")
        Me.ImageList1.Images.SetKeyName(32, "pencil_16.png")
        Me.ImageList1.Images.SetKeyName(33, "Remove-icon16.png")
        '
        'BtnAddStock
        '
        Me.BtnAddStock.Image = Global.GALTELIN._0.My.Resources.Resources.add
        Me.BtnAddStock.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAddStock.Location = New System.Drawing.Point(199, 155)
        Me.BtnAddStock.Name = "BtnAddStock"
        Me.BtnAddStock.Size = New System.Drawing.Size(132, 24)
        Me.BtnAddStock.TabIndex = 21
        Me.BtnAddStock.Text = "Inserisci in portafoglio"
        Me.BtnAddStock.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnAddStock.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnAddStock.UseVisualStyleBackColor = True
        '
        'lblFx1
        '
        Me.lblFx1.AutoSize = True
        Me.lblFx1.BackColor = System.Drawing.Color.White
        Me.lblFx1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFx1.Location = New System.Drawing.Point(103, 149)
        Me.lblFx1.MinimumSize = New System.Drawing.Size(90, 0)
        Me.lblFx1.Name = "lblFx1"
        Me.lblFx1.Size = New System.Drawing.Size(90, 15)
        Me.lblFx1.TabIndex = 20
        Me.lblFx1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFx2
        '
        Me.lblFx2.AutoSize = True
        Me.lblFx2.BackColor = System.Drawing.Color.White
        Me.lblFx2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFx2.Location = New System.Drawing.Point(103, 172)
        Me.lblFx2.MinimumSize = New System.Drawing.Size(90, 0)
        Me.lblFx2.Name = "lblFx2"
        Me.lblFx2.Size = New System.Drawing.Size(90, 15)
        Me.lblFx2.TabIndex = 19
        Me.lblFx2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmnt2
        '
        Me.lblAmnt2.AutoSize = True
        Me.lblAmnt2.Location = New System.Drawing.Point(9, 172)
        Me.lblAmnt2.MinimumSize = New System.Drawing.Size(90, 0)
        Me.lblAmnt2.Name = "lblAmnt2"
        Me.lblAmnt2.Size = New System.Drawing.Size(90, 13)
        Me.lblAmnt2.TabIndex = 18
        Me.lblAmnt2.Text = "Vaolore in"
        Me.lblAmnt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmnt1
        '
        Me.lblAmnt1.AutoSize = True
        Me.lblAmnt1.Location = New System.Drawing.Point(9, 149)
        Me.lblAmnt1.MinimumSize = New System.Drawing.Size(90, 0)
        Me.lblAmnt1.Name = "lblAmnt1"
        Me.lblAmnt1.Size = New System.Drawing.Size(90, 13)
        Me.lblAmnt1.TabIndex = 16
        Me.lblAmnt1.Text = "Valore in"
        Me.lblAmnt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumOfShares
        '
        Me.NumOfShares.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NumOfShares.Location = New System.Drawing.Point(193, 110)
        Me.NumOfShares.Name = "NumOfShares"
        Me.NumOfShares.Size = New System.Drawing.Size(64, 20)
        Me.NumOfShares.TabIndex = 15
        Me.NumOfShares.Text = "0"
        Me.NumOfShares.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(127, 113)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Num. azioni"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(234, 59)
        Me.Label8.MinimumSize = New System.Drawing.Size(50, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Cambio"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 110)
        Me.Label7.MinimumSize = New System.Drawing.Size(40, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Prezzo"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 85)
        Me.Label6.MinimumSize = New System.Drawing.Size(40, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Società"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(144, 59)
        Me.Label4.MinimumSize = New System.Drawing.Size(50, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Valuta"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 59)
        Me.Label2.MinimumSize = New System.Drawing.Size(50, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Simbolo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AVsymbol
        '
        Me.AVsymbol.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AVsymbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.AVsymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AVsymbol.Location = New System.Drawing.Point(56, 56)
        Me.AVsymbol.Name = "AVsymbol"
        Me.AVsymbol.Size = New System.Drawing.Size(85, 20)
        Me.AVsymbol.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.AVsymbol, "Necessario. E' i simbolo di Alpha Vantage per il titolo ricercato." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Indispensabile per l'a" & _
        "ttribuzione automatica del benchmark.")
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.lblCrncy)
        Me.TabPage12.Controls.Add(Me.txtNotional)
        Me.TabPage12.Controls.Add(Me.Label51)
        Me.TabPage12.Controls.Add(Me.GroupBox10)
        Me.TabPage12.Controls.Add(Me.GroupBox9)
        Me.TabPage12.Controls.Add(Me.btnAddBond)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(782, 206)
        Me.TabPage12.TabIndex = 2
        Me.TabPage12.Text = "Obbligazioni"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'lblCrncy
        '
        Me.lblCrncy.AutoSize = True
        Me.lblCrncy.Location = New System.Drawing.Point(542, 35)
        Me.lblCrncy.Name = "lblCrncy"
        Me.lblCrncy.Size = New System.Drawing.Size(0, 13)
        Me.lblCrncy.TabIndex = 25
        '
        'txtNotional
        '
        Me.txtNotional.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNotional.Location = New System.Drawing.Point(459, 32)
        Me.txtNotional.Name = "txtNotional"
        Me.txtNotional.Size = New System.Drawing.Size(81, 20)
        Me.txtNotional.TabIndex = 23
        Me.txtNotional.Text = "0"
        Me.txtNotional.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(456, 16)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(82, 13)
        Me.Label51.TabIndex = 24
        Me.Label51.Text = "Valore nominale"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.lblSrch)
        Me.GroupBox10.Controls.Add(Me.txtBondName)
        Me.GroupBox10.Controls.Add(Me.Label50)
        Me.GroupBox10.Controls.Add(Me.Label49)
        Me.GroupBox10.Controls.Add(Me.txtBondPrice)
        Me.GroupBox10.Controls.Add(Me.bondMktCode)
        Me.GroupBox10.Controls.Add(Me.btnGetPrice)
        Me.GroupBox10.Controls.Add(Me.Label56)
        Me.GroupBox10.Controls.Add(Me.ManualMkt3)
        Me.GroupBox10.Controls.Add(Me.Label61)
        Me.GroupBox10.Controls.Add(Me.txtBondBeta)
        Me.GroupBox10.Controls.Add(Me.Label48)
        Me.GroupBox10.Location = New System.Drawing.Point(205, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(239, 190)
        Me.GroupBox10.TabIndex = 15
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Prezzo e tipologia"
        '
        'lblSrch
        '
        Me.lblSrch.AutoSize = True
        Me.lblSrch.Location = New System.Drawing.Point(107, 85)
        Me.lblSrch.Name = "lblSrch"
        Me.lblSrch.Size = New System.Drawing.Size(0, 13)
        Me.lblSrch.TabIndex = 37
        '
        'txtBondName
        '
        Me.txtBondName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBondName.Location = New System.Drawing.Point(73, 124)
        Me.txtBondName.Multiline = True
        Me.txtBondName.Name = "txtBondName"
        Me.txtBondName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBondName.Size = New System.Drawing.Size(160, 58)
        Me.txtBondName.TabIndex = 36
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(70, 108)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(62, 13)
        Me.Label50.TabIndex = 35
        Me.Label50.Text = "Descrizione"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(9, 108)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(39, 13)
        Me.Label49.TabIndex = 34
        Me.Label49.Text = "Prezzo"
        '
        'txtBondPrice
        '
        Me.txtBondPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBondPrice.Location = New System.Drawing.Point(9, 124)
        Me.txtBondPrice.Name = "txtBondPrice"
        Me.txtBondPrice.Size = New System.Drawing.Size(54, 20)
        Me.txtBondPrice.TabIndex = 33
        Me.txtBondPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'bondMktCode
        '
        Me.bondMktCode.AutoSize = True
        Me.bondMktCode.Location = New System.Drawing.Point(45, 64)
        Me.bondMktCode.Name = "bondMktCode"
        Me.bondMktCode.Size = New System.Drawing.Size(48, 13)
        Me.bondMktCode.TabIndex = 31
        Me.bondMktCode.Text = "mktcode"
        '
        'btnGetPrice
        '
        Me.btnGetPrice.Image = Global.GALTELIN._0.My.Resources.Resources.si16
        Me.btnGetPrice.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGetPrice.Location = New System.Drawing.Point(5, 79)
        Me.btnGetPrice.Name = "btnGetPrice"
        Me.btnGetPrice.Size = New System.Drawing.Size(96, 24)
        Me.btnGetPrice.TabIndex = 7
        Me.btnGetPrice.Text = "Get Bond info"
        Me.btnGetPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGetPrice.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGetPrice.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.ForeColor = System.Drawing.Color.Blue
        Me.Label56.Location = New System.Drawing.Point(6, 64)
        Me.Label56.MinimumSize = New System.Drawing.Size(42, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(42, 13)
        Me.Label56.TabIndex = 29
        Me.Label56.Text = "Codice"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ManualMkt3
        '
        Me.ManualMkt3.AutoCompleteCustomSource.AddRange(New String() {"Commodities - Agriculture", "Commodities - Energy", "Commodities - Industrial Metals", "Commodities - Livestock", "Commodities - Precious Metals", "Commodities - All", "Commodities - All ex Energy", "Bond EUR - Corporates", "Bond EUR - Global", "Bond EUR - Gov. 1-5", "Bond EUR - Gov. 5-10", "Bond EUR - Gov 1-3", "Bond EUR - Gov 3-5", "Bond EUR - Gov 5-7", "Bond EUR - Gov 7-10", "Bond EUR - Gov >10", "Bond EUR - Inflation Linked", "Bond EUR - corporate A 1-3", "Bond EUR - corporate A 3-5", "Bond EUR - corporate A 5-7", "Bond EUR - corporate A 7-10", "Bond EUR - corporate AA 1-3", "Bond EUR - corporate AA 3-5", "Bond EUR - corporate AA 5-7", "Bond EUR - corporate AA 7-10", "Bond EUR - corporate AAA 1-3", "Bond EUR - corporate AAA 3-5", "Bond EUR - corporate AAA 5-7", "Bond EUR - corporate AAA 7-10", "Bond EUR - corporate BBB 1-3", "Bond EUR - corporate BBB 3-5", "Bond EUR - corporate BBB 5-7", "Bond EUR - corporate BBB 7-10", "Bond EUR - High Yield", "Bond GBP - Corp 1-3", "Bond GBP - Corp 3-5", "Bond GBP - Corp 5-7", "Bond GBP - Corp 7-10", "Bond - Emerging Markets", "Bond USD - Corporates", "Bond USD - Gov. 1-3", "Bond USD - Gov. 7-10", "Bond USD - Inflation Linked", "Bond USD - High Yield", "Equity Em. Mkts - Brazil", "Equity Em. Mkts - China", "Equity Em. Mkts - Eastern Europe", "Equity Em. Mkts - Global", "Equity Em. Mkts - India", "Equity Em. Mkts - Korea", "Equity Em. Mkts - Middle East", "Equity Em. Mkts - Russia", "Equity Em. Mkts - Thailand", "Equity Em. Mkts - Taiwan", "Equity Em. Mkts - Turkey", "Equity Em. Mkts - South Africa", "Equity Asia - Australia", "Equity Asia - Japan", "Equity Asia - Hong Kong", "Equity Asia - Singapore", "Equity Asia Pacific ex Japan", "Equity EU - France", "Equity EU - Germany", "Equity EU - Italy", "Equity EU - Large cap", "Equity EU - Mid cap", "Equity EU - Swizerland", "Equity EU - UK", "Equity EUR - Automobiles & Parts", "Equity EUR - Banks", "Equity EUR - Basic Resources", "Equity EUR - Chemicals", "Equity EUR - Construction and Materials", "Equity EUR - Financial Services", "Equity EUR - Food and Bev", "Equity EUR - Health Care", "Equity EUR - Industrial Goods and Serv", "Equity EUR - Insurance", "Equity EUR - Media", "Equity EUR - Oil and Gas", "Equity EUR - Pers. And Houshold Goods", "Equity EUR - Retail", "Equity EUR - Technology", "Equity EUR - Telecom", "Equity EUR - Travel and Leisure", "Equity EUR - Utilities", "Equity EU - Austria", "Equity EU - Belgium", "Equity EU - Denmark", "Equity EU - Norway", "Equity EU - Netherland", "Equity EU - Spain", "Equity EU - Sweden", "Equity USA - Consumer", "Equity USA - Financial Services", "Equity USA - Health/Biotechnology", "Equity USA - Industrials", "Equity USA - Large cap", "Equity USA - Mid cap", "Equity USA - Small cap", "Equity USA - Technology", "Equity USA - Utilities", "Equity - Canada", "EUR Money Market", "USD Money Market", "GBP Money Market", "AUD Money Market", "CAD Money Market", "CHF Money Market", "SEK Money Market", "Private Equity", "Real Estate - Asia", "Real Estate - EuroZone", "Real Estate - Global", "Real Estate - UK", "Real Estate - USA"})
        Me.ManualMkt3.FormattingEnabled = True
        Me.ManualMkt3.Items.AddRange(New Object() {"EUR Money Market", "AUD Money Market", "CAD Money Market", "CHF Money Market", "GBP Money Market", "SEK Money Market", "USD Money Market", "Bond EUR - Global", "Bond EUR - Corporates", "Bond EUR - High Yield", "Bond USD - High Yield", "Bond - Emerging Markets", "Bond EUR - Gov. 1-5", "Bond EUR - Gov 1-3", "Bond EUR - Gov 3-5", "Bond EUR - Gov. 5-10", "Bond EUR - Gov 5-7", "Bond EUR - Gov 7-10", "Bond EUR - Gov >10", "Bond EUR - Inflation Linked", "Bond EUR - corporate AAA 1-3", "Bond EUR - corporate AAA 3-5", "Bond EUR - corporate AAA 5-7", "Bond EUR - corporate AAA 7-10", "Bond EUR - corporate AA 1-3", "Bond EUR - corporate AA 3-5", "Bond EUR - corporate AA 5-7", "Bond EUR - corporate AA 7-10", "Bond EUR - corporate A 1-3", "Bond EUR - corporate A 3-5", "Bond EUR - corporate A 5-7", "Bond EUR - corporate A 7-10", "Bond EUR - corporate BBB 1-3", "Bond EUR - corporate BBB 3-5", "Bond EUR - corporate BBB 5-7", "Bond EUR - corporate BBB 7-10", "Bond EUR - Convertibles", "Bond USD - Gov. 1-3", "Bond USD - Gov. 3-7", "Bond USD - Gov. 7-10", "Bond USD - Inflation Linked", "Bond USD - Corporates", "Bond USD - Convertibles", "Bond GBP - Corp 1-3", "Bond GBP - Corp 3-5", "Bond GBP - Corp 5-7", "Bond GBP - Corp 7-10"})
        Me.ManualMkt3.Location = New System.Drawing.Point(9, 34)
        Me.ManualMkt3.Name = "ManualMkt3"
        Me.ManualMkt3.Size = New System.Drawing.Size(224, 21)
        Me.ManualMkt3.TabIndex = 22
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.ForeColor = System.Drawing.Color.Blue
        Me.Label61.Location = New System.Drawing.Point(6, 20)
        Me.Label61.MinimumSize = New System.Drawing.Size(42, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(42, 13)
        Me.Label61.TabIndex = 26
        Me.Label61.Text = "Market"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBondBeta
        '
        Me.txtBondBeta.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBondBeta.Location = New System.Drawing.Point(190, 61)
        Me.txtBondBeta.Name = "txtBondBeta"
        Me.txtBondBeta.Size = New System.Drawing.Size(41, 20)
        Me.txtBondBeta.TabIndex = 25
        Me.txtBondBeta.Text = "1,000"
        Me.txtBondBeta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.ForeColor = System.Drawing.Color.Blue
        Me.Label48.Location = New System.Drawing.Point(142, 64)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(44, 13)
        Me.Label48.TabIndex = 24
        Me.Label48.Text = "AdjBeta"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtBondType)
        Me.GroupBox9.Controls.Add(Me.txtBondIsin)
        Me.GroupBox9.Controls.Add(Me.Label24)
        Me.GroupBox9.Controls.Add(Me.Label41)
        Me.GroupBox9.Controls.Add(Me.txtBondCrncy)
        Me.GroupBox9.Controls.Add(Me.Label47)
        Me.GroupBox9.Controls.Add(Me.txtBondRtg)
        Me.GroupBox9.Controls.Add(Me.Label29)
        Me.GroupBox9.Controls.Add(Me.txtBondDur)
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(191, 153)
        Me.GroupBox9.TabIndex = 10
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Dati dell'obbligazione"
        '
        'txtBondType
        '
        Me.txtBondType.AutoCompleteCustomSource.AddRange(New String() {"Commodities - Agriculture", "Commodities - Energy", "Commodities - Industrial Metals", "Commodities - Livestock", "Commodities - Precious Metals", "Commodities - All", "Commodities - All ex Energy", "Bond EUR - Corporates", "Bond EUR - Global", "Bond EUR - Gov. 1-5", "Bond EUR - Gov. 5-10", "Bond EUR - Gov 1-3", "Bond EUR - Gov 3-5", "Bond EUR - Gov 5-7", "Bond EUR - Gov 7-10", "Bond EUR - Gov >10", "Bond EUR - corporate A 1-3", "Bond EUR - corporate A 3-5", "Bond EUR - corporate A 5-7", "Bond EUR - corporate A 7-10", "Bond EUR - corporate AA 1-3", "Bond EUR - corporate AA 3-5", "Bond EUR - corporate AA 5-7", "Bond EUR - corporate AA 7-10", "Bond EUR - corporate AAA 1-3", "Bond EUR - corporate AAA 3-5", "Bond EUR - corporate AAA 5-7", "Bond EUR - corporate AAA 7-10", "Bond EUR - corporate BBB 1-3", "Bond EUR - corporate BBB 3-5", "Bond EUR - corporate BBB 5-7", "Bond EUR - corporate BBB 7-10", "Bond EUR - High Yield", "Bond GBP - Corp 1-3", "Bond GBP - Corp 3-5", "Bond GBP - Corp 5-7", "Bond GBP - Corp 7-10", "Bond - Emerging Markets", "Bond USD - Corporates", "Bond USD - Gov. 1-3", "Bond USD - Gov. 7-10", "Bond USD - High Yield", "Equity Em. Mkts - Brazil", "Equity Em. Mkts - China", "Equity Em. Mkts - Eastern Europe", "Equity Em. Mkts - Global", "Equity Em. Mkts - India", "Equity Em. Mkts - Korea", "Equity Em. Mkts - Middle East", "Equity Em. Mkts - Russia", "Equity Em. Mkts - Thailand", "Equity Em. Mkts - Taiwan", "Equity Em. Mkts - Turkey", "Equity Em. Mkts - South Africa", "Equity Asia - Australia", "Equity Asia - Japan", "Equity Asia - Hong Kong", "Equity Asia - Singapore", "Equity Asia Pacific ex Japan", "Equity EU - France", "Equity EU - Germany", "Equity EU - Italy", "Equity EU - Large cap", "Equity EU - Mid cap", "Equity EU - Swizerland", "Equity EU - UK", "Equity EUR - Automobiles & Parts", "Equity EUR - Banks", "Equity EUR - Basic Resources", "Equity EUR - Chemicals", "Equity EUR - Construction and Materials", "Equity EUR - Financial Services", "Equity EUR - Food and Bev", "Equity EUR - Health Care", "Equity EUR - Industrial Goods and Serv", "Equity EUR - Insurance", "Equity EUR - Media", "Equity EUR - Oil and Gas", "Equity EUR - Pers. And Houshold Goods", "Equity EUR - Retail", "Equity EUR - Technology", "Equity EUR - Telecom", "Equity EUR - Travel and Leisure", "Equity EUR - Utilities", "Equity EU - Austria", "Equity EU - Belgium", "Equity EU - Denmark", "Equity EU - Norway", "Equity EU - Netherland", "Equity EU - Spain", "Equity EU - Sweden", "Equity USA - Consumer", "Equity USA - Financial Services", "Equity USA - Health/Biotechnology", "Equity USA - Industrials", "Equity USA - Large cap", "Equity USA - Mid cap", "Equity USA - Small cap", "Equity USA - Technology", "Equity USA - Utilities", "Equity - Canada", "EUR Money Market", "USD Money Market", "GBP Money Market", "AUD Money Market", "CAD Money Market", "CHF Money Market", "SEK Money Market", "Private Equity", "Real Estate - Asia", "Real Estate - EuroZone", "Real Estate - Global", "Real Estate - UK", "Real Estate - USA"})
        Me.txtBondType.FormattingEnabled = True
        Me.txtBondType.Items.AddRange(New Object() {"Government", "Supranational", "Corporate"})
        Me.txtBondType.Location = New System.Drawing.Point(65, 73)
        Me.txtBondType.Name = "txtBondType"
        Me.txtBondType.Size = New System.Drawing.Size(93, 21)
        Me.txtBondType.TabIndex = 29
        '
        'txtBondIsin
        '
        Me.txtBondIsin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBondIsin.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBondIsin.Location = New System.Drawing.Point(65, 21)
        Me.txtBondIsin.Name = "txtBondIsin"
        Me.txtBondIsin.Size = New System.Drawing.Size(93, 20)
        Me.txtBondIsin.TabIndex = 3
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(4, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(53, 13)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Cod. ISIN"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(4, 74)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(51, 13)
        Me.Label41.TabIndex = 28
        Me.Label41.Text = "Emittente"
        '
        'txtBondCrncy
        '
        Me.txtBondCrncy.AutoCompleteCustomSource.AddRange(New String() {"Commodities - Agriculture", "Commodities - Energy", "Commodities - Industrial Metals", "Commodities - Livestock", "Commodities - Precious Metals", "Commodities - All", "Commodities - All ex Energy", "Bond EUR - Corporates", "Bond EUR - Global", "Bond EUR - Gov. 1-5", "Bond EUR - Gov. 5-10", "Bond EUR - Gov 1-3", "Bond EUR - Gov 3-5", "Bond EUR - Gov 5-7", "Bond EUR - Gov 7-10", "Bond EUR - Gov >10", "Bond EUR - corporate A 1-3", "Bond EUR - corporate A 3-5", "Bond EUR - corporate A 5-7", "Bond EUR - corporate A 7-10", "Bond EUR - corporate AA 1-3", "Bond EUR - corporate AA 3-5", "Bond EUR - corporate AA 5-7", "Bond EUR - corporate AA 7-10", "Bond EUR - corporate AAA 1-3", "Bond EUR - corporate AAA 3-5", "Bond EUR - corporate AAA 5-7", "Bond EUR - corporate AAA 7-10", "Bond EUR - corporate BBB 1-3", "Bond EUR - corporate BBB 3-5", "Bond EUR - corporate BBB 5-7", "Bond EUR - corporate BBB 7-10", "Bond EUR - High Yield", "Bond GBP - Corp 1-3", "Bond GBP - Corp 3-5", "Bond GBP - Corp 5-7", "Bond GBP - Corp 7-10", "Bond - Emerging Markets", "Bond USD - Corporates", "Bond USD - Gov. 1-3", "Bond USD - Gov. 7-10", "Bond USD - High Yield", "Equity Em. Mkts - Brazil", "Equity Em. Mkts - China", "Equity Em. Mkts - Eastern Europe", "Equity Em. Mkts - Global", "Equity Em. Mkts - India", "Equity Em. Mkts - Korea", "Equity Em. Mkts - Middle East", "Equity Em. Mkts - Russia", "Equity Em. Mkts - Thailand", "Equity Em. Mkts - Taiwan", "Equity Em. Mkts - Turkey", "Equity Em. Mkts - South Africa", "Equity Asia - Australia", "Equity Asia - Japan", "Equity Asia - Hong Kong", "Equity Asia - Singapore", "Equity Asia Pacific ex Japan", "Equity EU - France", "Equity EU - Germany", "Equity EU - Italy", "Equity EU - Large cap", "Equity EU - Mid cap", "Equity EU - Swizerland", "Equity EU - UK", "Equity EUR - Automobiles & Parts", "Equity EUR - Banks", "Equity EUR - Basic Resources", "Equity EUR - Chemicals", "Equity EUR - Construction and Materials", "Equity EUR - Financial Services", "Equity EUR - Food and Bev", "Equity EUR - Health Care", "Equity EUR - Industrial Goods and Serv", "Equity EUR - Insurance", "Equity EUR - Media", "Equity EUR - Oil and Gas", "Equity EUR - Pers. And Houshold Goods", "Equity EUR - Retail", "Equity EUR - Technology", "Equity EUR - Telecom", "Equity EUR - Travel and Leisure", "Equity EUR - Utilities", "Equity EU - Austria", "Equity EU - Belgium", "Equity EU - Denmark", "Equity EU - Norway", "Equity EU - Netherland", "Equity EU - Spain", "Equity EU - Sweden", "Equity USA - Consumer", "Equity USA - Financial Services", "Equity USA - Health/Biotechnology", "Equity USA - Industrials", "Equity USA - Large cap", "Equity USA - Mid cap", "Equity USA - Small cap", "Equity USA - Technology", "Equity USA - Utilities", "Equity - Canada", "EUR Money Market", "USD Money Market", "GBP Money Market", "AUD Money Market", "CAD Money Market", "CHF Money Market", "SEK Money Market", "Private Equity", "Real Estate - Asia", "Real Estate - EuroZone", "Real Estate - Global", "Real Estate - UK", "Real Estate - USA"})
        Me.txtBondCrncy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBondCrncy.FormattingEnabled = True
        Me.txtBondCrncy.Items.AddRange(New Object() {"EUR", "USD", "GBP", "JPY", "ARS", "AUD", "BRL", "CAD", "CHF", "CNY", "CZK", "DKK", "HKD", "HRK", "HUF", "IDR", "ILS", "INR", "KRW", "MXN", "MYR", "NOK", "NZD", "PHP", "PLN", "RON", "RUB", "SEK", "SGD", "THB", "TRY", "TWD", "ZAR"})
        Me.txtBondCrncy.Location = New System.Drawing.Point(65, 99)
        Me.txtBondCrncy.Name = "txtBondCrncy"
        Me.txtBondCrncy.Size = New System.Drawing.Size(51, 21)
        Me.txtBondCrncy.TabIndex = 27
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(4, 102)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(37, 13)
        Me.Label47.TabIndex = 26
        Me.Label47.Text = "Valuta"
    End Sub

End Class
