Partial Class RiskProfiles
    Inherits System.Windows.Forms.Form

    'NOTE: the Windows Form Designer requires the following method.  It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        GroupBox13.Controls.Add(Me.Risk1P5max)
        GroupBox13.Controls.Add(Me.Risk1P5min)
        GroupBox13.Controls.Add(Me.Label115)
        GroupBox13.Controls.Add(Me.Label116)
        GroupBox13.Controls.Add(Me.Label117)
        GroupBox13.Controls.Add(Me.Label118)
        GroupBox13.Controls.Add(Me.Label119)
        GroupBox13.Controls.Add(Me.Label120)
        GroupBox13.Controls.Add(Me.Label121)
        GroupBox13.Controls.Add(Me.Label122)
        GroupBox13.Location = New System.Drawing.Point(8, 56)
        GroupBox13.Name = "GroupBox13"
        GroupBox13.Size = New System.Drawing.Size(290, 214)
        GroupBox13.TabIndex = 57
        GroupBox13.TabStop = False
        GroupBox13.Text = "ASSET BASED"
        '
        'Risk5chkP5
        '
        Risk5chkP5.AutoSize = True
        Risk5chkP5.BackColor = System.Drawing.Color.Transparent
        Risk5chkP5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk5chkP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk5chkP5.ForeColor = System.Drawing.Color.Green
        Risk5chkP5.Location = New System.Drawing.Point(188, 145)
        Risk5chkP5.MinimumSize = New System.Drawing.Size(88, 0)
        Risk5chkP5.Name = "Risk5chkP5"
        Risk5chkP5.Size = New System.Drawing.Size(88, 15)
        Risk5chkP5.TabIndex = 53
        Risk5chkP5.Text = "ok"
        Risk5chkP5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk4chkP5
        '
        Risk4chkP5.AutoSize = True
        Risk4chkP5.BackColor = System.Drawing.Color.Transparent
        Risk4chkP5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk4chkP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk4chkP5.ForeColor = System.Drawing.Color.Green
        Risk4chkP5.Location = New System.Drawing.Point(188, 119)
        Risk4chkP5.MinimumSize = New System.Drawing.Size(88, 0)
        Risk4chkP5.Name = "Risk4chkP5"
        Risk4chkP5.Size = New System.Drawing.Size(88, 15)
        Risk4chkP5.TabIndex = 52
        Risk4chkP5.Text = "ok"
        Risk4chkP5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk3chkP5
        '
        Risk3chkP5.AutoSize = True
        Risk3chkP5.BackColor = System.Drawing.Color.Transparent
        Risk3chkP5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk3chkP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk3chkP5.ForeColor = System.Drawing.Color.DimGray
        Risk3chkP5.Location = New System.Drawing.Point(188, 94)
        Risk3chkP5.MinimumSize = New System.Drawing.Size(88, 0)
        Risk3chkP5.Name = "Risk3chkP5"
        Risk3chkP5.Size = New System.Drawing.Size(88, 15)
        Risk3chkP5.TabIndex = 51
        Risk3chkP5.Text = "disabled by user"
        Risk3chkP5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk2chkP5
        '
        Risk2chkP5.AutoSize = True
        Risk2chkP5.BackColor = System.Drawing.Color.Transparent
        Risk2chkP5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk2chkP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk2chkP5.ForeColor = System.Drawing.Color.Green
        Risk2chkP5.Location = New System.Drawing.Point(188, 70)
        Risk2chkP5.MinimumSize = New System.Drawing.Size(88, 0)
        Risk2chkP5.Name = "Risk2chkP5"
        Risk2chkP5.Size = New System.Drawing.Size(88, 15)
        Risk2chkP5.TabIndex = 49
        Risk2chkP5.Text = "ok"
        Risk2chkP5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk1chkP5
        '
        Risk1chkP5.AutoSize = True
        Risk1chkP5.BackColor = System.Drawing.Color.Transparent
        Risk1chkP5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk1chkP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk1chkP5.ForeColor = System.Drawing.Color.Red
        Risk1chkP5.Location = New System.Drawing.Point(188, 45)
        Risk1chkP5.MinimumSize = New System.Drawing.Size(88, 0)
        Risk1chkP5.Name = "Risk1chkP5"
        Risk1chkP5.Size = New System.Drawing.Size(88, 15)
        Risk1chkP5.TabIndex = 48
        Risk1chkP5.Text = "Min > Max"
        Risk1chkP5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkSumP5
        '
        ChkSumP5.AutoSize = True
        ChkSumP5.BackColor = System.Drawing.Color.Transparent
        ChkSumP5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ChkSumP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkSumP5.ForeColor = System.Drawing.Color.Red
        ChkSumP5.Location = New System.Drawing.Point(85, 169)
        ChkSumP5.MinimumSize = New System.Drawing.Size(190, 0)
        ChkSumP5.Name = "ChkSumP5"
        ChkSumP5.Size = New System.Drawing.Size(190, 15)
        ChkSumP5.TabIndex = 47
        ChkSumP5.Text = "Sum of all mins must be <=100"
        ChkSumP5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Risk5P5max
        '
        Risk5P5max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk5P5max.Location = New System.Drawing.Point(146, 142)
        Risk5P5max.Name = "Risk5P5max"
        Risk5P5max.Size = New System.Drawing.Size(36, 20)
        Risk5P5max.TabIndex = 46
        Risk5P5max.Text = "100"
        Risk5P5max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk5P5min
        '
        Risk5P5min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk5P5min.Location = New System.Drawing.Point(85, 142)
        Risk5P5min.Name = "Risk5P5min"
        Risk5P5min.Size = New System.Drawing.Size(36, 20)
        Risk5P5min.TabIndex = 45
        Risk5P5min.Text = "0"
        Risk5P5min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P5max
        '
        Risk4P5max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk4P5max.Location = New System.Drawing.Point(146, 117)
        Risk4P5max.Name = "Risk4P5max"
        Risk4P5max.Size = New System.Drawing.Size(36, 20)
        Risk4P5max.TabIndex = 44
        Risk4P5max.Text = "100"
        Risk4P5max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P5min
        '
        Risk4P5min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk4P5min.Location = New System.Drawing.Point(85, 117)
        Risk4P5min.Name = "Risk4P5min"
        Risk4P5min.Size = New System.Drawing.Size(36, 20)
        Risk4P5min.TabIndex = 43
        Risk4P5min.Text = "0"
        Risk4P5min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P5max
        '
        Risk3P5max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk3P5max.Location = New System.Drawing.Point(146, 91)
        Risk3P5max.Name = "Risk3P5max"
        Risk3P5max.Size = New System.Drawing.Size(36, 20)
        Risk3P5max.TabIndex = 42
        Risk3P5max.Text = "100"
        Risk3P5max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P5min
        '
        Risk3P5min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk3P5min.Location = New System.Drawing.Point(85, 91)
        Risk3P5min.Name = "Risk3P5min"
        Risk3P5min.Size = New System.Drawing.Size(36, 20)
        Risk3P5min.TabIndex = 41
        Risk3P5min.Text = "0"
        Risk3P5min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P5max
        '
        Risk2P5max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk2P5max.Location = New System.Drawing.Point(146, 67)
        Risk2P5max.Name = "Risk2P5max"
        Risk2P5max.Size = New System.Drawing.Size(36, 20)
        Risk2P5max.TabIndex = 40
        Risk2P5max.Text = "100"
        Risk2P5max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P5min
        '
        Risk2P5min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk2P5min.Location = New System.Drawing.Point(85, 67)
        Risk2P5min.Name = "Risk2P5min"
        Risk2P5min.Size = New System.Drawing.Size(36, 20)
        Risk2P5min.TabIndex = 39
        Risk2P5min.Text = "0"
        Risk2P5min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P5max
        '
        Risk1P5max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk1P5max.Location = New System.Drawing.Point(146, 43)
        Risk1P5max.Name = "Risk1P5max"
        Risk1P5max.Size = New System.Drawing.Size(36, 20)
        Risk1P5max.TabIndex = 38
        Risk1P5max.Text = "100"
        Risk1P5max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P5min
        '
        Risk1P5min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk1P5min.Location = New System.Drawing.Point(85, 43)
        Risk1P5min.Name = "Risk1P5min"
        Risk1P5min.Size = New System.Drawing.Size(36, 20)
        Risk1P5min.TabIndex = 37
        Risk1P5min.Text = "0"
        Risk1P5min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label115
        '
        Label115.AutoSize = True
        Label115.ForeColor = System.Drawing.Color.Navy
        Label115.Location = New System.Drawing.Point(141, 22)
        Label115.Name = "Label115"
        Label115.Size = New System.Drawing.Size(47, 13)
        Label115.TabIndex = 36
        Label115.Text = "MAX (%)"
        '
        'Label116
        '
        Label116.AutoSize = True
        Label116.ForeColor = System.Drawing.Color.Navy
        Label116.Location = New System.Drawing.Point(82, 22)
        Label116.Name = "Label116"
        Label116.Size = New System.Drawing.Size(44, 13)
        Label116.TabIndex = 35
        Label116.Text = "MIN (%)"
        '
        'Label117
        '
        Label117.AutoSize = True
        Label117.Location = New System.Drawing.Point(10, 145)
        Label117.MinimumSize = New System.Drawing.Size(65, 0)
        Label117.Name = "Label117"
        Label117.Size = New System.Drawing.Size(65, 13)
        Label117.TabIndex = 34
        Label117.Text = "Very high"
        Label117.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label118
        '
        Label118.AutoSize = True
        Label118.Location = New System.Drawing.Point(10, 120)
        Label118.MinimumSize = New System.Drawing.Size(65, 0)
        Label118.Name = "Label118"
        Label118.Size = New System.Drawing.Size(65, 13)
        Label118.TabIndex = 33
        Label118.Text = "High"
        Label118.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label119
        '
        Label119.AutoSize = True
        Label119.Location = New System.Drawing.Point(10, 94)
        Label119.MinimumSize = New System.Drawing.Size(65, 0)
        Label119.Name = "Label119"
        Label119.Size = New System.Drawing.Size(65, 13)
        Label119.TabIndex = 32
        Label119.Text = "Medium"
        Label119.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label120
        '
        Label120.AutoSize = True
        Label120.Location = New System.Drawing.Point(10, 70)
        Label120.MinimumSize = New System.Drawing.Size(65, 0)
        Label120.Name = "Label120"
        Label120.Size = New System.Drawing.Size(65, 13)
        Label120.TabIndex = 31
        Label120.Text = "Low"
        Label120.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label121
        '
        Label121.AutoSize = True
        Label121.Location = New System.Drawing.Point(10, 45)
        Label121.MinimumSize = New System.Drawing.Size(65, 0)
        Label121.Name = "Label121"
        Label121.Size = New System.Drawing.Size(65, 13)
        Label121.TabIndex = 30
        Label121.Text = "Very low"
        Label121.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label122
        '
        Label122.AutoSize = True
        Label122.ForeColor = System.Drawing.Color.Navy
        Label122.Location = New System.Drawing.Point(11, 22)
        Label122.Name = "Label122"
        Label122.Size = New System.Drawing.Size(64, 13)
        Label122.TabIndex = 29
        Label122.Text = "Market Risk"
        '
        'Label107
        '
        Label107.AutoSize = True
        Label107.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label107.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Label107.Location = New System.Drawing.Point(46, 22)
        Label107.Name = "Label107"
        Label107.Size = New System.Drawing.Size(160, 13)
        Label107.TabIndex = 54
        Label107.Text = "P5 - medium to high risk appetite"
        '
        'Label108
        '
        Label108.AutoSize = True
        Label108.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label108.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Label108.Location = New System.Drawing.Point(46, 5)
        Label108.Name = "Label108"
        Label108.Size = New System.Drawing.Size(209, 15)
        Label108.TabIndex = 52
        Label108.Text = "Impostazioni profilo di rischio 5"
        '
        'BtnBack5
        '
        BtnBack5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        BtnBack5.ForeColor = System.Drawing.Color.Black
        BtnBack5.Image = My.Resources.Resources.back
        BtnBack5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BtnBack5.Location = New System.Drawing.Point(413, 11)
        BtnBack5.Name = "BtnBack5"
        BtnBack5.Size = New System.Drawing.Size(61, 25)
        BtnBack5.TabIndex = 56
        BtnBack5.Text = "Back"
        BtnBack5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ToolTip1.SetToolTip(BtnBack5, "Back to global settings page")
        BtnBack5.UseVisualStyleBackColor = True
        '
        'BtnSaveP5
        '
        BtnSaveP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        BtnSaveP5.ForeColor = System.Drawing.Color.Black
        BtnSaveP5.Image = My.Resources.Resources.save_16
        BtnSaveP5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BtnSaveP5.Location = New System.Drawing.Point(304, 11)
        BtnSaveP5.Name = "BtnSaveP5"
        BtnSaveP5.Size = New System.Drawing.Size(107, 25)
        BtnSaveP5.TabIndex = 55
        BtnSaveP5.Text = "Salva modifiche"
        BtnSaveP5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ToolTip1.SetToolTip(BtnSaveP5, "Save changes to all risk profiles")
        BtnSaveP5.UseVisualStyleBackColor = True
        '
        'P6
        '
        P6.Controls.Add(GroupBox18)
        P6.Controls.Add(GroupBox17)
        P6.Controls.Add(GroupBox16)
        P6.Controls.Add(Label130)
        P6.Controls.Add(Label131)
        P6.Controls.Add(BtnBack6)
        P6.Controls.Add(BtnSaveP6)
        P6.Controls.Add(PictureBox12)
        P6.Location = New System.Drawing.Point(4, 22)
        P6.Name = "P6"
        P6.Size = New System.Drawing.Size(570, 279)
        P6.TabIndex = 8
        P6.Text = "P6 - settaggi"
        P6.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        GroupBox18.Controls.Add(Label146)
        GroupBox18.Controls.Add(VarTimeP6)
        GroupBox18.Controls.Add(Label147)
        GroupBox18.Controls.Add(VarConfP6)
        GroupBox18.Controls.Add(Label148)
        GroupBox18.Controls.Add(VarMaxP6)
        GroupBox18.Controls.Add(Label149)
        GroupBox18.Controls.Add(Label150)
        GroupBox18.Location = New System.Drawing.Point(304, 155)
        GroupBox18.Name = "GroupBox18"
        GroupBox18.Size = New System.Drawing.Size(200, 115)
        GroupBox18.TabIndex = 65
        GroupBox18.TabStop = False
        GroupBox18.Text = "VAR BASED"
        '
        'Label146
        '
        Label146.AutoSize = True
        Label146.Location = New System.Drawing.Point(8, 90)
        Label146.MinimumSize = New System.Drawing.Size(87, 0)
        Label146.Name = "Label146"
        Label146.Size = New System.Drawing.Size(87, 13)
        Label146.TabIndex = 46
        Label146.Text = "Max. VAR"
        Label146.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarTimeP6
        '
        VarTimeP6.FormattingEnabled = True
        VarTimeP6.Items.AddRange(New Object() {"1 week", "1 month", "3 months", "6 months"})
        VarTimeP6.Location = New System.Drawing.Point(99, 62)
        VarTimeP6.Name = "VarTimeP6"
        VarTimeP6.Size = New System.Drawing.Size(76, 21)
        VarTimeP6.TabIndex = 45
        VarTimeP6.Text = "3 months"
        '
        'Label147
        '
        Label147.AutoSize = True
        Label147.Location = New System.Drawing.Point(8, 66)
        Label147.MinimumSize = New System.Drawing.Size(87, 0)
        Label147.Name = "Label147"
        Label147.Size = New System.Drawing.Size(87, 13)
        Label147.TabIndex = 44
        Label147.Text = "Orizz. temporale"
        Label147.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarConfP6
        '
        VarConfP6.FormattingEnabled = True
        VarConfP6.Items.AddRange(New Object() {"90%", "95%", "99%"})
        VarConfP6.Location = New System.Drawing.Point(99, 40)
        VarConfP6.Name = "VarConfP6"
        VarConfP6.Size = New System.Drawing.Size(48, 21)
        VarConfP6.TabIndex = 43
        VarConfP6.Text = "95%"
        '
        'Label148
        '
        Label148.AutoSize = True
        Label148.Location = New System.Drawing.Point(138, 90)
        Label148.Name = "Label148"
        Label148.Size = New System.Drawing.Size(15, 13)
        Label148.TabIndex = 42
        Label148.Text = "%"
        Label148.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VarMaxP6
        '
        VarMaxP6.BackColor = System.Drawing.Color.WhiteSmoke
        VarMaxP6.Location = New System.Drawing.Point(100, 87)
        VarMaxP6.Name = "VarMaxP6"
        VarMaxP6.Size = New System.Drawing.Size(36, 20)
        VarMaxP6.TabIndex = 39
        VarMaxP6.Text = "3"
        VarMaxP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ToolTip1.SetToolTip(VarMaxP6, "Maximum accepted capital loss as a percentage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of total portfolio over the specified time horizon")
        '
        'Label149
        '
        Label149.AutoSize = True
        Label149.Location = New System.Drawing.Point(8, 43)
        Label149.MinimumSize = New System.Drawing.Size(87, 0)
        Label149.Name = "Label149"
        Label149.Size = New System.Drawing.Size(87, 13)
        Label149.TabIndex = 38
        Label149.Text = "Confidenza"
        Label149.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label150
        '
        Label150.AutoSize = True
        Label150.ForeColor = System.Drawing.Color.Navy
        Label150.Location = New System.Drawing.Point(6, 22)
        Label150.MinimumSize = New System.Drawing.Size(80, 0)
        Label150.Name = "Label150"
        Label150.Size = New System.Drawing.Size(125, 13)
        Label150.TabIndex = 31
        Label150.Text = "Massimo VAR consentito"
        Label150.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox17
        '
        GroupBox17.Controls.Add(Label132)
        GroupBox17.Controls.Add(Label133)
        GroupBox17.Controls.Add(Label134)
        GroupBox17.Controls.Add(Label135)
        GroupBox17.Controls.Add(MaxSigmaP6)
        GroupBox17.Controls.Add(Label136)
        GroupBox17.Controls.Add(Label137)
        GroupBox17.Location = New System.Drawing.Point(304, 56)
        GroupBox17.Name = "GroupBox17"
        GroupBox17.Size = New System.Drawing.Size(200, 90)
        GroupBox17.TabIndex = 64
        GroupBox17.TabStop = False
        GroupBox17.Text = "VOLATILITY BASED"
        '
        'Label132
        '
        Label132.AutoSize = True
        Label132.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label132.ForeColor = System.Drawing.Color.Navy
        Label132.Location = New System.Drawing.Point(17, 70)
        Label132.Name = "Label132"
        Label132.Size = New System.Drawing.Size(12, 15)
        Label132.TabIndex = 44
        Label132.Text = "*"
        Label132.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label133
        '
        Label133.AutoSize = True
        Label133.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label133.ForeColor = System.Drawing.Color.Navy
        Label133.Location = New System.Drawing.Point(130, 19)
        Label133.Name = "Label133"
        Label133.Size = New System.Drawing.Size(12, 15)
        Label133.TabIndex = 43
        Label133.Text = "*"
        Label133.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label134
        '
        Label134.AutoSize = True
        Label134.Location = New System.Drawing.Point(149, 45)
        Label134.Name = "Label134"
        Label134.Size = New System.Drawing.Size(15, 13)
        Label134.TabIndex = 42
        Label134.Text = "%"
        Label134.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label135
        '
        Label135.AutoSize = True
        Label135.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label135.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Label135.Location = New System.Drawing.Point(28, 69)
        Label135.MinimumSize = New System.Drawing.Size(80, 0)
        Label135.Name = "Label135"
        Label135.Size = New System.Drawing.Size(110, 13)
        Label135.TabIndex = 40
        Label135.Text = "volatilità annua attesa"
        Label135.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxSigmaP6
        '
        MaxSigmaP6.BackColor = System.Drawing.Color.WhiteSmoke
        MaxSigmaP6.Location = New System.Drawing.Point(111, 42)
        MaxSigmaP6.Name = "MaxSigmaP6"
        MaxSigmaP6.Size = New System.Drawing.Size(36, 20)
        MaxSigmaP6.TabIndex = 39
        MaxSigmaP6.Text = "3"
        MaxSigmaP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label136
        '
        Label136.AutoSize = True
        Label136.Location = New System.Drawing.Point(17, 44)
        Label136.MinimumSize = New System.Drawing.Size(80, 0)
        Label136.Name = "Label136"
        Label136.Size = New System.Drawing.Size(92, 13)
        Label136.TabIndex = 38
        Label136.Text = "Volatilità massima:"
        Label136.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label137
        '
        Label137.AutoSize = True
        Label137.ForeColor = System.Drawing.Color.Navy
        Label137.Location = New System.Drawing.Point(6, 22)
        Label137.MinimumSize = New System.Drawing.Size(80, 0)
        Label137.Name = "Label137"
        Label137.Size = New System.Drawing.Size(129, 13)
        Label137.TabIndex = 31
        Label137.Text = "Limite massimo di volatilità"
        Label137.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox16
        '
        GroupBox16.Controls.Add(Risk5chkP6)
        GroupBox16.Controls.Add(Risk4chkP6)
        GroupBox16.Controls.Add(Risk3chkP6)
        GroupBox16.Controls.Add(Risk2chkP6)
        GroupBox16.Controls.Add(Risk1chkP6)
        GroupBox16.Controls.Add(ChkSumP6)
        GroupBox16.Controls.Add(Risk5P6max)
        GroupBox16.Controls.Add(Risk5P6min)
        GroupBox16.Controls.Add(Risk4P6max)
        GroupBox16.Controls.Add(Risk4P6min)
        GroupBox16.Controls.Add(Risk3P6max)
        GroupBox16.Controls.Add(Risk3P6min)
        GroupBox16.Controls.Add(Risk2P6max)
        GroupBox16.Controls.Add(Risk2P6min)
        GroupBox16.Controls.Add(Risk1P6max)
        GroupBox16.Controls.Add(Risk1P6min)
        GroupBox16.Controls.Add(Label138)
        GroupBox16.Controls.Add(Label139)
        GroupBox16.Controls.Add(Label140)
        GroupBox16.Controls.Add(Label141)
        GroupBox16.Controls.Add(Label142)
        GroupBox16.Controls.Add(Label143)
        GroupBox16.Controls.Add(Label144)
        GroupBox16.Controls.Add(Label145)
        GroupBox16.Location = New System.Drawing.Point(8, 56)
        GroupBox16.Name = "GroupBox16"
        GroupBox16.Size = New System.Drawing.Size(290, 214)
        GroupBox16.TabIndex = 63
        GroupBox16.TabStop = False
        GroupBox16.Text = "ASSET BASED"
        '
        'Risk5chkP6
        '
        Risk5chkP6.AutoSize = True
        Risk5chkP6.BackColor = System.Drawing.Color.Transparent
        Risk5chkP6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk5chkP6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk5chkP6.ForeColor = System.Drawing.Color.Green
        Risk5chkP6.Location = New System.Drawing.Point(188, 145)
        Risk5chkP6.MinimumSize = New System.Drawing.Size(88, 0)
        Risk5chkP6.Name = "Risk5chkP6"
        Risk5chkP6.Size = New System.Drawing.Size(88, 15)
        Risk5chkP6.TabIndex = 53
        Risk5chkP6.Text = "ok"
        Risk5chkP6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk4chkP6
        '
        Risk4chkP6.AutoSize = True
        Risk4chkP6.BackColor = System.Drawing.Color.Transparent
        Risk4chkP6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk4chkP6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk4chkP6.ForeColor = System.Drawing.Color.Green
        Risk4chkP6.Location = New System.Drawing.Point(188, 119)
        Risk4chkP6.MinimumSize = New System.Drawing.Size(88, 0)
        Risk4chkP6.Name = "Risk4chkP6"
        Risk4chkP6.Size = New System.Drawing.Size(88, 15)
        Risk4chkP6.TabIndex = 52
        Risk4chkP6.Text = "ok"
        Risk4chkP6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk3chkP6
        '
        Risk3chkP6.AutoSize = True
        Risk3chkP6.BackColor = System.Drawing.Color.Transparent
        Risk3chkP6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk3chkP6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk3chkP6.ForeColor = System.Drawing.Color.DimGray
        Risk3chkP6.Location = New System.Drawing.Point(188, 94)
        Risk3chkP6.MinimumSize = New System.Drawing.Size(88, 0)
        Risk3chkP6.Name = "Risk3chkP6"
        Risk3chkP6.Size = New System.Drawing.Size(88, 15)
        Risk3chkP6.TabIndex = 51
        Risk3chkP6.Text = "disabled by user"
        Risk3chkP6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk2chkP6
        '
        Risk2chkP6.AutoSize = True
        Risk2chkP6.BackColor = System.Drawing.Color.Transparent
        Risk2chkP6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk2chkP6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk2chkP6.ForeColor = System.Drawing.Color.Green
        Risk2chkP6.Location = New System.Drawing.Point(188, 70)
        Risk2chkP6.MinimumSize = New System.Drawing.Size(88, 0)
        Risk2chkP6.Name = "Risk2chkP6"
        Risk2chkP6.Size = New System.Drawing.Size(88, 15)
        Risk2chkP6.TabIndex = 49
        Risk2chkP6.Text = "ok"
        Risk2chkP6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk1chkP6
        '
        Risk1chkP6.AutoSize = True
        Risk1chkP6.BackColor = System.Drawing.Color.Transparent
        Risk1chkP6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk1chkP6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk1chkP6.ForeColor = System.Drawing.Color.Red
        Risk1chkP6.Location = New System.Drawing.Point(188, 45)
        Risk1chkP6.MinimumSize = New System.Drawing.Size(88, 0)
        Risk1chkP6.Name = "Risk1chkP6"
        Risk1chkP6.Size = New System.Drawing.Size(88, 15)
        Risk1chkP6.TabIndex = 48
        Risk1chkP6.Text = "Min > Max"
        Risk1chkP6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkSumP6
        '
        ChkSumP6.AutoSize = True
        ChkSumP6.BackColor = System.Drawing.Color.Transparent
        ChkSumP6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ChkSumP6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkSumP6.ForeColor = System.Drawing.Color.Red
        ChkSumP6.Location = New System.Drawing.Point(85, 169)
        ChkSumP6.MinimumSize = New System.Drawing.Size(190, 0)
        ChkSumP6.Name = "ChkSumP6"
        ChkSumP6.Size = New System.Drawing.Size(190, 15)
        ChkSumP6.TabIndex = 47
        ChkSumP6.Text = "Sum of all mins must be <=100"
        ChkSumP6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Risk5P6max
        '
        Risk5P6max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk5P6max.Location = New System.Drawing.Point(146, 142)
        Risk5P6max.Name = "Risk5P6max"
        Risk5P6max.Size = New System.Drawing.Size(36, 20)
        Risk5P6max.TabIndex = 46
        Risk5P6max.Text = "100"
        Risk5P6max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk5P6min
        '
        Risk5P6min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk5P6min.Location = New System.Drawing.Point(85, 142)
        Risk5P6min.Name = "Risk5P6min"
        Risk5P6min.Size = New System.Drawing.Size(36, 20)
        Risk5P6min.TabIndex = 45
        Risk5P6min.Text = "0"
        Risk5P6min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P6max
        '
        Risk4P6max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk4P6max.Location = New System.Drawing.Point(146, 117)
        Risk4P6max.Name = "Risk4P6max"
        Risk4P6max.Size = New System.Drawing.Size(36, 20)
        Risk4P6max.TabIndex = 44
        Risk4P6max.Text = "100"
        Risk4P6max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P6min
        '
        Risk4P6min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk4P6min.Location = New System.Drawing.Point(85, 117)
        Risk4P6min.Name = "Risk4P6min"
        Risk4P6min.Size = New System.Drawing.Size(36, 20)
        Risk4P6min.TabIndex = 43
        Risk4P6min.Text = "0"
        Risk4P6min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P6max
        '
        Risk3P6max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk3P6max.Location = New System.Drawing.Point(146, 91)
        Risk3P6max.Name = "Risk3P6max"
        Risk3P6max.Size = New System.Drawing.Size(36, 20)
        Risk3P6max.TabIndex = 42
        Risk3P6max.Text = "100"
        Risk3P6max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P6min
        '
        Risk3P6min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk3P6min.Location = New System.Drawing.Point(85, 91)
        Risk3P6min.Name = "Risk3P6min"
        Risk3P6min.Size = New System.Drawing.Size(36, 20)
        Risk3P6min.TabIndex = 41
        Risk3P6min.Text = "0"
        Risk3P6min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P6max
        '
        Risk2P6max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk2P6max.Location = New System.Drawing.Point(146, 67)
        Risk2P6max.Name = "Risk2P6max"
        Risk2P6max.Size = New System.Drawing.Size(36, 20)
        Risk2P6max.TabIndex = 40
        Risk2P6max.Text = "100"
        Risk2P6max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P6min
        '
        Risk2P6min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk2P6min.Location = New System.Drawing.Point(85, 67)
        Risk2P6min.Name = "Risk2P6min"
        Risk2P6min.Size = New System.Drawing.Size(36, 20)
        Risk2P6min.TabIndex = 39
        Risk2P6min.Text = "0"
        Risk2P6min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P6max
        '
        Risk1P6max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk1P6max.Location = New System.Drawing.Point(146, 43)
        Risk1P6max.Name = "Risk1P6max"
        Risk1P6max.Size = New System.Drawing.Size(36, 20)
        Risk1P6max.TabIndex = 38
        Risk1P6max.Text = "100"
        Risk1P6max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P6min
        '
        Risk1P6min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk1P6min.Location = New System.Drawing.Point(85, 43)
        Risk1P6min.Name = "Risk1P6min"
        Risk1P6min.Size = New System.Drawing.Size(36, 20)
        Risk1P6min.TabIndex = 37
        Risk1P6min.Text = "0"
        Risk1P6min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label138
        '
        Label138.AutoSize = True
        Label138.ForeColor = System.Drawing.Color.Navy
        Label138.Location = New System.Drawing.Point(141, 22)
        Label138.Name = "Label138"
        Label138.Size = New System.Drawing.Size(47, 13)
        Label138.TabIndex = 36
        Label138.Text = "MAX (%)"
        '
        'Label139
        '
        Label139.AutoSize = True
        Label139.ForeColor = System.Drawing.Color.Navy
        Label139.Location = New System.Drawing.Point(82, 22)
        Label139.Name = "Label139"
        Label139.Size = New System.Drawing.Size(44, 13)
        Label139.TabIndex = 35
        Label139.Text = "MIN (%)"
        '
        'Label140
        '
        Label140.AutoSize = True
        Label140.Location = New System.Drawing.Point(10, 145)
        Label140.MinimumSize = New System.Drawing.Size(65, 0)
        Label140.Name = "Label140"
        Label140.Size = New System.Drawing.Size(65, 13)
        Label140.TabIndex = 34
        Label140.Text = "Very high"
        Label140.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label141
        '
        Label141.AutoSize = True
        Label141.Location = New System.Drawing.Point(10, 120)
        Label141.MinimumSize = New System.Drawing.Size(65, 0)
        Label141.Name = "Label141"
        Label141.Size = New System.Drawing.Size(65, 13)
        Label141.TabIndex = 33
        Label141.Text = "High"
        Label141.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label142
        '
        Label142.AutoSize = True
        Label142.Location = New System.Drawing.Point(10, 94)
        Label142.MinimumSize = New System.Drawing.Size(65, 0)
        Label142.Name = "Label142"
        Label142.Size = New System.Drawing.Size(65, 13)
        Label142.TabIndex = 32
        Label142.Text = "Medium"
        Label142.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label143
        '
        Label143.AutoSize = True
        Label143.Location = New System.Drawing.Point(10, 70)
        Label143.MinimumSize = New System.Drawing.Size(65, 0)
        Label143.Name = "Label143"
        Label143.Size = New System.Drawing.Size(65, 13)
        Label143.TabIndex = 31
        Label143.Text = "Low"
        Label143.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label144
        '
        Label144.AutoSize = True
        Label144.Location = New System.Drawing.Point(10, 45)
        Label144.MinimumSize = New System.Drawing.Size(65, 0)
        Label144.Name = "Label144"
        Label144.Size = New System.Drawing.Size(65, 13)
        Label144.TabIndex = 30
        Label144.Text = "Very low"
        Label144.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label145
        '
        Label145.AutoSize = True
        Label145.ForeColor = System.Drawing.Color.Navy
        Label145.Location = New System.Drawing.Point(11, 22)
        Label145.Name = "Label145"
        Label145.Size = New System.Drawing.Size(64, 13)
        Label145.TabIndex = 29
        Label145.Text = "Market Risk"
        '
        'Label130
        '
        Label130.AutoSize = True
        Label130.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label130.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label130.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Label130.Location = New System.Drawing.Point(46, 22)
        Label130.Name = "Label130"
        Label130.Size = New System.Drawing.Size(109, 13)
        Label130.TabIndex = 59
        Label130.Text = "P6 - high risk appetite"
        '
        'Label131
        '
        Label131.AutoSize = True
        Label131.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label131.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label131.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Label131.Location = New System.Drawing.Point(46, 5)
        Label131.Name = "Label131"
        Label131.Size = New System.Drawing.Size(209, 15)
        Label131.TabIndex = 57
        Label131.Text = "Impostazioni profilo di rischio 6"
        '
        'BtnBack6
        '
        BtnBack6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        BtnBack6.ForeColor = System.Drawing.Color.Black
        BtnBack6.Image = My.Resources.Resources.back
        BtnBack6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BtnBack6.Location = New System.Drawing.Point(413, 11)
        BtnBack6.Name = "BtnBack6"
        BtnBack6.Size = New System.Drawing.Size(61, 25)
        BtnBack6.TabIndex = 61
        BtnBack6.Text = "Back"
        BtnBack6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ToolTip1.SetToolTip(BtnBack6, "Back to global settings page")
        BtnBack6.UseVisualStyleBackColor = True
        '
        'BtnSaveP6
        '
        BtnSaveP6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        BtnSaveP6.ForeColor = System.Drawing.Color.Black
        BtnSaveP6.Image = My.Resources.Resources.save_16
        BtnSaveP6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BtnSaveP6.Location = New System.Drawing.Point(304, 11)
        BtnSaveP6.Name = "BtnSaveP6"
        BtnSaveP6.Size = New System.Drawing.Size(107, 25)
        BtnSaveP6.TabIndex = 60
        BtnSaveP6.Text = "Salva modifiche"
        BtnSaveP6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ToolTip1.SetToolTip(BtnSaveP6, "Save changes to all risk profiles")
        BtnSaveP6.UseVisualStyleBackColor = True
        '
        'P7
        '
        P7.Controls.Add(GroupBox21)
        P7.Controls.Add(GroupBox20)
        P7.Controls.Add(GroupBox19)
        P7.Controls.Add(Label128)
        P7.Controls.Add(Label129)
        P7.Controls.Add(BtnBack7)
        P7.Controls.Add(BtnSaveP7)
        P7.Controls.Add(PictureBox11)
        P7.Location = New System.Drawing.Point(4, 22)
        P7.Name = "P7"
        P7.Size = New System.Drawing.Size(570, 279)
        P7.TabIndex = 9
        P7.Text = "P7 - settaggi"
        P7.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        GroupBox21.Controls.Add(Label165)
        GroupBox21.Controls.Add(VarTimeP7)
        GroupBox21.Controls.Add(Label166)
        GroupBox21.Controls.Add(VarConfP7)
        GroupBox21.Controls.Add(Label167)
        GroupBox21.Controls.Add(VarMaxP7)
        GroupBox21.Controls.Add(Label168)
        GroupBox21.Controls.Add(Label169)
        GroupBox21.Location = New System.Drawing.Point(304, 155)
        GroupBox21.Name = "GroupBox21"
        GroupBox21.Size = New System.Drawing.Size(200, 115)
        GroupBox21.TabIndex = 66
        GroupBox21.TabStop = False
        GroupBox21.Text = "VAR BASED"
        '
        'Label165
        '
        Label165.AutoSize = True
        Label165.Location = New System.Drawing.Point(8, 90)
        Label165.MinimumSize = New System.Drawing.Size(87, 0)
        Label165.Name = "Label165"
        Label165.Size = New System.Drawing.Size(87, 13)
        Label165.TabIndex = 46
        Label165.Text = "Max. VAR"
        Label165.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarTimeP7
        '
        VarTimeP7.FormattingEnabled = True
        VarTimeP7.Items.AddRange(New Object() {"1 week", "1 month", "3 months", "6 months"})
        VarTimeP7.Location = New System.Drawing.Point(99, 62)
        VarTimeP7.Name = "VarTimeP7"
        VarTimeP7.Size = New System.Drawing.Size(76, 21)
        VarTimeP7.TabIndex = 45
        VarTimeP7.Text = "3 months"
        '
        'Label166
        '
        Label166.AutoSize = True
        Label166.Location = New System.Drawing.Point(8, 66)
        Label166.MinimumSize = New System.Drawing.Size(87, 0)
        Label166.Name = "Label166"
        Label166.Size = New System.Drawing.Size(87, 13)
        Label166.TabIndex = 44
        Label166.Text = "Orizz. temporale"
        Label166.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarConfP7
        '
        VarConfP7.FormattingEnabled = True
        VarConfP7.Items.AddRange(New Object() {"90%", "95%", "99%"})
        VarConfP7.Location = New System.Drawing.Point(99, 40)
        VarConfP7.Name = "VarConfP7"
        VarConfP7.Size = New System.Drawing.Size(48, 21)
        VarConfP7.TabIndex = 43
        VarConfP7.Text = "95%"
        '
        'Label167
        '
        Label167.AutoSize = True
        Label167.Location = New System.Drawing.Point(138, 90)
        Label167.Name = "Label167"
        Label167.Size = New System.Drawing.Size(15, 13)
        Label167.TabIndex = 42
        Label167.Text = "%"
        Label167.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VarMaxP7
        '
        VarMaxP7.BackColor = System.Drawing.Color.WhiteSmoke
        VarMaxP7.Location = New System.Drawing.Point(100, 87)
        VarMaxP7.Name = "VarMaxP7"
        VarMaxP7.Size = New System.Drawing.Size(36, 20)
        VarMaxP7.TabIndex = 39
        VarMaxP7.Text = "3"
        VarMaxP7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ToolTip1.SetToolTip(VarMaxP7, "Maximum accepted capital loss as a percentage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of total portfolio over the specified time horizon")
        '
        'Label168
        '
        Label168.AutoSize = True
        Label168.Location = New System.Drawing.Point(8, 43)
        Label168.MinimumSize = New System.Drawing.Size(87, 0)
        Label168.Name = "Label168"
        Label168.Size = New System.Drawing.Size(87, 13)
        Label168.TabIndex = 38
        Label168.Text = "Confidenza"
        Label168.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label169
        '
        Label169.AutoSize = True
        Label169.ForeColor = System.Drawing.Color.Navy
        Label169.Location = New System.Drawing.Point(6, 22)
        Label169.MinimumSize = New System.Drawing.Size(80, 0)
        Label169.Name = "Label169"
        Label169.Size = New System.Drawing.Size(125, 13)
        Label169.TabIndex = 31
        Label169.Text = "Massimo VAR consentito"
        Label169.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox20
        '
        GroupBox20.Controls.Add(Label151)
        GroupBox20.Controls.Add(Label152)
        GroupBox20.Controls.Add(Label153)
        GroupBox20.Controls.Add(Label154)
        GroupBox20.Controls.Add(MaxSigmaP7)
        GroupBox20.Controls.Add(Label155)
        GroupBox20.Controls.Add(Label156)
        GroupBox20.Location = New System.Drawing.Point(304, 56)
        GroupBox20.Name = "GroupBox20"
        GroupBox20.Size = New System.Drawing.Size(200, 90)
        GroupBox20.TabIndex = 65
        GroupBox20.TabStop = False
        GroupBox20.Text = "VOLATILITY BASED"
        '
        'Label151
        '
        Label151.AutoSize = True
        Label151.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label151.ForeColor = System.Drawing.Color.Navy
        Label151.Location = New System.Drawing.Point(17, 70)
        Label151.Name = "Label151"
        Label151.Size = New System.Drawing.Size(12, 15)
        Label151.TabIndex = 44
        Label151.Text = "*"
        Label151.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label152
        '
        Label152.AutoSize = True
        Label152.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label152.ForeColor = System.Drawing.Color.Navy
        Label152.Location = New System.Drawing.Point(130, 19)
        Label152.Name = "Label152"
        Label152.Size = New System.Drawing.Size(12, 15)
        Label152.TabIndex = 43
        Label152.Text = "*"
        Label152.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label153
        '
        Label153.AutoSize = True
        Label153.Location = New System.Drawing.Point(149, 45)
        Label153.Name = "Label153"
        Label153.Size = New System.Drawing.Size(15, 13)
        Label153.TabIndex = 42
        Label153.Text = "%"
        Label153.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label154
        '
        Label154.AutoSize = True
        Label154.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label154.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Label154.Location = New System.Drawing.Point(28, 69)
        Label154.MinimumSize = New System.Drawing.Size(80, 0)
        Label154.Name = "Label154"
        Label154.Size = New System.Drawing.Size(110, 13)
        Label154.TabIndex = 40
        Label154.Text = "volatilità annua attesa"
        Label154.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxSigmaP7
        '
        MaxSigmaP7.BackColor = System.Drawing.Color.WhiteSmoke
        MaxSigmaP7.Location = New System.Drawing.Point(111, 42)
        MaxSigmaP7.Name = "MaxSigmaP7"
        MaxSigmaP7.Size = New System.Drawing.Size(36, 20)
        MaxSigmaP7.TabIndex = 39
        MaxSigmaP7.Text = "3"
        MaxSigmaP7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label155
        '
        Label155.AutoSize = True
        Label155.Location = New System.Drawing.Point(17, 44)
        Label155.MinimumSize = New System.Drawing.Size(80, 0)
        Label155.Name = "Label155"
        Label155.Size = New System.Drawing.Size(92, 13)
        Label155.TabIndex = 38
        Label155.Text = "Volatilità massima:"
        Label155.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label156
        '
        Label156.AutoSize = True
        Label156.ForeColor = System.Drawing.Color.Navy
        Label156.Location = New System.Drawing.Point(6, 22)
        Label156.MinimumSize = New System.Drawing.Size(80, 0)
        Label156.Name = "Label156"
        Label156.Size = New System.Drawing.Size(129, 13)
        Label156.TabIndex = 31
        Label156.Text = "Limite massimo di volatilità"
        Label156.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox19
        '
        GroupBox19.Controls.Add(Risk5chkP7)
        GroupBox19.Controls.Add(Risk4chkP7)
        GroupBox19.Controls.Add(Risk3chkP7)
        GroupBox19.Controls.Add(Risk2chkP7)
        GroupBox19.Controls.Add(Risk1chkP7)
        GroupBox19.Controls.Add(ChkSumP7)
        GroupBox19.Controls.Add(Risk5P7max)
        GroupBox19.Controls.Add(Risk5P7min)
        GroupBox19.Controls.Add(Risk4P7max)
        GroupBox19.Controls.Add(Risk4P7min)
        GroupBox19.Controls.Add(Risk3P7max)
        GroupBox19.Controls.Add(Risk3P7min)
        GroupBox19.Controls.Add(Risk2P7max)
        GroupBox19.Controls.Add(Risk2P7min)
        GroupBox19.Controls.Add(Risk1P7max)
        GroupBox19.Controls.Add(Risk1P7min)
        GroupBox19.Controls.Add(Label157)
        GroupBox19.Controls.Add(Label158)
        GroupBox19.Controls.Add(Label159)
        GroupBox19.Controls.Add(Label160)
        GroupBox19.Controls.Add(Label161)
        GroupBox19.Controls.Add(Label162)
        GroupBox19.Controls.Add(Label163)
        GroupBox19.Controls.Add(Label164)
        GroupBox19.Location = New System.Drawing.Point(8, 56)
        GroupBox19.Name = "GroupBox19"
        GroupBox19.Size = New System.Drawing.Size(290, 214)
        GroupBox19.TabIndex = 64
        GroupBox19.TabStop = False
        GroupBox19.Text = "ASSET BASED"
        '
        'Risk5chkP7
        '
        Risk5chkP7.AutoSize = True
        Risk5chkP7.BackColor = System.Drawing.Color.Transparent
        Risk5chkP7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk5chkP7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk5chkP7.ForeColor = System.Drawing.Color.Green
        Risk5chkP7.Location = New System.Drawing.Point(188, 145)
        Risk5chkP7.MinimumSize = New System.Drawing.Size(88, 0)
        Risk5chkP7.Name = "Risk5chkP7"
        Risk5chkP7.Size = New System.Drawing.Size(88, 15)
        Risk5chkP7.TabIndex = 53
        Risk5chkP7.Text = "ok"
        Risk5chkP7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk4chkP7
        '
        Risk4chkP7.AutoSize = True
        Risk4chkP7.BackColor = System.Drawing.Color.Transparent
        Risk4chkP7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk4chkP7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk4chkP7.ForeColor = System.Drawing.Color.Green
        Risk4chkP7.Location = New System.Drawing.Point(188, 119)
        Risk4chkP7.MinimumSize = New System.Drawing.Size(88, 0)
        Risk4chkP7.Name = "Risk4chkP7"
        Risk4chkP7.Size = New System.Drawing.Size(88, 15)
        Risk4chkP7.TabIndex = 52
        Risk4chkP7.Text = "ok"
        Risk4chkP7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk3chkP7
        '
        Risk3chkP7.AutoSize = True
        Risk3chkP7.BackColor = System.Drawing.Color.Transparent
        Risk3chkP7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk3chkP7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk3chkP7.ForeColor = System.Drawing.Color.DimGray
        Risk3chkP7.Location = New System.Drawing.Point(188, 94)
        Risk3chkP7.MinimumSize = New System.Drawing.Size(88, 0)
        Risk3chkP7.Name = "Risk3chkP7"
        Risk3chkP7.Size = New System.Drawing.Size(88, 15)
        Risk3chkP7.TabIndex = 51
        Risk3chkP7.Text = "disabled by user"
        Risk3chkP7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk2chkP7
        '
        Risk2chkP7.AutoSize = True
        Risk2chkP7.BackColor = System.Drawing.Color.Transparent
        Risk2chkP7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk2chkP7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk2chkP7.ForeColor = System.Drawing.Color.Green
        Risk2chkP7.Location = New System.Drawing.Point(188, 70)
        Risk2chkP7.MinimumSize = New System.Drawing.Size(88, 0)
        Risk2chkP7.Name = "Risk2chkP7"
        Risk2chkP7.Size = New System.Drawing.Size(88, 15)
        Risk2chkP7.TabIndex = 49
        Risk2chkP7.Text = "ok"
        Risk2chkP7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk1chkP7
        '
        Risk1chkP7.AutoSize = True
        Risk1chkP7.BackColor = System.Drawing.Color.Transparent
        Risk1chkP7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Risk1chkP7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Risk1chkP7.ForeColor = System.Drawing.Color.Red
        Risk1chkP7.Location = New System.Drawing.Point(188, 45)
        Risk1chkP7.MinimumSize = New System.Drawing.Size(88, 0)
        Risk1chkP7.Name = "Risk1chkP7"
        Risk1chkP7.Size = New System.Drawing.Size(88, 15)
        Risk1chkP7.TabIndex = 48
        Risk1chkP7.Text = "Min > Max"
        Risk1chkP7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkSumP7
        '
        ChkSumP7.AutoSize = True
        ChkSumP7.BackColor = System.Drawing.Color.Transparent
        ChkSumP7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ChkSumP7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChkSumP7.ForeColor = System.Drawing.Color.Red
        ChkSumP7.Location = New System.Drawing.Point(85, 169)
        ChkSumP7.MinimumSize = New System.Drawing.Size(190, 0)
        ChkSumP7.Name = "ChkSumP7"
        ChkSumP7.Size = New System.Drawing.Size(190, 15)
        ChkSumP7.TabIndex = 47
        ChkSumP7.Text = "Sum of all mins must be <=100"
        ChkSumP7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Risk5P7max
        '
        Risk5P7max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk5P7max.Location = New System.Drawing.Point(146, 142)
        Risk5P7max.Name = "Risk5P7max"
        Risk5P7max.Size = New System.Drawing.Size(36, 20)
        Risk5P7max.TabIndex = 46
        Risk5P7max.Text = "100"
        Risk5P7max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk5P7min
        '
        Risk5P7min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk5P7min.Location = New System.Drawing.Point(85, 142)
        Risk5P7min.Name = "Risk5P7min"
        Risk5P7min.Size = New System.Drawing.Size(36, 20)
        Risk5P7min.TabIndex = 45
        Risk5P7min.Text = "0"
        Risk5P7min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P7max
        '
        Risk4P7max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk4P7max.Location = New System.Drawing.Point(146, 117)
        Risk4P7max.Name = "Risk4P7max"
        Risk4P7max.Size = New System.Drawing.Size(36, 20)
        Risk4P7max.TabIndex = 44
        Risk4P7max.Text = "100"
        Risk4P7max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P7min
        '
        Risk4P7min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk4P7min.Location = New System.Drawing.Point(85, 117)
        Risk4P7min.Name = "Risk4P7min"
        Risk4P7min.Size = New System.Drawing.Size(36, 20)
        Risk4P7min.TabIndex = 43
        Risk4P7min.Text = "0"
        Risk4P7min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P7max
        '
        Risk3P7max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk3P7max.Location = New System.Drawing.Point(146, 91)
        Risk3P7max.Name = "Risk3P7max"
        Risk3P7max.Size = New System.Drawing.Size(36, 20)
        Risk3P7max.TabIndex = 42
        Risk3P7max.Text = "100"
        Risk3P7max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P7min
        '
        Risk3P7min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk3P7min.Location = New System.Drawing.Point(85, 91)
        Risk3P7min.Name = "Risk3P7min"
        Risk3P7min.Size = New System.Drawing.Size(36, 20)
        Risk3P7min.TabIndex = 41
        Risk3P7min.Text = "0"
        Risk3P7min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P7max
        '
        Risk2P7max.BackColor = System.Drawing.Color.WhiteSmoke
        Risk2P7max.Location = New System.Drawing.Point(146, 67)
        Risk2P7max.Name = "Risk2P7max"
        Risk2P7max.Size = New System.Drawing.Size(36, 20)
        Risk2P7max.TabIndex = 40
        Risk2P7max.Text = "100"
        Risk2P7max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P7min
        '
        Risk2P7min.BackColor = System.Drawing.Color.WhiteSmoke
        Risk2P7min.Location = New System.Drawing.Point(85, 67)
        Risk2P7min.Name = "Risk2P7min"
        Risk2P7min.Size = New System.Drawing.Size(36, 20)
        Risk2P7min.TabIndex = 39
    End Sub
End Class
