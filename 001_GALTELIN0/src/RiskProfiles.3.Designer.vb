Partial Class RiskProfiles
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'DataGridAuto
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridAuto.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridAuto.ColumnHeadersHeight = 21
        Me.DataGridAuto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridAuto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.Domestic, Me.FX})
        Me.DataGridAuto.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridAuto.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridAuto.GridColor = System.Drawing.Color.Gainsboro
        Me.DataGridAuto.Location = New System.Drawing.Point(0, 44)
        Me.DataGridAuto.MultiSelect = False
        Me.DataGridAuto.Name = "DataGridAuto"
        Me.DataGridAuto.RowHeadersWidth = 25
        Me.DataGridAuto.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridAuto.Size = New System.Drawing.Size(570, 235)
        Me.DataGridAuto.TabIndex = 3
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Asset class"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 102
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Duration"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 70
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Rating"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 70
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Mkt Type"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Width = 70
        '
        'Domestic
        '
        Me.Domestic.HeaderText = "Client crncy"
        Me.Domestic.Name = "Domestic"
        Me.Domestic.ToolTipText = "Risk attributed if asset currency is the same as client reference currency "
        Me.Domestic.Width = 90
        '
        'FX
        '
        Me.FX.HeaderText = "Fx"
        Me.FX.Name = "FX"
        Me.FX.ToolTipText = "Risk attributed if asset currency differes from client reference currency"
        Me.FX.Width = 90
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(6, 12)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(254, 15)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Profili di rischio in base all'asset class"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button8)
        Me.TabPage2.Controls.Add(Me.BtnSaveFile)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.DataGridRisk)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(570, 279)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Rischio dei singoli mercati"
        Me.ToolTip2.SetToolTip(Me.TabPage2, "Here you can overwrite rule based market risk" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for one or mo" & _
        "re specific markets.")
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(453, 8)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(59, 25)
        Me.Button8.TabIndex = 13
        Me.Button8.Text = "Sync"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button8.UseVisualStyleBackColor = True
        '
        'BtnSaveFile
        '
        Me.BtnSaveFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSaveFile.ForeColor = System.Drawing.Color.Black
        Me.BtnSaveFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveFile.Location = New System.Drawing.Point(348, 8)
        Me.BtnSaveFile.Name = "BtnSaveFile"
        Me.BtnSaveFile.Size = New System.Drawing.Size(105, 25)
        Me.BtnSaveFile.TabIndex = 12
        Me.BtnSaveFile.Text = "Save changes"
        Me.BtnSaveFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSaveFile.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(6, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(261, 15)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Set risk profile on a single market basis"
        '
        'DataGridRisk
        '
        Me.DataGridRisk.AllowUserToAddRows = False
        Me.DataGridRisk.AllowUserToDeleteRows = False
        Me.DataGridRisk.AllowUserToResizeRows = False
        Me.DataGridRisk.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridRisk.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridRisk.ColumnHeadersHeight = 21
        Me.DataGridRisk.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridRisk.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MarketCode, Me.Description, Me.AssetClass, Me.Crncy, Me.Risk, Me.Dur, Me.Rtg, Me.MktType})
        Me.DataGridRisk.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridRisk.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridRisk.GridColor = System.Drawing.Color.Gainsboro
        Me.DataGridRisk.Location = New System.Drawing.Point(3, 41)
        Me.DataGridRisk.MultiSelect = False
        Me.DataGridRisk.Name = "DataGridRisk"
        Me.DataGridRisk.RowHeadersWidth = 25
        Me.DataGridRisk.Size = New System.Drawing.Size(564, 235)
        Me.DataGridRisk.TabIndex = 0
        '
        'MarketCode
        '
        Me.MarketCode.HeaderText = "Code"
        Me.MarketCode.Name = "MarketCode"
        Me.MarketCode.ReadOnly = True
        Me.MarketCode.Width = 50
        '
        'Description
        '
        Me.Description.HeaderText = "Market description"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        Me.Description.Width = 190
        '
        'AssetClass
        '
        Me.AssetClass.HeaderText = "Asset class"
        Me.AssetClass.Name = "AssetClass"
        Me.AssetClass.ReadOnly = True
        Me.AssetClass.Width = 102
        '
        'Crncy
        '
        Me.Crncy.HeaderText = "Crncy"
        Me.Crncy.Name = "Crncy"
        Me.Crncy.ReadOnly = True
        Me.Crncy.Width = 50
        '
        'Risk
        '
        Me.Risk.HeaderText = "Market risk"
        Me.Risk.Name = "Risk"
        Me.Risk.Width = 70
        '
        'Dur
        '
        Me.Dur.HeaderText = "Duration"
        Me.Dur.Name = "Dur"
        Me.Dur.ReadOnly = True
        Me.Dur.Width = 70
        '
        'Rtg
        '
        Me.Rtg.HeaderText = "Rating"
        Me.Rtg.Name = "Rtg"
        Me.Rtg.ReadOnly = True
        Me.Rtg.Width = 70
        '
        'MktType
        '
        Me.MktType.HeaderText = "Market Type"
        Me.MktType.Name = "MktType"
        Me.MktType.ReadOnly = True
        Me.MktType.Width = 70
        '
        'P1
        '
        Me.P1.Controls.Add(Me.BtnBack1)
        Me.P1.Controls.Add(Me.Label23)
        Me.P1.Controls.Add(Me.GroupBox3)
        Me.P1.Controls.Add(Me.GroupBox2)
        Me.P1.Controls.Add(Me.GroupBox1)
        Me.P1.Controls.Add(Me.Label34)
        Me.P1.Controls.Add(Me.BtnSaveP1)
        Me.P1.Controls.Add(Me.PictureBox6)
        Me.P1.Location = New System.Drawing.Point(4, 22)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(570, 279)
        Me.P1.TabIndex = 2
        Me.P1.Text = "P1 - settaggi"
        Me.P1.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(46, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(128, 13)
        Me.Label23.TabIndex = 32
        Me.Label23.Text = "P1 - very low risk appetite"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.VarTimeP1)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.VarConfP1)
        Me.GroupBox3.Controls.Add(Me.Label46)
        Me.GroupBox3.Controls.Add(Me.VarMaxP1)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.Label50)
        Me.GroupBox3.Location = New System.Drawing.Point(304, 155)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 115)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "VAR BASED"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(8, 90)
        Me.Label44.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(87, 13)
        Me.Label44.TabIndex = 46
        Me.Label44.Text = "Max. VAR"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarTimeP1
        '
        Me.VarTimeP1.FormattingEnabled = True
        Me.VarTimeP1.Items.AddRange(New Object() {"1 week", "1 month", "3 months", "6 months"})
        Me.VarTimeP1.Location = New System.Drawing.Point(99, 62)
        Me.VarTimeP1.Name = "VarTimeP1"
        Me.VarTimeP1.Size = New System.Drawing.Size(76, 21)
        Me.VarTimeP1.TabIndex = 45
        Me.VarTimeP1.Text = "3 months"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(8, 66)
        Me.Label40.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(87, 13)
        Me.Label40.TabIndex = 44
        Me.Label40.Text = "Orizz. temporale"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarConfP1
        '
        Me.VarConfP1.FormattingEnabled = True
        Me.VarConfP1.Items.AddRange(New Object() {"90%", "95%", "99%"})
        Me.VarConfP1.Location = New System.Drawing.Point(99, 40)
        Me.VarConfP1.Name = "VarConfP1"
        Me.VarConfP1.Size = New System.Drawing.Size(48, 21)
        Me.VarConfP1.TabIndex = 43
        Me.VarConfP1.Text = "95%"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(138, 90)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(15, 13)
        Me.Label46.TabIndex = 42
        Me.Label46.Text = "%"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VarMaxP1
        '
        Me.VarMaxP1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.VarMaxP1.Location = New System.Drawing.Point(100, 87)
        Me.VarMaxP1.Name = "VarMaxP1"
        Me.VarMaxP1.Size = New System.Drawing.Size(36, 20)
        Me.VarMaxP1.TabIndex = 39
        Me.VarMaxP1.Text = "3"
        Me.VarMaxP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.VarMaxP1, "Maximum accepted capital loss as a percentage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of total portfolio over" & _
                " the specified time horizon")
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(8, 43)
        Me.Label49.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(87, 13)
        Me.Label49.TabIndex = 38
        Me.Label49.Text = "Confidenza"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.ForeColor = System.Drawing.Color.Navy
        Me.Label50.Location = New System.Drawing.Point(6, 22)
        Me.Label50.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(125, 13)
        Me.Label50.TabIndex = 31
        Me.Label50.Text = "Massimo VAR consentito"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label43)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.GroupBox2.Controls.Add(Me.Label41)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.MaxSigmaP1)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Location = New System.Drawing.Point(304, 56)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 90)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "VOLATILITY BASED"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Navy
        Me.Label43.Location = New System.Drawing.Point(17, 70)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(12, 15)
        Me.Label43.TabIndex = 44
        Me.Label43.Text = "*"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Navy
        Me.Label42.Location = New System.Drawing.Point(130, 19)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(12, 15)
        Me.Label42.TabIndex = 43
        Me.Label42.Text = "*"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(149, 45)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(15, 13)
        Me.Label41.TabIndex = 42
        Me.Label41.Text = "%"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label39.Location = New System.Drawing.Point(28, 69)
        Me.Label39.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(110, 13)
        Me.Label39.TabIndex = 40
        Me.Label39.Text = "volatilità annua attesa"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxSigmaP1
        '
        Me.MaxSigmaP1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MaxSigmaP1.Location = New System.Drawing.Point(111, 42)
        Me.MaxSigmaP1.Name = "MaxSigmaP1"
        Me.MaxSigmaP1.Size = New System.Drawing.Size(36, 20)
        Me.MaxSigmaP1.TabIndex = 39
        Me.MaxSigmaP1.Text = "3"
        Me.MaxSigmaP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(17, 44)
        Me.Label38.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(92, 13)
        Me.Label38.TabIndex = 38
        Me.Label38.Text = "Volatilità massima:"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Navy
        Me.Label37.Location = New System.Drawing.Point(6, 22)
        Me.Label37.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(129, 13)
        Me.Label37.TabIndex = 31
        Me.Label37.Text = "Limite massimo di volatilità"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Risk5chkP1)
        Me.GroupBox1.Controls.Add(Me.Risk4chkP1)
        Me.GroupBox1.Controls.Add(Me.Risk3chkP1)
        Me.GroupBox1.Controls.Add(Me.Risk2chkP1)
        Me.GroupBox1.Controls.Add(Me.Risk1chkP1)
        Me.GroupBox1.Controls.Add(Me.ChkSumP1)
        Me.GroupBox1.Controls.Add(Me.Risk5P1max)
        Me.GroupBox1.Controls.Add(Me.Risk5P1min)
        Me.GroupBox1.Controls.Add(Me.Risk4P1max)
        Me.GroupBox1.Controls.Add(Me.Risk4P1min)
        Me.GroupBox1.Controls.Add(Me.Risk3P1max)
        Me.GroupBox1.Controls.Add(Me.Risk3P1min)
        Me.GroupBox1.Controls.Add(Me.Risk2P1max)
        Me.GroupBox1.Controls.Add(Me.Risk2P1min)
        Me.GroupBox1.Controls.Add(Me.Risk1P1max)
        Me.GroupBox1.Controls.Add(Me.Risk1P1min)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.Lbl5P1)
        Me.GroupBox1.Controls.Add(Me.Lbl4P1)
        Me.GroupBox1.Controls.Add(Me.Lbl3P1)
        Me.GroupBox1.Controls.Add(Me.Lbl2P1)
        Me.GroupBox1.Controls.Add(Me.Lbl1P1)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 214)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ASSET BASED"
        '
        'Risk5chkP1
        '
        Me.Risk5chkP1.AutoSize = True
        Me.Risk5chkP1.BackColor = System.Drawing.Color.Transparent
        Me.Risk5chkP1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk5chkP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk5chkP1.ForeColor = System.Drawing.Color.Green
        Me.Risk5chkP1.Location = New System.Drawing.Point(188, 145)
        Me.Risk5chkP1.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk5chkP1.Name = "Risk5chkP1"
        Me.Risk5chkP1.Size = New System.Drawing.Size(88, 15)
        Me.Risk5chkP1.TabIndex = 53
        Me.Risk5chkP1.Text = "ok"
        Me.Risk5chkP1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk4chkP1
        '
        Me.Risk4chkP1.AutoSize = True
        Me.Risk4chkP1.BackColor = System.Drawing.Color.Transparent
        Me.Risk4chkP1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk4chkP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk4chkP1.ForeColor = System.Drawing.Color.Green
        Me.Risk4chkP1.Location = New System.Drawing.Point(188, 119)
        Me.Risk4chkP1.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk4chkP1.Name = "Risk4chkP1"
        Me.Risk4chkP1.Size = New System.Drawing.Size(88, 15)
        Me.Risk4chkP1.TabIndex = 52
        Me.Risk4chkP1.Text = "ok"
        Me.Risk4chkP1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk3chkP1
        '
        Me.Risk3chkP1.AutoSize = True
        Me.Risk3chkP1.BackColor = System.Drawing.Color.Transparent
        Me.Risk3chkP1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk3chkP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk3chkP1.ForeColor = System.Drawing.Color.DimGray
        Me.Risk3chkP1.Location = New System.Drawing.Point(188, 94)
        Me.Risk3chkP1.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk3chkP1.Name = "Risk3chkP1"
        Me.Risk3chkP1.Size = New System.Drawing.Size(88, 15)
        Me.Risk3chkP1.TabIndex = 51
        Me.Risk3chkP1.Text = "disabled by user"
        Me.Risk3chkP1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk2chkP1
        '
        Me.Risk2chkP1.AutoSize = True
        Me.Risk2chkP1.BackColor = System.Drawing.Color.Transparent
        Me.Risk2chkP1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk2chkP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk2chkP1.ForeColor = System.Drawing.Color.Green
        Me.Risk2chkP1.Location = New System.Drawing.Point(188, 70)
        Me.Risk2chkP1.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk2chkP1.Name = "Risk2chkP1"
        Me.Risk2chkP1.Size = New System.Drawing.Size(88, 15)
        Me.Risk2chkP1.TabIndex = 49
        Me.Risk2chkP1.Text = "ok"
        Me.Risk2chkP1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk1chkP1
        '
        Me.Risk1chkP1.AutoSize = True
        Me.Risk1chkP1.BackColor = System.Drawing.Color.Transparent
        Me.Risk1chkP1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk1chkP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk1chkP1.ForeColor = System.Drawing.Color.Red
        Me.Risk1chkP1.Location = New System.Drawing.Point(188, 45)
        Me.Risk1chkP1.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk1chkP1.Name = "Risk1chkP1"
        Me.Risk1chkP1.Size = New System.Drawing.Size(88, 15)
        Me.Risk1chkP1.TabIndex = 48
        Me.Risk1chkP1.Text = "Min > Max"
        Me.Risk1chkP1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkSumP1
        '
        Me.ChkSumP1.AutoSize = True
        Me.ChkSumP1.BackColor = System.Drawing.Color.Transparent
        Me.ChkSumP1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ChkSumP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSumP1.ForeColor = System.Drawing.Color.Red
        Me.ChkSumP1.Location = New System.Drawing.Point(85, 169)
        Me.ChkSumP1.MinimumSize = New System.Drawing.Size(190, 0)
        Me.ChkSumP1.Name = "ChkSumP1"
        Me.ChkSumP1.Size = New System.Drawing.Size(190, 15)
        Me.ChkSumP1.TabIndex = 47
        Me.ChkSumP1.Text = "Sum of all mins must be <=100"
        Me.ChkSumP1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Risk5P1max
        '
        Me.Risk5P1max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk5P1max.Location = New System.Drawing.Point(146, 142)
        Me.Risk5P1max.Name = "Risk5P1max"
        Me.Risk5P1max.Size = New System.Drawing.Size(36, 20)
        Me.Risk5P1max.TabIndex = 46
        Me.Risk5P1max.Text = "100"
        Me.Risk5P1max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk5P1min
        '
        Me.Risk5P1min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk5P1min.Location = New System.Drawing.Point(85, 142)
        Me.Risk5P1min.Name = "Risk5P1min"
        Me.Risk5P1min.Size = New System.Drawing.Size(36, 20)
        Me.Risk5P1min.TabIndex = 45
        Me.Risk5P1min.Text = "0"
        Me.Risk5P1min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P1max
        '
        Me.Risk4P1max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk4P1max.Location = New System.Drawing.Point(146, 117)
        Me.Risk4P1max.Name = "Risk4P1max"
        Me.Risk4P1max.Size = New System.Drawing.Size(36, 20)
        Me.Risk4P1max.TabIndex = 44
        Me.Risk4P1max.Text = "100"
        Me.Risk4P1max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P1min
        '
        Me.Risk4P1min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk4P1min.Location = New System.Drawing.Point(85, 117)
        Me.Risk4P1min.Name = "Risk4P1min"
        Me.Risk4P1min.Size = New System.Drawing.Size(36, 20)
        Me.Risk4P1min.TabIndex = 43
        Me.Risk4P1min.Text = "0"
        Me.Risk4P1min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P1max
        '
        Me.Risk3P1max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk3P1max.Location = New System.Drawing.Point(146, 91)
        Me.Risk3P1max.Name = "Risk3P1max"
        Me.Risk3P1max.Size = New System.Drawing.Size(36, 20)
        Me.Risk3P1max.TabIndex = 42
        Me.Risk3P1max.Text = "100"
        Me.Risk3P1max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P1min
        '
        Me.Risk3P1min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk3P1min.Location = New System.Drawing.Point(85, 91)
        Me.Risk3P1min.Name = "Risk3P1min"
        Me.Risk3P1min.Size = New System.Drawing.Size(36, 20)
        Me.Risk3P1min.TabIndex = 41
        Me.Risk3P1min.Text = "0"
        Me.Risk3P1min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P1max
        '
        Me.Risk2P1max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk2P1max.Location = New System.Drawing.Point(146, 67)
        Me.Risk2P1max.Name = "Risk2P1max"
        Me.Risk2P1max.Size = New System.Drawing.Size(36, 20)
        Me.Risk2P1max.TabIndex = 40
        Me.Risk2P1max.Text = "100"
        Me.Risk2P1max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P1min
        '
        Me.Risk2P1min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk2P1min.Location = New System.Drawing.Point(85, 67)
        Me.Risk2P1min.Name = "Risk2P1min"
        Me.Risk2P1min.Size = New System.Drawing.Size(36, 20)
        Me.Risk2P1min.TabIndex = 39
        Me.Risk2P1min.Text = "0"
        Me.Risk2P1min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P1max
        '
        Me.Risk1P1max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk1P1max.Location = New System.Drawing.Point(146, 43)
        Me.Risk1P1max.Name = "Risk1P1max"
        Me.Risk1P1max.Size = New System.Drawing.Size(36, 20)
        Me.Risk1P1max.TabIndex = 38
        Me.Risk1P1max.Text = "100"
        Me.Risk1P1max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P1min
        '
        Me.Risk1P1min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk1P1min.Location = New System.Drawing.Point(85, 43)
        Me.Risk1P1min.Name = "Risk1P1min"
        Me.Risk1P1min.Size = New System.Drawing.Size(36, 20)
        Me.Risk1P1min.TabIndex = 37
        Me.Risk1P1min.Text = "0"
        Me.Risk1P1min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(141, 22)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(47, 13)
        Me.Label36.TabIndex = 36
        Me.Label36.Text = "MAX (%)"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.Navy
        Me.Label35.Location = New System.Drawing.Point(82, 22)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(44, 13)
        Me.Label35.TabIndex = 35
        Me.Label35.Text = "MIN (%)"
        '
        'Lbl5P1
        '
        Me.Lbl5P1.AutoSize = True
        Me.Lbl5P1.Location = New System.Drawing.Point(10, 145)
        Me.Lbl5P1.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Lbl5P1.Name = "Lbl5P1"
        Me.Lbl5P1.Size = New System.Drawing.Size(65, 13)
        Me.Lbl5P1.TabIndex = 34
        Me.Lbl5P1.Text = "Very high"
        Me.Lbl5P1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl4P1
        '
        Me.Lbl4P1.AutoSize = True
        Me.Lbl4P1.Location = New System.Drawing.Point(10, 120)
        Me.Lbl4P1.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Lbl4P1.Name = "Lbl4P1"
        Me.Lbl4P1.Size = New System.Drawing.Size(65, 13)
        Me.Lbl4P1.TabIndex = 33
        Me.Lbl4P1.Text = "High"
        Me.Lbl4P1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl3P1
        '
        Me.Lbl3P1.AutoSize = True
        Me.Lbl3P1.Location = New System.Drawing.Point(10, 94)
        Me.Lbl3P1.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Lbl3P1.Name = "Lbl3P1"
        Me.Lbl3P1.Size = New System.Drawing.Size(65, 13)
        Me.Lbl3P1.TabIndex = 32
        Me.Lbl3P1.Text = "Medium"
        Me.Lbl3P1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl2P1
        '
        Me.Lbl2P1.AutoSize = True
        Me.Lbl2P1.Location = New System.Drawing.Point(10, 70)
        Me.Lbl2P1.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Lbl2P1.Name = "Lbl2P1"
        Me.Lbl2P1.Size = New System.Drawing.Size(65, 13)
        Me.Lbl2P1.TabIndex = 31
        Me.Lbl2P1.Text = "Low"
        Me.Lbl2P1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl1P1
        '
        Me.Lbl1P1.AutoSize = True
        Me.Lbl1P1.Location = New System.Drawing.Point(10, 45)
        Me.Lbl1P1.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Lbl1P1.Name = "Lbl1P1"
        Me.Lbl1P1.Size = New System.Drawing.Size(65, 13)
        Me.Lbl1P1.TabIndex = 30
        Me.Lbl1P1.Text = "Very low"
        Me.Lbl1P1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        Me.Label22.Location = New System.Drawing.Point(11, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 13)
        Me.Label22.TabIndex = 29
        Me.Label22.Text = "Market Risk"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label34.Location = New System.Drawing.Point(46, 5)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(209, 15)
        Me.Label34.TabIndex = 14
        Me.Label34.Text = "Impostazioni profilo di rischio 1"
        '
        'P2
        '
        Me.P2.Controls.Add(Me.BtnBack2)
        Me.P2.Controls.Add(Me.BtnSaveP2)
        Me.P2.Controls.Add(Me.GroupBox6)
        Me.P2.Controls.Add(Me.GroupBox5)
        Me.P2.Controls.Add(Me.GroupBox4)
        Me.P2.Controls.Add(Me.Label24)
        Me.P2.Controls.Add(Me.Label25)
        Me.P2.Controls.Add(Me.PictureBox7)
        Me.P2.Location = New System.Drawing.Point(4, 22)
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(570, 279)
        Me.P2.TabIndex = 3
        Me.P2.Text = "P2 - settaggi"
        Me.P2.UseVisualStyleBackColor = True
        '
        'BtnBack2
        '
        Me.BtnBack2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBack2.ForeColor = System.Drawing.Color.Black
        Me.BtnBack2.Image = My.Resources.Resources.back
        Me.BtnBack2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnBack2.Location = New System.Drawing.Point(413, 11)
        Me.BtnBack2.Name = "BtnBack2"
        Me.BtnBack2.Size = New System.Drawing.Size(61, 25)
        Me.BtnBack2.TabIndex = 41
        Me.BtnBack2.Text = "Back"
        Me.BtnBack2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnBack2, "Back to global settings page")
        Me.BtnBack2.UseVisualStyleBackColor = True
        '
        'BtnSaveP2
        '
        Me.BtnSaveP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSaveP2.ForeColor = System.Drawing.Color.Black
        Me.BtnSaveP2.Image = My.Resources.Resources.save_16
        Me.BtnSaveP2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveP2.Location = New System.Drawing.Point(304, 11)
        Me.BtnSaveP2.Name = "BtnSaveP2"
        Me.BtnSaveP2.Size = New System.Drawing.Size(107, 25)
        Me.BtnSaveP2.TabIndex = 40
        Me.BtnSaveP2.Text = "Salva modifiche"
        Me.BtnSaveP2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnSaveP2, "Save changes to all risk profiles")
        Me.BtnSaveP2.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label66)
        Me.GroupBox6.Controls.Add(Me.VarTimeP2)
        Me.GroupBox6.Controls.Add(Me.Label67)
        Me.GroupBox6.Controls.Add(Me.VarConfP2)
        Me.GroupBox6.Controls.Add(Me.Label68)
        Me.GroupBox6.Controls.Add(Me.VarMaxP2)
        Me.GroupBox6.Controls.Add(Me.Label69)
        Me.GroupBox6.Controls.Add(Me.Label70)
        Me.GroupBox6.Location = New System.Drawing.Point(304, 155)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(200, 115)
        Me.GroupBox6.TabIndex = 39
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "VAR BASED"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(8, 90)
        Me.Label66.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(87, 13)
        Me.Label66.TabIndex = 46
        Me.Label66.Text = "Max. VAR"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarTimeP2
        '
        Me.VarTimeP2.FormattingEnabled = True
        Me.VarTimeP2.Items.AddRange(New Object() {"1 week", "1 month", "3 months", "6 months"})
        Me.VarTimeP2.Location = New System.Drawing.Point(99, 62)
        Me.VarTimeP2.Name = "VarTimeP2"
        Me.VarTimeP2.Size = New System.Drawing.Size(76, 21)
        Me.VarTimeP2.TabIndex = 45
        Me.VarTimeP2.Text = "3 months"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(8, 66)
        Me.Label67.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(87, 13)
        Me.Label67.TabIndex = 44
        Me.Label67.Text = "Orizz. temporale"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarConfP2
        '
        Me.VarConfP2.FormattingEnabled = True
        Me.VarConfP2.Items.AddRange(New Object() {"90%", "95%", "99%"})
        Me.VarConfP2.Location = New System.Drawing.Point(99, 40)
        Me.VarConfP2.Name = "VarConfP2"
        Me.VarConfP2.Size = New System.Drawing.Size(48, 21)
        Me.VarConfP2.TabIndex = 43
        Me.VarConfP2.Text = "95%"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(138, 90)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(15, 13)
        Me.Label68.TabIndex = 42
        Me.Label68.Text = "%"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VarMaxP2
        '
        Me.VarMaxP2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.VarMaxP2.Location = New System.Drawing.Point(100, 87)
        Me.VarMaxP2.Name = "VarMaxP2"
        Me.VarMaxP2.Size = New System.Drawing.Size(36, 20)
        Me.VarMaxP2.TabIndex = 39
        Me.VarMaxP2.Text = "3"
        Me.VarMaxP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.VarMaxP2, "Maximum accepted capital loss as a percentage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of total portfolio over" & _
                " the specified time horizon")
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(8, 43)
        Me.Label69.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(87, 13)
        Me.Label69.TabIndex = 38
        Me.Label69.Text = "Confidenza"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.ForeColor = System.Drawing.Color.Navy
        Me.Label70.Location = New System.Drawing.Point(6, 22)
        Me.Label70.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(125, 13)
        Me.Label70.TabIndex = 31
        Me.Label70.Text = "Massimo VAR consentito"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label60)
        Me.GroupBox5.Controls.Add(Me.Label61)
        Me.GroupBox5.Controls.Add(Me.Label62)
        Me.GroupBox5.Controls.Add(Me.Label63)
        Me.GroupBox5.Controls.Add(Me.MaxSigmaP2)
        Me.GroupBox5.Controls.Add(Me.Label64)
        Me.GroupBox5.Controls.Add(Me.Label65)
        Me.GroupBox5.Location = New System.Drawing.Point(304, 56)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(200, 90)
        Me.GroupBox5.TabIndex = 38
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "VOLATILITY BASED"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Navy
        Me.Label60.Location = New System.Drawing.Point(17, 70)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(12, 15)
        Me.Label60.TabIndex = 44
        Me.Label60.Text = "*"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Navy
        Me.Label61.Location = New System.Drawing.Point(130, 19)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(12, 15)
        Me.Label61.TabIndex = 43
        Me.Label61.Text = "*"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(149, 45)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(15, 13)
        Me.Label62.TabIndex = 42
        Me.Label62.Text = "%"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label63.Location = New System.Drawing.Point(28, 69)
        Me.Label63.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(110, 13)
        Me.Label63.TabIndex = 40
        Me.Label63.Text = "volatilità annua attesa"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxSigmaP2
        '
        Me.MaxSigmaP2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MaxSigmaP2.Location = New System.Drawing.Point(111, 42)
        Me.MaxSigmaP2.Name = "MaxSigmaP2"
        Me.MaxSigmaP2.Size = New System.Drawing.Size(36, 20)
        Me.MaxSigmaP2.TabIndex = 39
        Me.MaxSigmaP2.Text = "3"
        Me.MaxSigmaP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(17, 44)
        Me.Label64.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(89, 13)
        Me.Label64.TabIndex = 38
        Me.Label64.Text = "Volatilità massima"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.ForeColor = System.Drawing.Color.Navy
        Me.Label65.Location = New System.Drawing.Point(6, 22)
        Me.Label65.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(129, 13)
        Me.Label65.TabIndex = 31
        Me.Label65.Text = "Limite massimo di volatilità"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Risk5chkP2)
        Me.GroupBox4.Controls.Add(Me.Risk4chkP2)
        Me.GroupBox4.Controls.Add(Me.Risk3chkP2)
        Me.GroupBox4.Controls.Add(Me.Risk2chkP2)
        Me.GroupBox4.Controls.Add(Me.Risk1chkP2)
        Me.GroupBox4.Controls.Add(Me.ChkSumP2)
        Me.GroupBox4.Controls.Add(Me.Risk5P2max)
        Me.GroupBox4.Controls.Add(Me.Risk5P2min)
        Me.GroupBox4.Controls.Add(Me.Risk4P2max)
        Me.GroupBox4.Controls.Add(Me.Risk4P2min)
        Me.GroupBox4.Controls.Add(Me.Risk3P2max)
        Me.GroupBox4.Controls.Add(Me.Risk3P2min)
        Me.GroupBox4.Controls.Add(Me.Risk2P2max)
        Me.GroupBox4.Controls.Add(Me.Risk2P2min)
        Me.GroupBox4.Controls.Add(Me.Risk1P2max)
        Me.GroupBox4.Controls.Add(Me.Risk1P2min)
        Me.GroupBox4.Controls.Add(Me.Label52)
        Me.GroupBox4.Controls.Add(Me.Label53)
        Me.GroupBox4.Controls.Add(Me.Label54)
        Me.GroupBox4.Controls.Add(Me.Label55)
        Me.GroupBox4.Controls.Add(Me.Label56)
        Me.GroupBox4.Controls.Add(Me.Label57)
        Me.GroupBox4.Controls.Add(Me.Label58)
        Me.GroupBox4.Controls.Add(Me.Label59)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(290, 214)
        Me.GroupBox4.TabIndex = 37
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "ASSET BASED"
        '
        'Risk5chkP2
        '
        Me.Risk5chkP2.AutoSize = True
        Me.Risk5chkP2.BackColor = System.Drawing.Color.Transparent
        Me.Risk5chkP2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk5chkP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk5chkP2.ForeColor = System.Drawing.Color.Green
        Me.Risk5chkP2.Location = New System.Drawing.Point(188, 145)
        Me.Risk5chkP2.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk5chkP2.Name = "Risk5chkP2"
        Me.Risk5chkP2.Size = New System.Drawing.Size(88, 15)
        Me.Risk5chkP2.TabIndex = 53
        Me.Risk5chkP2.Text = "ok"
        Me.Risk5chkP2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk4chkP2
        '
        Me.Risk4chkP2.AutoSize = True
        Me.Risk4chkP2.BackColor = System.Drawing.Color.Transparent
        Me.Risk4chkP2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk4chkP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk4chkP2.ForeColor = System.Drawing.Color.Green
        Me.Risk4chkP2.Location = New System.Drawing.Point(188, 119)
        Me.Risk4chkP2.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk4chkP2.Name = "Risk4chkP2"
        Me.Risk4chkP2.Size = New System.Drawing.Size(88, 15)
        Me.Risk4chkP2.TabIndex = 52
        Me.Risk4chkP2.Text = "ok"
        Me.Risk4chkP2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk3chkP2
        '
        Me.Risk3chkP2.AutoSize = True
        Me.Risk3chkP2.BackColor = System.Drawing.Color.Transparent
        Me.Risk3chkP2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk3chkP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk3chkP2.ForeColor = System.Drawing.Color.DimGray
        Me.Risk3chkP2.Location = New System.Drawing.Point(188, 94)
        Me.Risk3chkP2.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk3chkP2.Name = "Risk3chkP2"
        Me.Risk3chkP2.Size = New System.Drawing.Size(88, 15)
        Me.Risk3chkP2.TabIndex = 51
        Me.Risk3chkP2.Text = "disabled by user"
        Me.Risk3chkP2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk2chkP2
        '
        Me.Risk2chkP2.AutoSize = True
        Me.Risk2chkP2.BackColor = System.Drawing.Color.Transparent
        Me.Risk2chkP2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk2chkP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk2chkP2.ForeColor = System.Drawing.Color.Green
        Me.Risk2chkP2.Location = New System.Drawing.Point(188, 70)
        Me.Risk2chkP2.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk2chkP2.Name = "Risk2chkP2"
        Me.Risk2chkP2.Size = New System.Drawing.Size(88, 15)
        Me.Risk2chkP2.TabIndex = 49
        Me.Risk2chkP2.Text = "ok"
        Me.Risk2chkP2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk1chkP2
        '
        Me.Risk1chkP2.AutoSize = True
        Me.Risk1chkP2.BackColor = System.Drawing.Color.Transparent
        Me.Risk1chkP2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk1chkP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk1chkP2.ForeColor = System.Drawing.Color.Red
        Me.Risk1chkP2.Location = New System.Drawing.Point(188, 45)
        Me.Risk1chkP2.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk1chkP2.Name = "Risk1chkP2"
        Me.Risk1chkP2.Size = New System.Drawing.Size(88, 15)
        Me.Risk1chkP2.TabIndex = 48
        Me.Risk1chkP2.Text = "Min > Max"
        Me.Risk1chkP2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkSumP2
        '
        Me.ChkSumP2.AutoSize = True
        Me.ChkSumP2.BackColor = System.Drawing.Color.Transparent
        Me.ChkSumP2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ChkSumP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSumP2.ForeColor = System.Drawing.Color.Red
        Me.ChkSumP2.Location = New System.Drawing.Point(85, 169)
        Me.ChkSumP2.MinimumSize = New System.Drawing.Size(190, 0)
        Me.ChkSumP2.Name = "ChkSumP2"
        Me.ChkSumP2.Size = New System.Drawing.Size(190, 15)
        Me.ChkSumP2.TabIndex = 47
        Me.ChkSumP2.Text = "Sum of all mins must be <=100"
        Me.ChkSumP2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Risk5P2max
        '
        Me.Risk5P2max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk5P2max.Location = New System.Drawing.Point(146, 142)
        Me.Risk5P2max.Name = "Risk5P2max"
        Me.Risk5P2max.Size = New System.Drawing.Size(36, 20)
        Me.Risk5P2max.TabIndex = 46
        Me.Risk5P2max.Text = "100"
        Me.Risk5P2max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk5P2min
        '
        Me.Risk5P2min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk5P2min.Location = New System.Drawing.Point(85, 142)
        Me.Risk5P2min.Name = "Risk5P2min"
        Me.Risk5P2min.Size = New System.Drawing.Size(36, 20)
        Me.Risk5P2min.TabIndex = 45
        Me.Risk5P2min.Text = "0"
        Me.Risk5P2min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P2max
        '
        Me.Risk4P2max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk4P2max.Location = New System.Drawing.Point(146, 117)
        Me.Risk4P2max.Name = "Risk4P2max"
        Me.Risk4P2max.Size = New System.Drawing.Size(36, 20)
        Me.Risk4P2max.TabIndex = 44
        Me.Risk4P2max.Text = "100"
        Me.Risk4P2max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P2min
        '
        Me.Risk4P2min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk4P2min.Location = New System.Drawing.Point(85, 117)
        Me.Risk4P2min.Name = "Risk4P2min"
        Me.Risk4P2min.Size = New System.Drawing.Size(36, 20)
        Me.Risk4P2min.TabIndex = 43
        Me.Risk4P2min.Text = "0"
        Me.Risk4P2min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P2max
        '
        Me.Risk3P2max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk3P2max.Location = New System.Drawing.Point(146, 91)
        Me.Risk3P2max.Name = "Risk3P2max"
        Me.Risk3P2max.Size = New System.Drawing.Size(36, 20)
        Me.Risk3P2max.TabIndex = 42
        Me.Risk3P2max.Text = "100"
        Me.Risk3P2max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P2min
        '
        Me.Risk3P2min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk3P2min.Location = New System.Drawing.Point(85, 91)
        Me.Risk3P2min.Name = "Risk3P2min"
        Me.Risk3P2min.Size = New System.Drawing.Size(36, 20)
        Me.Risk3P2min.TabIndex = 41
        Me.Risk3P2min.Text = "0"
        Me.Risk3P2min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P2max
        '
        Me.Risk2P2max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk2P2max.Location = New System.Drawing.Point(146, 67)
        Me.Risk2P2max.Name = "Risk2P2max"
        Me.Risk2P2max.Size = New System.Drawing.Size(36, 20)
        Me.Risk2P2max.TabIndex = 40
        Me.Risk2P2max.Text = "100"
        Me.Risk2P2max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P2min
        '
        Me.Risk2P2min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk2P2min.Location = New System.Drawing.Point(85, 67)
        Me.Risk2P2min.Name = "Risk2P2min"
        Me.Risk2P2min.Size = New System.Drawing.Size(36, 20)
        Me.Risk2P2min.TabIndex = 39
        Me.Risk2P2min.Text = "0"
        Me.Risk2P2min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P2max
        '
        Me.Risk1P2max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk1P2max.Location = New System.Drawing.Point(146, 43)
        Me.Risk1P2max.Name = "Risk1P2max"
        Me.Risk1P2max.Size = New System.Drawing.Size(36, 20)
        Me.Risk1P2max.TabIndex = 38
        Me.Risk1P2max.Text = "100"
        Me.Risk1P2max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P2min
        '
        Me.Risk1P2min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk1P2min.Location = New System.Drawing.Point(85, 43)
        Me.Risk1P2min.Name = "Risk1P2min"
        Me.Risk1P2min.Size = New System.Drawing.Size(36, 20)
        Me.Risk1P2min.TabIndex = 37
        Me.Risk1P2min.Text = "0"
        Me.Risk1P2min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.ForeColor = System.Drawing.Color.Navy
        Me.Label52.Location = New System.Drawing.Point(141, 22)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(47, 13)
        Me.Label52.TabIndex = 36
        Me.Label52.Text = "MAX (%)"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.ForeColor = System.Drawing.Color.Navy
        Me.Label53.Location = New System.Drawing.Point(82, 22)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(44, 13)
        Me.Label53.TabIndex = 35
        Me.Label53.Text = "MIN (%)"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(10, 145)
        Me.Label54.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(65, 13)
        Me.Label54.TabIndex = 34
        Me.Label54.Text = "Very high"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(10, 120)
        Me.Label55.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(65, 13)
        Me.Label55.TabIndex = 33
        Me.Label55.Text = "High"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(10, 94)
        Me.Label56.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(65, 13)
        Me.Label56.TabIndex = 32
        Me.Label56.Text = "Medium"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(10, 70)
        Me.Label57.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(65, 13)
        Me.Label57.TabIndex = 31
        Me.Label57.Text = "Low"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(10, 45)
        Me.Label58.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(65, 13)
        Me.Label58.TabIndex = 30
        Me.Label58.Text = "Very low"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.ForeColor = System.Drawing.Color.Navy
        Me.Label59.Location = New System.Drawing.Point(11, 22)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(64, 13)
        Me.Label59.TabIndex = 29
        Me.Label59.Text = "Market Risk"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(46, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(105, 13)
        Me.Label24.TabIndex = 35
        Me.Label24.Text = "P2 - low risk appetite"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(46, 5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(209, 15)
        Me.Label25.TabIndex = 33
        Me.Label25.Text = "Impostazioni profilo di rischio 2"
        '
        'P3
        '
        Me.P3.Controls.Add(Me.GroupBox9)
        Me.P3.Controls.Add(Me.GroupBox8)
        Me.P3.Controls.Add(Me.GroupBox7)
        Me.P3.Controls.Add(Me.Label26)
        Me.P3.Controls.Add(Me.Label33)
        Me.P3.Controls.Add(Me.BtnBack3)
        Me.P3.Controls.Add(Me.BtnSaveP3)
        Me.P3.Controls.Add(Me.PictureBox8)
        Me.P3.Location = New System.Drawing.Point(4, 22)
        Me.P3.Name = "P3"
        Me.P3.Size = New System.Drawing.Size(570, 279)
        Me.P3.TabIndex = 5
        Me.P3.Text = "P3 - settaggi"
        Me.P3.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label81)
        Me.GroupBox9.Controls.Add(Me.VarTimeP3)
        Me.GroupBox9.Controls.Add(Me.Label82)
        Me.GroupBox9.Controls.Add(Me.VarConfP3)
        Me.GroupBox9.Controls.Add(Me.Label83)
    End Sub


End Class
