Partial Class RiskProfiles
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.GroupBox9.Controls.Add(Me.VarMaxP3)
        Me.GroupBox9.Controls.Add(Me.Label84)
        Me.GroupBox9.Controls.Add(Me.Label85)
        Me.GroupBox9.Location = New System.Drawing.Point(304, 155)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(200, 115)
        Me.GroupBox9.TabIndex = 49
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "VAR BASED"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(8, 90)
        Me.Label81.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(87, 13)
        Me.Label81.TabIndex = 46
        Me.Label81.Text = "Max. VAR"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarTimeP3
        '
        Me.VarTimeP3.FormattingEnabled = True
        Me.VarTimeP3.Items.AddRange(New Object() {"1 week", "1 month", "3 months", "6 months"})
        Me.VarTimeP3.Location = New System.Drawing.Point(99, 62)
        Me.VarTimeP3.Name = "VarTimeP3"
        Me.VarTimeP3.Size = New System.Drawing.Size(76, 21)
        Me.VarTimeP3.TabIndex = 45
        Me.VarTimeP3.Text = "3 months"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(8, 66)
        Me.Label82.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(87, 13)
        Me.Label82.TabIndex = 44
        Me.Label82.Text = "Orizz. temporale"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarConfP3
        '
        Me.VarConfP3.FormattingEnabled = True
        Me.VarConfP3.Items.AddRange(New Object() {"90%", "95%", "99%"})
        Me.VarConfP3.Location = New System.Drawing.Point(99, 40)
        Me.VarConfP3.Name = "VarConfP3"
        Me.VarConfP3.Size = New System.Drawing.Size(48, 21)
        Me.VarConfP3.TabIndex = 43
        Me.VarConfP3.Text = "95%"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(138, 90)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(15, 13)
        Me.Label83.TabIndex = 42
        Me.Label83.Text = "%"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VarMaxP3
        '
        Me.VarMaxP3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.VarMaxP3.Location = New System.Drawing.Point(100, 87)
        Me.VarMaxP3.Name = "VarMaxP3"
        Me.VarMaxP3.Size = New System.Drawing.Size(36, 20)
        Me.VarMaxP3.TabIndex = 39
        Me.VarMaxP3.Text = "3"
        Me.VarMaxP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.VarMaxP3, "Maximum accepted capital loss as a percentage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of total " &
        "portfolio over the specified time horizon")
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(8, 43)
        Me.Label84.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(87, 13)
        Me.Label84.TabIndex = 38
        Me.Label84.Text = "Confidenza"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.ForeColor = System.Drawing.Color.Navy
        Me.Label85.Location = New System.Drawing.Point(6, 22)
        Me.Label85.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(125, 13)
        Me.Label85.TabIndex = 31
        Me.Label85.Text = "Massimo VAR consentito"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label45)
        Me.GroupBox8.Controls.Add(Me.Label47)
        Me.GroupBox8.Controls.Add(Me.Label48)
        Me.GroupBox8.Controls.Add(Me.Label51)
        Me.GroupBox8.Controls.Add(Me.MaxSigmaP3)
        Me.GroupBox8.Controls.Add(Me.Label71)
        Me.GroupBox8.Controls.Add(Me.Label72)
        Me.GroupBox8.Location = New System.Drawing.Point(304, 56)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(200, 90)
        Me.GroupBox8.TabIndex = 48
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "VOLATILITY BASED"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Navy
        Me.Label45.Location = New System.Drawing.Point(17, 70)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(12, 15)
        Me.Label45.TabIndex = 44
        Me.Label45.Text = "*"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Navy
        Me.Label47.Location = New System.Drawing.Point(130, 19)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(12, 15)
        Me.Label47.TabIndex = 43
        Me.Label47.Text = "*"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(149, 45)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(15, 13)
        Me.Label48.TabIndex = 42
        Me.Label48.Text = "%"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label51.Location = New System.Drawing.Point(28, 69)
        Me.Label51.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(110, 13)
        Me.Label51.TabIndex = 40
        Me.Label51.Text = "volatilità annua attesa"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxSigmaP3
        '
        Me.MaxSigmaP3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MaxSigmaP3.Location = New System.Drawing.Point(111, 42)
        Me.MaxSigmaP3.Name = "MaxSigmaP3"
        Me.MaxSigmaP3.Size = New System.Drawing.Size(36, 20)
        Me.MaxSigmaP3.TabIndex = 39
        Me.MaxSigmaP3.Text = "3"
        Me.MaxSigmaP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(17, 44)
        Me.Label71.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(89, 13)
        Me.Label71.TabIndex = 38
        Me.Label71.Text = "Volatilità massima"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.ForeColor = System.Drawing.Color.Navy
        Me.Label72.Location = New System.Drawing.Point(6, 22)
        Me.Label72.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(129, 13)
        Me.Label72.TabIndex = 31
        Me.Label72.Text = "Limite massimo di volatilità"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Risk5chkP3)
        Me.GroupBox7.Controls.Add(Me.Risk4chkP3)
        Me.GroupBox7.Controls.Add(Me.Risk3chkP3)
        Me.GroupBox7.Controls.Add(Me.Risk2chkP3)
        Me.GroupBox7.Controls.Add(Me.Risk1chkP3)
        Me.GroupBox7.Controls.Add(Me.ChkSumP3)
        Me.GroupBox7.Controls.Add(Me.Risk5P3max)
        Me.GroupBox7.Controls.Add(Me.Risk5P3min)
        Me.GroupBox7.Controls.Add(Me.Risk4P3max)
        Me.GroupBox7.Controls.Add(Me.Risk4P3min)
        Me.GroupBox7.Controls.Add(Me.Risk3P3max)
        Me.GroupBox7.Controls.Add(Me.Risk3P3min)
        Me.GroupBox7.Controls.Add(Me.Risk2P3max)
        Me.GroupBox7.Controls.Add(Me.Risk2P3min)
        Me.GroupBox7.Controls.Add(Me.Risk1P3max)
        Me.GroupBox7.Controls.Add(Me.Risk1P3min)
        Me.GroupBox7.Controls.Add(Me.Label73)
        Me.GroupBox7.Controls.Add(Me.Label74)
        Me.GroupBox7.Controls.Add(Me.Label75)
        Me.GroupBox7.Controls.Add(Me.Label76)
        Me.GroupBox7.Controls.Add(Me.Label77)
        Me.GroupBox7.Controls.Add(Me.Label78)
        Me.GroupBox7.Controls.Add(Me.Label79)
        Me.GroupBox7.Controls.Add(Me.Label80)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(290, 214)
        Me.GroupBox7.TabIndex = 47
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "ASSET BASED"
        '
        'Risk5chkP3
        '
        Me.Risk5chkP3.AutoSize = True
        Me.Risk5chkP3.BackColor = System.Drawing.Color.Transparent
        Me.Risk5chkP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk5chkP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk5chkP3.ForeColor = System.Drawing.Color.Green
        Me.Risk5chkP3.Location = New System.Drawing.Point(188, 145)
        Me.Risk5chkP3.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk5chkP3.Name = "Risk5chkP3"
        Me.Risk5chkP3.Size = New System.Drawing.Size(88, 15)
        Me.Risk5chkP3.TabIndex = 53
        Me.Risk5chkP3.Text = "ok"
        Me.Risk5chkP3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk4chkP3
        '
        Me.Risk4chkP3.AutoSize = True
        Me.Risk4chkP3.BackColor = System.Drawing.Color.Transparent
        Me.Risk4chkP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk4chkP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk4chkP3.ForeColor = System.Drawing.Color.Green
        Me.Risk4chkP3.Location = New System.Drawing.Point(188, 119)
        Me.Risk4chkP3.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk4chkP3.Name = "Risk4chkP3"
        Me.Risk4chkP3.Size = New System.Drawing.Size(88, 15)
        Me.Risk4chkP3.TabIndex = 52
        Me.Risk4chkP3.Text = "ok"
        Me.Risk4chkP3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk3chkP3
        '
        Me.Risk3chkP3.AutoSize = True
        Me.Risk3chkP3.BackColor = System.Drawing.Color.Transparent
        Me.Risk3chkP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk3chkP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk3chkP3.ForeColor = System.Drawing.Color.DimGray
        Me.Risk3chkP3.Location = New System.Drawing.Point(188, 94)
        Me.Risk3chkP3.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk3chkP3.Name = "Risk3chkP3"
        Me.Risk3chkP3.Size = New System.Drawing.Size(88, 15)
        Me.Risk3chkP3.TabIndex = 51
        Me.Risk3chkP3.Text = "disabled by user"
        Me.Risk3chkP3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk2chkP3
        '
        Me.Risk2chkP3.AutoSize = True
        Me.Risk2chkP3.BackColor = System.Drawing.Color.Transparent
        Me.Risk2chkP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk2chkP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk2chkP3.ForeColor = System.Drawing.Color.Green
        Me.Risk2chkP3.Location = New System.Drawing.Point(188, 70)
        Me.Risk2chkP3.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk2chkP3.Name = "Risk2chkP3"
        Me.Risk2chkP3.Size = New System.Drawing.Size(88, 15)
        Me.Risk2chkP3.TabIndex = 49
        Me.Risk2chkP3.Text = "ok"
        Me.Risk2chkP3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk1chkP3
        '
        Me.Risk1chkP3.AutoSize = True
        Me.Risk1chkP3.BackColor = System.Drawing.Color.Transparent
        Me.Risk1chkP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk1chkP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk1chkP3.ForeColor = System.Drawing.Color.Red
        Me.Risk1chkP3.Location = New System.Drawing.Point(188, 45)
        Me.Risk1chkP3.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk1chkP3.Name = "Risk1chkP3"
        Me.Risk1chkP3.Size = New System.Drawing.Size(88, 15)
        Me.Risk1chkP3.TabIndex = 48
        Me.Risk1chkP3.Text = "Min > Max"
        Me.Risk1chkP3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkSumP3
        '
        Me.ChkSumP3.AutoSize = True
        Me.ChkSumP3.BackColor = System.Drawing.Color.Transparent
        Me.ChkSumP3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ChkSumP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSumP3.ForeColor = System.Drawing.Color.Red
        Me.ChkSumP3.Location = New System.Drawing.Point(85, 169)
        Me.ChkSumP3.MinimumSize = New System.Drawing.Size(190, 0)
        Me.ChkSumP3.Name = "ChkSumP3"
        Me.ChkSumP3.Size = New System.Drawing.Size(190, 15)
        Me.ChkSumP3.TabIndex = 47
        Me.ChkSumP3.Text = "Sum of all mins must be <=100"
        Me.ChkSumP3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Risk5P3max
        '
        Me.Risk5P3max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk5P3max.Location = New System.Drawing.Point(146, 142)
        Me.Risk5P3max.Name = "Risk5P3max"
        Me.Risk5P3max.Size = New System.Drawing.Size(36, 20)
        Me.Risk5P3max.TabIndex = 46
        Me.Risk5P3max.Text = "100"
        Me.Risk5P3max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk5P3min
        '
        Me.Risk5P3min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk5P3min.Location = New System.Drawing.Point(85, 142)
        Me.Risk5P3min.Name = "Risk5P3min"
        Me.Risk5P3min.Size = New System.Drawing.Size(36, 20)
        Me.Risk5P3min.TabIndex = 45
        Me.Risk5P3min.Text = "0"
        Me.Risk5P3min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P3max
        '
        Me.Risk4P3max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk4P3max.Location = New System.Drawing.Point(146, 117)
        Me.Risk4P3max.Name = "Risk4P3max"
        Me.Risk4P3max.Size = New System.Drawing.Size(36, 20)
        Me.Risk4P3max.TabIndex = 44
        Me.Risk4P3max.Text = "100"
        Me.Risk4P3max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P3min
        '
        Me.Risk4P3min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk4P3min.Location = New System.Drawing.Point(85, 117)
        Me.Risk4P3min.Name = "Risk4P3min"
        Me.Risk4P3min.Size = New System.Drawing.Size(36, 20)
        Me.Risk4P3min.TabIndex = 43
        Me.Risk4P3min.Text = "0"
        Me.Risk4P3min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P3max
        '
        Me.Risk3P3max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk3P3max.Location = New System.Drawing.Point(146, 91)
        Me.Risk3P3max.Name = "Risk3P3max"
        Me.Risk3P3max.Size = New System.Drawing.Size(36, 20)
        Me.Risk3P3max.TabIndex = 42
        Me.Risk3P3max.Text = "100"
        Me.Risk3P3max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P3min
        '
        Me.Risk3P3min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk3P3min.Location = New System.Drawing.Point(85, 91)
        Me.Risk3P3min.Name = "Risk3P3min"
        Me.Risk3P3min.Size = New System.Drawing.Size(36, 20)
        Me.Risk3P3min.TabIndex = 41
        Me.Risk3P3min.Text = "0"
        Me.Risk3P3min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P3max
        '
        Me.Risk2P3max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk2P3max.Location = New System.Drawing.Point(146, 67)
        Me.Risk2P3max.Name = "Risk2P3max"
        Me.Risk2P3max.Size = New System.Drawing.Size(36, 20)
        Me.Risk2P3max.TabIndex = 40
        Me.Risk2P3max.Text = "100"
        Me.Risk2P3max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P3min
        '
        Me.Risk2P3min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk2P3min.Location = New System.Drawing.Point(85, 67)
        Me.Risk2P3min.Name = "Risk2P3min"
        Me.Risk2P3min.Size = New System.Drawing.Size(36, 20)
        Me.Risk2P3min.TabIndex = 39
        Me.Risk2P3min.Text = "0"
        Me.Risk2P3min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P3max
        '
        Me.Risk1P3max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk1P3max.Location = New System.Drawing.Point(146, 43)
        Me.Risk1P3max.Name = "Risk1P3max"
        Me.Risk1P3max.Size = New System.Drawing.Size(36, 20)
        Me.Risk1P3max.TabIndex = 38
        Me.Risk1P3max.Text = "100"
        Me.Risk1P3max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P3min
        '
        Me.Risk1P3min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk1P3min.Location = New System.Drawing.Point(85, 43)
        Me.Risk1P3min.Name = "Risk1P3min"
        Me.Risk1P3min.Size = New System.Drawing.Size(36, 20)
        Me.Risk1P3min.TabIndex = 37
        Me.Risk1P3min.Text = "0"
        Me.Risk1P3min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.ForeColor = System.Drawing.Color.Navy
        Me.Label73.Location = New System.Drawing.Point(141, 22)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(47, 13)
        Me.Label73.TabIndex = 36
        Me.Label73.Text = "MAX (%)"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.ForeColor = System.Drawing.Color.Navy
        Me.Label74.Location = New System.Drawing.Point(82, 22)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(44, 13)
        Me.Label74.TabIndex = 35
        Me.Label74.Text = "MIN (%)"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(10, 145)
        Me.Label75.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(65, 13)
        Me.Label75.TabIndex = 34
        Me.Label75.Text = "Very high"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(10, 120)
        Me.Label76.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(65, 13)
        Me.Label76.TabIndex = 33
        Me.Label76.Text = "High"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(10, 94)
        Me.Label77.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(65, 13)
        Me.Label77.TabIndex = 32
        Me.Label77.Text = "Medium"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(10, 70)
        Me.Label78.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(65, 13)
        Me.Label78.TabIndex = 31
        Me.Label78.Text = "Low"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(10, 45)
        Me.Label79.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(65, 13)
        Me.Label79.TabIndex = 30
        Me.Label79.Text = "Very low"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.ForeColor = System.Drawing.Color.Navy
        Me.Label80.Location = New System.Drawing.Point(11, 22)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(64, 13)
        Me.Label80.TabIndex = 29
        Me.Label80.Text = "Market Risk"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(46, 22)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(156, 13)
        Me.Label26.TabIndex = 43
        Me.Label26.Text = "P3 - low to medium risk appetite"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(46, 5)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(209, 15)
        Me.Label33.TabIndex = 41
        Me.Label33.Text = "Impostazioni profilo di rischio 3"
        '
        'BtnBack3
        '
        Me.BtnBack3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBack3.ForeColor = System.Drawing.Color.Black
        Me.BtnBack3.Image = My.Resources.Resources.back
        Me.BtnBack3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnBack3.Location = New System.Drawing.Point(413, 11)
        Me.BtnBack3.Name = "BtnBack3"
        Me.BtnBack3.Size = New System.Drawing.Size(61, 25)
        Me.BtnBack3.TabIndex = 46
        Me.BtnBack3.Text = "Back"
        Me.BtnBack3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnBack3, "Back to global settings page")
        Me.BtnBack3.UseVisualStyleBackColor = True
        '
        'BtnSaveP3
        '
        Me.BtnSaveP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSaveP3.ForeColor = System.Drawing.Color.Black
        Me.BtnSaveP3.Image = My.Resources.Resources.save_16
        Me.BtnSaveP3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveP3.Location = New System.Drawing.Point(304, 11)
        Me.BtnSaveP3.Name = "BtnSaveP3"
        Me.BtnSaveP3.Size = New System.Drawing.Size(107, 25)
        Me.BtnSaveP3.TabIndex = 44
        Me.BtnSaveP3.Text = "Salva modifiche"
        Me.BtnSaveP3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnSaveP3, "Save changes to all risk profiles")
        Me.BtnSaveP3.UseVisualStyleBackColor = True
        '
        'P4
        '
        Me.P4.Controls.Add(Me.GroupBox12)
        Me.P4.Controls.Add(Me.GroupBox11)
        Me.P4.Controls.Add(Me.GroupBox10)
        Me.P4.Controls.Add(Me.Label86)
        Me.P4.Controls.Add(Me.Label87)
        Me.P4.Controls.Add(Me.BtnBack4)
        Me.P4.Controls.Add(Me.BtnSaveP4)
        Me.P4.Controls.Add(Me.PictureBox9)
        Me.P4.Location = New System.Drawing.Point(4, 22)
        Me.P4.Name = "P4"
        Me.P4.Size = New System.Drawing.Size(570, 279)
        Me.P4.TabIndex = 6
        Me.P4.Text = "P4 - settaggi"
        Me.P4.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label102)
        Me.GroupBox12.Controls.Add(Me.VarTimeP4)
        Me.GroupBox12.Controls.Add(Me.Label103)
        Me.GroupBox12.Controls.Add(Me.VarConfP4)
        Me.GroupBox12.Controls.Add(Me.Label104)
        Me.GroupBox12.Controls.Add(Me.VarMaxP4)
        Me.GroupBox12.Controls.Add(Me.Label105)
        Me.GroupBox12.Controls.Add(Me.Label106)
        Me.GroupBox12.Location = New System.Drawing.Point(304, 155)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(200, 115)
        Me.GroupBox12.TabIndex = 55
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "VAR BASED"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(8, 90)
        Me.Label102.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(87, 13)
        Me.Label102.TabIndex = 46
        Me.Label102.Text = "Max. VAR"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarTimeP4
        '
        Me.VarTimeP4.FormattingEnabled = True
        Me.VarTimeP4.Items.AddRange(New Object() {"1 week", "1 month", "3 months", "6 months"})
        Me.VarTimeP4.Location = New System.Drawing.Point(99, 62)
        Me.VarTimeP4.Name = "VarTimeP4"
        Me.VarTimeP4.Size = New System.Drawing.Size(76, 21)
        Me.VarTimeP4.TabIndex = 45
        Me.VarTimeP4.Text = "3 months"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(8, 66)
        Me.Label103.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(87, 13)
        Me.Label103.TabIndex = 44
        Me.Label103.Text = "Orizz. temporale"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarConfP4
        '
        Me.VarConfP4.FormattingEnabled = True
        Me.VarConfP4.Items.AddRange(New Object() {"90%", "95%", "99%"})
        Me.VarConfP4.Location = New System.Drawing.Point(99, 40)
        Me.VarConfP4.Name = "VarConfP4"
        Me.VarConfP4.Size = New System.Drawing.Size(48, 21)
        Me.VarConfP4.TabIndex = 43
        Me.VarConfP4.Text = "95%"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(138, 90)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(15, 13)
        Me.Label104.TabIndex = 42
        Me.Label104.Text = "%"
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VarMaxP4
        '
        Me.VarMaxP4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.VarMaxP4.Location = New System.Drawing.Point(100, 87)
        Me.VarMaxP4.Name = "VarMaxP4"
        Me.VarMaxP4.Size = New System.Drawing.Size(36, 20)
        Me.VarMaxP4.TabIndex = 39
        Me.VarMaxP4.Text = "3"
        Me.VarMaxP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.VarMaxP4, "Maximum accepted capital loss as a percentage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of total " &
        "portfolio over the specified time horizon")
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(8, 43)
        Me.Label105.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(87, 13)
        Me.Label105.TabIndex = 38
        Me.Label105.Text = "Confidenza"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.ForeColor = System.Drawing.Color.Navy
        Me.Label106.Location = New System.Drawing.Point(6, 22)
        Me.Label106.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(125, 13)
        Me.Label106.TabIndex = 31
        Me.Label106.Text = "Massimo VAR consentito"
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label88)
        Me.GroupBox11.Controls.Add(Me.Label89)
        Me.GroupBox11.Controls.Add(Me.Label90)
        Me.GroupBox11.Controls.Add(Me.Label91)
        Me.GroupBox11.Controls.Add(Me.MaxSigmaP4)
        Me.GroupBox11.Controls.Add(Me.Label92)
        Me.GroupBox11.Controls.Add(Me.Label93)
        Me.GroupBox11.Location = New System.Drawing.Point(304, 56)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(200, 90)
        Me.GroupBox11.TabIndex = 54
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "VOLATILITY BASED"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.Navy
        Me.Label88.Location = New System.Drawing.Point(17, 70)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(12, 15)
        Me.Label88.TabIndex = 44
        Me.Label88.Text = "*"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.ForeColor = System.Drawing.Color.Navy
        Me.Label89.Location = New System.Drawing.Point(130, 19)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(12, 15)
        Me.Label89.TabIndex = 43
        Me.Label89.Text = "*"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(149, 45)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(15, 13)
        Me.Label90.TabIndex = 42
        Me.Label90.Text = "%"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label91.Location = New System.Drawing.Point(28, 69)
        Me.Label91.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(110, 13)
        Me.Label91.TabIndex = 40
        Me.Label91.Text = "volatilità annua attesa"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxSigmaP4
        '
        Me.MaxSigmaP4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MaxSigmaP4.Location = New System.Drawing.Point(111, 42)
        Me.MaxSigmaP4.Name = "MaxSigmaP4"
        Me.MaxSigmaP4.Size = New System.Drawing.Size(36, 20)
        Me.MaxSigmaP4.TabIndex = 39
        Me.MaxSigmaP4.Text = "3"
        Me.MaxSigmaP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(17, 44)
        Me.Label92.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(92, 13)
        Me.Label92.TabIndex = 38
        Me.Label92.Text = "Volatilità massima:"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.ForeColor = System.Drawing.Color.Navy
        Me.Label93.Location = New System.Drawing.Point(6, 22)
        Me.Label93.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(129, 13)
        Me.Label93.TabIndex = 31
        Me.Label93.Text = "Limite massimo di volatilità"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Risk5chkP4)
        Me.GroupBox10.Controls.Add(Me.Risk4chkP4)
        Me.GroupBox10.Controls.Add(Me.Risk3chkP4)
        Me.GroupBox10.Controls.Add(Me.Risk2chkP4)
        Me.GroupBox10.Controls.Add(Me.Risk1chkP4)
        Me.GroupBox10.Controls.Add(Me.ChkSumP4)
        Me.GroupBox10.Controls.Add(Me.Risk5P4max)
        Me.GroupBox10.Controls.Add(Me.Risk5P4min)
        Me.GroupBox10.Controls.Add(Me.Risk4P4max)
        Me.GroupBox10.Controls.Add(Me.Risk4P4min)
        Me.GroupBox10.Controls.Add(Me.Risk3P4max)
        Me.GroupBox10.Controls.Add(Me.Risk3P4min)
        Me.GroupBox10.Controls.Add(Me.Risk2P4max)
        Me.GroupBox10.Controls.Add(Me.Risk2P4min)
        Me.GroupBox10.Controls.Add(Me.Risk1P4max)
        Me.GroupBox10.Controls.Add(Me.Risk1P4min)
        Me.GroupBox10.Controls.Add(Me.Label94)
        Me.GroupBox10.Controls.Add(Me.Label95)
        Me.GroupBox10.Controls.Add(Me.Label96)
        Me.GroupBox10.Controls.Add(Me.Label97)
        Me.GroupBox10.Controls.Add(Me.Label98)
        Me.GroupBox10.Controls.Add(Me.Label99)
        Me.GroupBox10.Controls.Add(Me.Label100)
        Me.GroupBox10.Controls.Add(Me.Label101)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(290, 214)
        Me.GroupBox10.TabIndex = 53
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "ASSET BASED"
        '
        'Risk5chkP4
        '
        Me.Risk5chkP4.AutoSize = True
        Me.Risk5chkP4.BackColor = System.Drawing.Color.Transparent
        Me.Risk5chkP4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk5chkP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk5chkP4.ForeColor = System.Drawing.Color.Green
        Me.Risk5chkP4.Location = New System.Drawing.Point(188, 145)
        Me.Risk5chkP4.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk5chkP4.Name = "Risk5chkP4"
        Me.Risk5chkP4.Size = New System.Drawing.Size(88, 15)
        Me.Risk5chkP4.TabIndex = 53
        Me.Risk5chkP4.Text = "ok"
        Me.Risk5chkP4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk4chkP4
        '
        Me.Risk4chkP4.AutoSize = True
        Me.Risk4chkP4.BackColor = System.Drawing.Color.Transparent
        Me.Risk4chkP4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk4chkP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk4chkP4.ForeColor = System.Drawing.Color.Green
        Me.Risk4chkP4.Location = New System.Drawing.Point(188, 119)
        Me.Risk4chkP4.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk4chkP4.Name = "Risk4chkP4"
        Me.Risk4chkP4.Size = New System.Drawing.Size(88, 15)
        Me.Risk4chkP4.TabIndex = 52
        Me.Risk4chkP4.Text = "ok"
        Me.Risk4chkP4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk3chkP4
        '
        Me.Risk3chkP4.AutoSize = True
        Me.Risk3chkP4.BackColor = System.Drawing.Color.Transparent
        Me.Risk3chkP4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk3chkP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk3chkP4.ForeColor = System.Drawing.Color.DimGray
        Me.Risk3chkP4.Location = New System.Drawing.Point(188, 94)
        Me.Risk3chkP4.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk3chkP4.Name = "Risk3chkP4"
        Me.Risk3chkP4.Size = New System.Drawing.Size(88, 15)
        Me.Risk3chkP4.TabIndex = 51
        Me.Risk3chkP4.Text = "disabled by user"
        Me.Risk3chkP4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk2chkP4
        '
        Me.Risk2chkP4.AutoSize = True
        Me.Risk2chkP4.BackColor = System.Drawing.Color.Transparent
        Me.Risk2chkP4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk2chkP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk2chkP4.ForeColor = System.Drawing.Color.Green
        Me.Risk2chkP4.Location = New System.Drawing.Point(188, 70)
        Me.Risk2chkP4.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk2chkP4.Name = "Risk2chkP4"
        Me.Risk2chkP4.Size = New System.Drawing.Size(88, 15)
        Me.Risk2chkP4.TabIndex = 49
        Me.Risk2chkP4.Text = "ok"
        Me.Risk2chkP4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Risk1chkP4
        '
        Me.Risk1chkP4.AutoSize = True
        Me.Risk1chkP4.BackColor = System.Drawing.Color.Transparent
        Me.Risk1chkP4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Risk1chkP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Risk1chkP4.ForeColor = System.Drawing.Color.Red
        Me.Risk1chkP4.Location = New System.Drawing.Point(188, 45)
        Me.Risk1chkP4.MinimumSize = New System.Drawing.Size(88, 0)
        Me.Risk1chkP4.Name = "Risk1chkP4"
        Me.Risk1chkP4.Size = New System.Drawing.Size(88, 15)
        Me.Risk1chkP4.TabIndex = 48
        Me.Risk1chkP4.Text = "Min > Max"
        Me.Risk1chkP4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkSumP4
        '
        Me.ChkSumP4.AutoSize = True
        Me.ChkSumP4.BackColor = System.Drawing.Color.Transparent
        Me.ChkSumP4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ChkSumP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSumP4.ForeColor = System.Drawing.Color.Red
        Me.ChkSumP4.Location = New System.Drawing.Point(85, 169)
        Me.ChkSumP4.MinimumSize = New System.Drawing.Size(190, 0)
        Me.ChkSumP4.Name = "ChkSumP4"
        Me.ChkSumP4.Size = New System.Drawing.Size(190, 15)
        Me.ChkSumP4.TabIndex = 47
        Me.ChkSumP4.Text = "Sum of all mins must be <=100"
        Me.ChkSumP4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Risk5P4max
        '
        Me.Risk5P4max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk5P4max.Location = New System.Drawing.Point(146, 142)
        Me.Risk5P4max.Name = "Risk5P4max"
        Me.Risk5P4max.Size = New System.Drawing.Size(36, 20)
        Me.Risk5P4max.TabIndex = 46
        Me.Risk5P4max.Text = "100"
        Me.Risk5P4max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk5P4min
        '
        Me.Risk5P4min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk5P4min.Location = New System.Drawing.Point(85, 142)
        Me.Risk5P4min.Name = "Risk5P4min"
        Me.Risk5P4min.Size = New System.Drawing.Size(36, 20)
        Me.Risk5P4min.TabIndex = 45
        Me.Risk5P4min.Text = "0"
        Me.Risk5P4min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P4max
        '
        Me.Risk4P4max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk4P4max.Location = New System.Drawing.Point(146, 117)
        Me.Risk4P4max.Name = "Risk4P4max"
        Me.Risk4P4max.Size = New System.Drawing.Size(36, 20)
        Me.Risk4P4max.TabIndex = 44
        Me.Risk4P4max.Text = "100"
        Me.Risk4P4max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk4P4min
        '
        Me.Risk4P4min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk4P4min.Location = New System.Drawing.Point(85, 117)
        Me.Risk4P4min.Name = "Risk4P4min"
        Me.Risk4P4min.Size = New System.Drawing.Size(36, 20)
        Me.Risk4P4min.TabIndex = 43
        Me.Risk4P4min.Text = "0"
        Me.Risk4P4min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P4max
        '
        Me.Risk3P4max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk3P4max.Location = New System.Drawing.Point(146, 91)
        Me.Risk3P4max.Name = "Risk3P4max"
        Me.Risk3P4max.Size = New System.Drawing.Size(36, 20)
        Me.Risk3P4max.TabIndex = 42
        Me.Risk3P4max.Text = "100"
        Me.Risk3P4max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk3P4min
        '
        Me.Risk3P4min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk3P4min.Location = New System.Drawing.Point(85, 91)
        Me.Risk3P4min.Name = "Risk3P4min"
        Me.Risk3P4min.Size = New System.Drawing.Size(36, 20)
        Me.Risk3P4min.TabIndex = 41
        Me.Risk3P4min.Text = "0"
        Me.Risk3P4min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P4max
        '
        Me.Risk2P4max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk2P4max.Location = New System.Drawing.Point(146, 67)
        Me.Risk2P4max.Name = "Risk2P4max"
        Me.Risk2P4max.Size = New System.Drawing.Size(36, 20)
        Me.Risk2P4max.TabIndex = 40
        Me.Risk2P4max.Text = "100"
        Me.Risk2P4max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk2P4min
        '
        Me.Risk2P4min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk2P4min.Location = New System.Drawing.Point(85, 67)
        Me.Risk2P4min.Name = "Risk2P4min"
        Me.Risk2P4min.Size = New System.Drawing.Size(36, 20)
        Me.Risk2P4min.TabIndex = 39
        Me.Risk2P4min.Text = "0"
        Me.Risk2P4min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P4max
        '
        Me.Risk1P4max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk1P4max.Location = New System.Drawing.Point(146, 43)
        Me.Risk1P4max.Name = "Risk1P4max"
        Me.Risk1P4max.Size = New System.Drawing.Size(36, 20)
        Me.Risk1P4max.TabIndex = 38
        Me.Risk1P4max.Text = "100"
        Me.Risk1P4max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P4min
        '
        Me.Risk1P4min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk1P4min.Location = New System.Drawing.Point(85, 43)
        Me.Risk1P4min.Name = "Risk1P4min"
        Me.Risk1P4min.Size = New System.Drawing.Size(36, 20)
        Me.Risk1P4min.TabIndex = 37
        Me.Risk1P4min.Text = "0"
        Me.Risk1P4min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.ForeColor = System.Drawing.Color.Navy
        Me.Label94.Location = New System.Drawing.Point(141, 22)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(47, 13)
        Me.Label94.TabIndex = 36
        Me.Label94.Text = "MAX (%)"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.ForeColor = System.Drawing.Color.Navy
        Me.Label95.Location = New System.Drawing.Point(82, 22)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(44, 13)
        Me.Label95.TabIndex = 35
        Me.Label95.Text = "MIN (%)"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(10, 145)
        Me.Label96.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(65, 13)
        Me.Label96.TabIndex = 34
        Me.Label96.Text = "Very high"
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(10, 120)
        Me.Label97.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(65, 13)
        Me.Label97.TabIndex = 33
        Me.Label97.Text = "High"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(10, 94)
        Me.Label98.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(65, 13)
        Me.Label98.TabIndex = 32
        Me.Label98.Text = "Medium"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(10, 70)
        Me.Label99.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(65, 13)
        Me.Label99.TabIndex = 31
        Me.Label99.Text = "Low"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(10, 45)
        Me.Label100.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(65, 13)
        Me.Label100.TabIndex = 30
        Me.Label100.Text = "Very low"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.ForeColor = System.Drawing.Color.Navy
        Me.Label101.Location = New System.Drawing.Point(11, 22)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(64, 13)
        Me.Label101.TabIndex = 29
        Me.Label101.Text = "Market Risk"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label86.Location = New System.Drawing.Point(46, 22)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(125, 13)
        Me.Label86.TabIndex = 49
        Me.Label86.Text = "P4 - medium risk appetite"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label87.Location = New System.Drawing.Point(46, 5)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(209, 15)
        Me.Label87.TabIndex = 47
        Me.Label87.Text = "Impostazioni profilo di rischio 4"
        '
        'BtnBack4
        '
        Me.BtnBack4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBack4.ForeColor = System.Drawing.Color.Black
        Me.BtnBack4.Image = My.Resources.Resources.back
        Me.BtnBack4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnBack4.Location = New System.Drawing.Point(413, 11)
        Me.BtnBack4.Name = "BtnBack4"
        Me.BtnBack4.Size = New System.Drawing.Size(61, 25)
        Me.BtnBack4.TabIndex = 51
        Me.BtnBack4.Text = "Back"
        Me.BtnBack4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnBack4, "Back to global settings page")
        Me.BtnBack4.UseVisualStyleBackColor = True
        '
        'BtnSaveP4
        '
        Me.BtnSaveP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSaveP4.ForeColor = System.Drawing.Color.Black
        Me.BtnSaveP4.Image = My.Resources.Resources.save_16
        Me.BtnSaveP4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveP4.Location = New System.Drawing.Point(304, 11)
        Me.BtnSaveP4.Name = "BtnSaveP4"
        Me.BtnSaveP4.Size = New System.Drawing.Size(107, 25)
        Me.BtnSaveP4.TabIndex = 50
        Me.BtnSaveP4.Text = "Salva modifiche"
        Me.BtnSaveP4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnSaveP4, "Save changes to all risk profiles")
        Me.BtnSaveP4.UseVisualStyleBackColor = True
        '
        'P5
        '
        Me.P5.Controls.Add(Me.GroupBox15)
        Me.P5.Controls.Add(Me.GroupBox14)
        Me.P5.Controls.Add(Me.GroupBox13)
        Me.P5.Controls.Add(Me.Label107)
        Me.P5.Controls.Add(Me.Label108)
        Me.P5.Controls.Add(Me.BtnBack5)
        Me.P5.Controls.Add(Me.BtnSaveP5)
        Me.P5.Controls.Add(Me.PictureBox10)
        Me.P5.Location = New System.Drawing.Point(4, 22)
        Me.P5.Name = "P5"
        Me.P5.Size = New System.Drawing.Size(570, 279)
        Me.P5.TabIndex = 7
        Me.P5.Text = "P5 - settaggi"
        Me.P5.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label123)
        Me.GroupBox15.Controls.Add(Me.VarTimeP5)
        Me.GroupBox15.Controls.Add(Me.Label124)
        Me.GroupBox15.Controls.Add(Me.VarConfP5)
        Me.GroupBox15.Controls.Add(Me.Label125)
        Me.GroupBox15.Controls.Add(Me.VarMaxP5)
        Me.GroupBox15.Controls.Add(Me.Label126)
        Me.GroupBox15.Controls.Add(Me.Label127)
        Me.GroupBox15.Location = New System.Drawing.Point(304, 155)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(200, 115)
        Me.GroupBox15.TabIndex = 59
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "VAR BASED"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(8, 90)
        Me.Label123.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(87, 13)
        Me.Label123.TabIndex = 46
        Me.Label123.Text = "Max. VAR"
        Me.Label123.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarTimeP5
        '
        Me.VarTimeP5.FormattingEnabled = True
        Me.VarTimeP5.Items.AddRange(New Object() {"1 week", "1 month", "3 months", "6 months"})
        Me.VarTimeP5.Location = New System.Drawing.Point(99, 62)
        Me.VarTimeP5.Name = "VarTimeP5"
        Me.VarTimeP5.Size = New System.Drawing.Size(76, 21)
        Me.VarTimeP5.TabIndex = 45
        Me.VarTimeP5.Text = "3 months"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(8, 66)
        Me.Label124.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(87, 13)
        Me.Label124.TabIndex = 44
        Me.Label124.Text = "Orizz. temporale"
        Me.Label124.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VarConfP5
        '
        Me.VarConfP5.FormattingEnabled = True
        Me.VarConfP5.Items.AddRange(New Object() {"90%", "95%", "99%"})
        Me.VarConfP5.Location = New System.Drawing.Point(99, 40)
        Me.VarConfP5.Name = "VarConfP5"
        Me.VarConfP5.Size = New System.Drawing.Size(48, 21)
        Me.VarConfP5.TabIndex = 43
        Me.VarConfP5.Text = "95%"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(138, 90)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(15, 13)
        Me.Label125.TabIndex = 42
        Me.Label125.Text = "%"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VarMaxP5
        '
        Me.VarMaxP5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.VarMaxP5.Location = New System.Drawing.Point(100, 87)
        Me.VarMaxP5.Name = "VarMaxP5"
        Me.VarMaxP5.Size = New System.Drawing.Size(36, 20)
        Me.VarMaxP5.TabIndex = 39
        Me.VarMaxP5.Text = "3"
        Me.VarMaxP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.VarMaxP5, "Maximum accepted capital loss as a percentage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of total " &
        "portfolio over the specified time horizon")
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(8, 43)
        Me.Label126.MinimumSize = New System.Drawing.Size(87, 0)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(87, 13)
        Me.Label126.TabIndex = 38
        Me.Label126.Text = "Confidenza"
        Me.Label126.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.ForeColor = System.Drawing.Color.Navy
        Me.Label127.Location = New System.Drawing.Point(6, 22)
        Me.Label127.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(125, 13)
        Me.Label127.TabIndex = 31
        Me.Label127.Text = "Massimo VAR consentito"
        Me.Label127.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label109)
        Me.GroupBox14.Controls.Add(Me.Label110)
        Me.GroupBox14.Controls.Add(Me.Label111)
        Me.GroupBox14.Controls.Add(Me.Label112)
        Me.GroupBox14.Controls.Add(Me.MaxSigmaP5)
        Me.GroupBox14.Controls.Add(Me.Label113)
        Me.GroupBox14.Controls.Add(Me.Label114)
        Me.GroupBox14.Location = New System.Drawing.Point(304, 56)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(200, 90)
        Me.GroupBox14.TabIndex = 58
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "VOLATILITY BASED"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.ForeColor = System.Drawing.Color.Navy
        Me.Label109.Location = New System.Drawing.Point(17, 70)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(12, 15)
        Me.Label109.TabIndex = 44
        Me.Label109.Text = "*"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.ForeColor = System.Drawing.Color.Navy
        Me.Label110.Location = New System.Drawing.Point(130, 19)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(12, 15)
        Me.Label110.TabIndex = 43
        Me.Label110.Text = "*"
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(149, 45)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(15, 13)
        Me.Label111.TabIndex = 42
        Me.Label111.Text = "%"
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label112.Location = New System.Drawing.Point(28, 69)
        Me.Label112.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(110, 13)
        Me.Label112.TabIndex = 40
        Me.Label112.Text = "volatilità annua attesa"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxSigmaP5
        '
        Me.MaxSigmaP5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MaxSigmaP5.Location = New System.Drawing.Point(111, 42)
        Me.MaxSigmaP5.Name = "MaxSigmaP5"
        Me.MaxSigmaP5.Size = New System.Drawing.Size(36, 20)
        Me.MaxSigmaP5.TabIndex = 39
        Me.MaxSigmaP5.Text = "3"
        Me.MaxSigmaP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(17, 44)
        Me.Label113.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(92, 13)
        Me.Label113.TabIndex = 38
        Me.Label113.Text = "Volatilità massima:"
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.ForeColor = System.Drawing.Color.Navy
        Me.Label114.Location = New System.Drawing.Point(6, 22)
        Me.Label114.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(129, 13)
        Me.Label114.TabIndex = 31
        Me.Label114.Text = "Limite massimo di volatilità"
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Risk5chkP5)
        Me.GroupBox13.Controls.Add(Me.Risk4chkP5)
        Me.GroupBox13.Controls.Add(Me.Risk3chkP5)
        Me.GroupBox13.Controls.Add(Me.Risk2chkP5)
        Me.GroupBox13.Controls.Add(Me.Risk1chkP5)
        Me.GroupBox13.Controls.Add(Me.ChkSumP5)
        Me.GroupBox13.Controls.Add(Me.Risk5P5max)
        Me.GroupBox13.Controls.Add(Me.Risk5P5min)
        Me.GroupBox13.Controls.Add(Me.Risk4P5max)
        Me.GroupBox13.Controls.Add(Me.Risk4P5min)
        Me.GroupBox13.Controls.Add(Me.Risk3P5max)
        Me.GroupBox13.Controls.Add(Me.Risk3P5min)
        Me.GroupBox13.Controls.Add(Me.Risk2P5max)
        Me.GroupBox13.Controls.Add(Me.Risk2P5min)
    End Sub

End Class
