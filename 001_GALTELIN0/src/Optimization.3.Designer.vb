Partial Class Optimization
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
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
        'TxtStepSize
        '
        Me.TxtStepSize.BackColor = System.Drawing.Color.Beige
        Me.TxtStepSize.Enabled = False
        Me.TxtStepSize.Location = New System.Drawing.Point(207, 517)
        Me.TxtStepSize.MinimumSize = New System.Drawing.Size(45, 15)
        Me.TxtStepSize.Name = "TxtStepSize"
        Me.TxtStepSize.Size = New System.Drawing.Size(45, 20)
        Me.TxtStepSize.TabIndex = 55
        Me.TxtStepSize.Text = "1%"
        Me.TxtStepSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(145, 520)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(60, 13)
        Me.Label37.TabIndex = 54
        Me.Label37.Text = "Incremento"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(6, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(415, 427)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Panel_A)
        Me.TabPage8.ImageIndex = 0
        Me.TabPage8.Location = New System.Drawing.Point(4, 23)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(407, 400)
        Me.TabPage8.TabIndex = 4
        Me.TabPage8.Text = "Scelta dei mercati"
        Me.TabPage8.ToolTipText = "Select up to twelve markets for your portfolio optimization."
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Panel_A
        '
        Me.Panel_A.AutoScroll = True
        Me.Panel_A.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_A.Controls.Add(Me.btnReturns)
        Me.Panel_A.Controls.Add(Me.Lev12)
        Me.Panel_A.Controls.Add(Me.Label14)
        Me.Panel_A.Controls.Add(Me.Lev11)
        Me.Panel_A.Controls.Add(Me.Label12)
        Me.Panel_A.Controls.Add(Me.Lev10)
        Me.Panel_A.Controls.Add(Me.Label11)
        Me.Panel_A.Controls.Add(Me.Lev9)
        Me.Panel_A.Controls.Add(Me.Label10)
        Me.Panel_A.Controls.Add(Me.Lev8)
        Me.Panel_A.Controls.Add(Me.Label9)
        Me.Panel_A.Controls.Add(Me.Lev7)
        Me.Panel_A.Controls.Add(Me.Label8)
        Me.Panel_A.Controls.Add(Me.Lev6)
        Me.Panel_A.Controls.Add(Me.Label7)
        Me.Panel_A.Controls.Add(Me.Lev5)
        Me.Panel_A.Controls.Add(Me.Label6)
        Me.Panel_A.Controls.Add(Me.Lev4)
        Me.Panel_A.Controls.Add(Me.Label5)
        Me.Panel_A.Controls.Add(Me.Lev3)
        Me.Panel_A.Controls.Add(Me.Label4)
        Me.Panel_A.Controls.Add(Me.Lev2)
        Me.Panel_A.Controls.Add(Me.Label3)
        Me.Panel_A.Controls.Add(Me.Lev1)
        Me.Panel_A.Controls.Add(Me.Label2)
        Me.Panel_A.Controls.Add(Me.Check12)
        Me.Panel_A.Controls.Add(Me.Check11)
        Me.Panel_A.Controls.Add(Me.Check10)
        Me.Panel_A.Controls.Add(Me.Check9)
        Me.Panel_A.Controls.Add(Me.Check8)
        Me.Panel_A.Controls.Add(Me.Check7)
        Me.Panel_A.Controls.Add(Me.Check6)
        Me.Panel_A.Controls.Add(Me.Check5)
        Me.Panel_A.Controls.Add(Me.Check4)
        Me.Panel_A.Controls.Add(Me.Check3)
        Me.Panel_A.Controls.Add(Me.GroupBox14)
        Me.Panel_A.Controls.Add(Me.GroupBox13)
        Me.Panel_A.Controls.Add(Me.GroupBox12)
        Me.Panel_A.Controls.Add(Me.GroupBox11)
        Me.Panel_A.Controls.Add(Me.GroupBox10)
        Me.Panel_A.Controls.Add(Me.GroupBox9)
        Me.Panel_A.Controls.Add(Me.GroupBox8)
        Me.Panel_A.Controls.Add(Me.GroupBox7)
        Me.Panel_A.Controls.Add(Me.GroupBox6)
        Me.Panel_A.Controls.Add(Me.GroupBox5)
        Me.Panel_A.Controls.Add(Me.Panel_6)
        Me.Panel_A.Controls.Add(Me.Check2)
        Me.Panel_A.Controls.Add(Me.GroupBox4)
        Me.Panel_A.Controls.Add(Me.Check1)
        Me.Panel_A.Controls.Add(Me.GroupBox1)
        Me.Panel_A.Controls.Add(Me.Panel_1)
        Me.Panel_A.Controls.Add(Me.Panel_12)
        Me.Panel_A.Controls.Add(Me.Panel_11)
        Me.Panel_A.Controls.Add(Me.Panel_10)
        Me.Panel_A.Controls.Add(Me.Panel_9)
        Me.Panel_A.Controls.Add(Me.Panel_8)
        Me.Panel_A.Controls.Add(Me.Panel_7)
        Me.Panel_A.Controls.Add(Me.Panel_5)
        Me.Panel_A.Controls.Add(Me.Panel_4)
        Me.Panel_A.Controls.Add(Me.Panel_3)
        Me.Panel_A.Controls.Add(Me.Label16)
        Me.Panel_A.Controls.Add(Me.Panel_2)
        Me.Panel_A.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_A.Location = New System.Drawing.Point(0, 0)
        Me.Panel_A.Name = "Panel_A"
        Me.Panel_A.Size = New System.Drawing.Size(407, 400)
        Me.Panel_A.TabIndex = 0
        '
        'btnReturns
        '
        Me.btnReturns.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnReturns.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnReturns.Image = My.Resources.Resources.Search_16
        Me.btnReturns.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReturns.Location = New System.Drawing.Point(234, 7)
        Me.btnReturns.Name = "btnReturns"
        Me.btnReturns.Size = New System.Drawing.Size(150, 24)
        Me.btnReturns.TabIndex = 280
        Me.btnReturns.Text = "Mostra rendimenti attesi"
        Me.btnReturns.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReturns.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(290, 933)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 13)
        Me.Label14.TabIndex = 278
        Me.Label14.Text = "Leva"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(290, 852)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 13)
        Me.Label12.TabIndex = 276
        Me.Label12.Text = "Leva"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(290, 780)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 274
        Me.Label11.Text = "Leva"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(290, 703)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 13)
        Me.Label10.TabIndex = 272
        Me.Label10.Text = "Leva"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(290, 626)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 13)
        Me.Label9.TabIndex = 270
        Me.Label9.Text = "Leva"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(290, 549)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 268
        Me.Label8.Text = "Leva"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(290, 472)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 266
        Me.Label7.Text = "Leva"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(290, 395)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 264
        Me.Label6.Text = "Leva"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(290, 318)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 262
        Me.Label5.Text = "Leva"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(290, 240)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 260
        Me.Label4.Text = "Leva"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(290, 162)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 258
        Me.Label3.Text = "Leva"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(290, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 256
        Me.Label2.Text = "Leva"
        '
        'Check12
        '
        Me.Check12.AutoSize = True
        Me.Check12.BackColor = System.Drawing.Color.SteelBlue
        Me.Check12.ForeColor = System.Drawing.Color.White
        Me.Check12.Location = New System.Drawing.Point(10, 883)
        Me.Check12.Name = "Check12"
        Me.Check12.Size = New System.Drawing.Size(74, 17)
        Me.Check12.TabIndex = 255
        Me.Check12.Text = "Market 12"
        Me.Check12.UseVisualStyleBackColor = False
        '
        'Check11
        '
        Me.Check11.AutoSize = True
        Me.Check11.BackColor = System.Drawing.Color.SteelBlue
        Me.Check11.ForeColor = System.Drawing.Color.White
        Me.Check11.Location = New System.Drawing.Point(10, 805)
        Me.Check11.Name = "Check11"
        Me.Check11.Size = New System.Drawing.Size(74, 17)
        Me.Check11.TabIndex = 254
        Me.Check11.Text = "Market 11"
        Me.Check11.UseVisualStyleBackColor = False
        '
        'Check10
        '
        Me.Check10.AutoSize = True
        Me.Check10.BackColor = System.Drawing.Color.SteelBlue
        Me.Check10.ForeColor = System.Drawing.Color.White
        Me.Check10.Location = New System.Drawing.Point(10, 732)
        Me.Check10.Name = "Check10"
        Me.Check10.Size = New System.Drawing.Size(74, 17)
        Me.Check10.TabIndex = 253
        Me.Check10.Text = "Market 10"
        Me.Check10.UseVisualStyleBackColor = False
        '
        'Check9
        '
        Me.Check9.AutoSize = True
        Me.Check9.BackColor = System.Drawing.Color.SteelBlue
        Me.Check9.ForeColor = System.Drawing.Color.White
        Me.Check9.Location = New System.Drawing.Point(10, 655)
        Me.Check9.Name = "Check9"
        Me.Check9.Size = New System.Drawing.Size(68, 17)
        Me.Check9.TabIndex = 251
        Me.Check9.Text = "Market 9"
        Me.Check9.UseVisualStyleBackColor = False
        '
        'Check8
        '
        Me.Check8.AutoSize = True
        Me.Check8.BackColor = System.Drawing.Color.SteelBlue
        Me.Check8.ForeColor = System.Drawing.Color.White
        Me.Check8.Location = New System.Drawing.Point(10, 579)
        Me.Check8.Name = "Check8"
        Me.Check8.Size = New System.Drawing.Size(68, 17)
        Me.Check8.TabIndex = 250
        Me.Check8.Text = "Market 8"
        Me.Check8.UseVisualStyleBackColor = False
        '
        'Check7
        '
        Me.Check7.AutoSize = True
        Me.Check7.BackColor = System.Drawing.Color.SteelBlue
        Me.Check7.ForeColor = System.Drawing.Color.White
        Me.Check7.Location = New System.Drawing.Point(10, 502)
        Me.Check7.Name = "Check7"
        Me.Check7.Size = New System.Drawing.Size(68, 17)
        Me.Check7.TabIndex = 249
        Me.Check7.Text = "Market 7"
        Me.Check7.UseVisualStyleBackColor = False
        '
        'Check6
        '
        Me.Check6.AutoSize = True
        Me.Check6.BackColor = System.Drawing.Color.SteelBlue
        Me.Check6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check6.ForeColor = System.Drawing.Color.White
        Me.Check6.Location = New System.Drawing.Point(10, 425)
        Me.Check6.Name = "Check6"
        Me.Check6.Size = New System.Drawing.Size(68, 17)
        Me.Check6.TabIndex = 248
        Me.Check6.Text = "Market 6"
        Me.Check6.UseVisualStyleBackColor = False
        '
        'Check5
        '
        Me.Check5.AutoSize = True
        Me.Check5.BackColor = System.Drawing.Color.SteelBlue
        Me.Check5.ForeColor = System.Drawing.Color.White
        Me.Check5.Location = New System.Drawing.Point(10, 348)
        Me.Check5.Name = "Check5"
        Me.Check5.Size = New System.Drawing.Size(68, 17)
        Me.Check5.TabIndex = 246
        Me.Check5.Text = "Market 5"
        Me.Check5.UseVisualStyleBackColor = False
        '
        'Check4
        '
        Me.Check4.AutoSize = True
        Me.Check4.BackColor = System.Drawing.Color.SteelBlue
        Me.Check4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check4.ForeColor = System.Drawing.Color.White
        Me.Check4.Location = New System.Drawing.Point(10, 270)
        Me.Check4.Name = "Check4"
        Me.Check4.Size = New System.Drawing.Size(68, 17)
        Me.Check4.TabIndex = 245
        Me.Check4.Text = "Market 4"
        Me.Check4.UseVisualStyleBackColor = False
        '
        'Check3
        '
        Me.Check3.AutoSize = True
        Me.Check3.BackColor = System.Drawing.Color.SteelBlue
        Me.Check3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3.ForeColor = System.Drawing.Color.White
        Me.Check3.Location = New System.Drawing.Point(10, 192)
        Me.Check3.Name = "Check3"
        Me.Check3.Size = New System.Drawing.Size(68, 17)
        Me.Check3.TabIndex = 244
        Me.Check3.Text = "Market 3"
        Me.Check3.UseVisualStyleBackColor = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.ComboClass12)
        Me.GroupBox14.Controls.Add(Me.ComboAsset12)
        Me.GroupBox14.Controls.Add(Me.Status12)
        Me.GroupBox14.Controls.Add(Me.Flag12)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 886)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox14.TabIndex = 242
        Me.GroupBox14.TabStop = False
        '
        'ComboClass12
        '
        Me.ComboClass12.BackColor = System.Drawing.Color.White
        Me.ComboClass12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass12.FormattingEnabled = True
        Me.ComboClass12.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass12.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass12.Name = "ComboClass12"
        Me.ComboClass12.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass12.TabIndex = 247
        Me.ComboClass12.Text = "All"
        '
        'Status12
        '
        Me.Status12.Image = My.Resources.Resources.download
        Me.Status12.Location = New System.Drawing.Point(311, 20)
        Me.Status12.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status12.Name = "Status12"
        Me.Status12.Size = New System.Drawing.Size(63, 16)
        Me.Status12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status12.TabIndex = 204
        Me.Status12.TabStop = False
        Me.Status12.Visible = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.ComboClass11)
        Me.GroupBox13.Controls.Add(Me.ComboAsset11)
        Me.GroupBox13.Controls.Add(Me.Status11)
        Me.GroupBox13.Controls.Add(Me.Flag11)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 807)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox13.TabIndex = 241
        Me.GroupBox13.TabStop = False
        '
        'ComboClass11
        '
        Me.ComboClass11.BackColor = System.Drawing.Color.White
        Me.ComboClass11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass11.FormattingEnabled = True
        Me.ComboClass11.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass11.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass11.Name = "ComboClass11"
        Me.ComboClass11.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass11.TabIndex = 246
        Me.ComboClass11.Text = "All"
        '
        'Status11
        '
        Me.Status11.Image = My.Resources.Resources.download
        Me.Status11.Location = New System.Drawing.Point(311, 20)
        Me.Status11.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status11.Name = "Status11"
        Me.Status11.Size = New System.Drawing.Size(63, 16)
        Me.Status11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status11.TabIndex = 197
        Me.Status11.TabStop = False
        Me.Status11.Visible = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.ComboClass10)
        Me.GroupBox12.Controls.Add(Me.ComboAsset10)
        Me.GroupBox12.Controls.Add(Me.Status10)
        Me.GroupBox12.Controls.Add(Me.Flag10)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 735)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox12.TabIndex = 240
        Me.GroupBox12.TabStop = False
        '
        'ComboClass10
        '
        Me.ComboClass10.BackColor = System.Drawing.Color.White
        Me.ComboClass10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass10.FormattingEnabled = True
        Me.ComboClass10.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass10.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass10.Name = "ComboClass10"
        Me.ComboClass10.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass10.TabIndex = 232
        Me.ComboClass10.Text = "All"
        '
        'Status10
        '
        Me.Status10.Image = My.Resources.Resources.download
        Me.Status10.Location = New System.Drawing.Point(311, 20)
        Me.Status10.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status10.Name = "Status10"
        Me.Status10.Size = New System.Drawing.Size(63, 16)
        Me.Status10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status10.TabIndex = 191
        Me.Status10.TabStop = False
        Me.Status10.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.ComboClass9)
        Me.GroupBox11.Controls.Add(Me.ComboAsset9)
        Me.GroupBox11.Controls.Add(Me.Status9)
        Me.GroupBox11.Controls.Add(Me.Flag9)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 658)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox11.TabIndex = 239
        Me.GroupBox11.TabStop = False
        '
        'ComboClass9
        '
        Me.ComboClass9.BackColor = System.Drawing.Color.White
        Me.ComboClass9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass9.FormattingEnabled = True
        Me.ComboClass9.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass9.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass9.Name = "ComboClass9"
        Me.ComboClass9.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass9.TabIndex = 231
        Me.ComboClass9.Text = "All"
        '
        'Status9
        '
        Me.Status9.Image = My.Resources.Resources.download
        Me.Status9.Location = New System.Drawing.Point(311, 20)
        Me.Status9.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status9.Name = "Status9"
        Me.Status9.Size = New System.Drawing.Size(63, 16)
        Me.Status9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status9.TabIndex = 186
        Me.Status9.TabStop = False
        Me.Status9.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.ComboClass8)
        Me.GroupBox10.Controls.Add(Me.ComboAsset8)
        Me.GroupBox10.Controls.Add(Me.Status8)
        Me.GroupBox10.Controls.Add(Me.Flag8)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 581)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox10.TabIndex = 235
        Me.GroupBox10.TabStop = False
        '
        'ComboClass8
        '
        Me.ComboClass8.BackColor = System.Drawing.Color.White
        Me.ComboClass8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass8.FormattingEnabled = True
        Me.ComboClass8.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass8.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass8.Name = "ComboClass8"
        Me.ComboClass8.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass8.TabIndex = 230
        Me.ComboClass8.Text = "All"
        '
        'Status8
        '
        Me.Status8.Image = My.Resources.Resources.download
        Me.Status8.Location = New System.Drawing.Point(311, 20)
        Me.Status8.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status8.Name = "Status8"
        Me.Status8.Size = New System.Drawing.Size(63, 16)
        Me.Status8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status8.TabIndex = 181
        Me.Status8.TabStop = False
        Me.Status8.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.ComboClass7)
        Me.GroupBox9.Controls.Add(Me.ComboAsset7)
        Me.GroupBox9.Controls.Add(Me.Status7)
        Me.GroupBox9.Controls.Add(Me.Flag7)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 504)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox9.TabIndex = 234
        Me.GroupBox9.TabStop = False
        '
        'ComboClass7
        '
        Me.ComboClass7.BackColor = System.Drawing.Color.White
        Me.ComboClass7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass7.FormattingEnabled = True
        Me.ComboClass7.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass7.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass7.Name = "ComboClass7"
        Me.ComboClass7.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass7.TabIndex = 229
        Me.ComboClass7.Text = "All"
        '
        'Status7
        '
        Me.Status7.Image = My.Resources.Resources.download
        Me.Status7.Location = New System.Drawing.Point(311, 20)
        Me.Status7.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status7.Name = "Status7"
        Me.Status7.Size = New System.Drawing.Size(63, 16)
        Me.Status7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status7.TabIndex = 176
        Me.Status7.TabStop = False
        Me.Status7.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.ComboClass6)
        Me.GroupBox8.Controls.Add(Me.ComboAsset6)
        Me.GroupBox8.Controls.Add(Me.Status6)
        Me.GroupBox8.Controls.Add(Me.Flag6)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 427)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox8.TabIndex = 233
        Me.GroupBox8.TabStop = False
        '
        'ComboClass6
        '
        Me.ComboClass6.BackColor = System.Drawing.Color.White
        Me.ComboClass6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass6.FormattingEnabled = True
        Me.ComboClass6.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass6.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass6.Name = "ComboClass6"
        Me.ComboClass6.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass6.TabIndex = 228
        Me.ComboClass6.Text = "All"
        '
        'Status6
        '
        Me.Status6.Image = My.Resources.Resources.download
        Me.Status6.Location = New System.Drawing.Point(311, 20)
        Me.Status6.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status6.Name = "Status6"
        Me.Status6.Size = New System.Drawing.Size(63, 16)
        Me.Status6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status6.TabIndex = 171
        Me.Status6.TabStop = False
        Me.Status6.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ComboAsset5)
        Me.GroupBox7.Controls.Add(Me.Status5)
        Me.GroupBox7.Controls.Add(Me.Flag5)
        Me.GroupBox7.Controls.Add(Me.ComboClass5)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 350)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox7.TabIndex = 232
        Me.GroupBox7.TabStop = False
        '
        'Status5
        '
        Me.Status5.Image = My.Resources.Resources.download
        Me.Status5.Location = New System.Drawing.Point(311, 20)
        Me.Status5.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status5.Name = "Status5"
        Me.Status5.Size = New System.Drawing.Size(63, 16)
        Me.Status5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status5.TabIndex = 166
        Me.Status5.TabStop = False
        Me.Status5.Visible = False
        '
        'ComboClass5
        '
        Me.ComboClass5.BackColor = System.Drawing.Color.White
        Me.ComboClass5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass5.FormattingEnabled = True
        Me.ComboClass5.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass5.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass5.Name = "ComboClass5"
        Me.ComboClass5.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass5.TabIndex = 227
        Me.ComboClass5.Text = "All"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ComboAsset4)
        Me.GroupBox6.Controls.Add(Me.Status4)
        Me.GroupBox6.Controls.Add(Me.Flag4)
        Me.GroupBox6.Controls.Add(Me.ComboClass4)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 273)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox6.TabIndex = 231
        Me.GroupBox6.TabStop = False
        '
        'Status4
        '
        Me.Status4.Image = My.Resources.Resources.download
        Me.Status4.Location = New System.Drawing.Point(311, 20)
        Me.Status4.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status4.Name = "Status4"
        Me.Status4.Size = New System.Drawing.Size(63, 16)
        Me.Status4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status4.TabIndex = 162
        Me.Status4.TabStop = False
        Me.Status4.Visible = False
        '
        'ComboClass4
        '
        Me.ComboClass4.BackColor = System.Drawing.Color.White
        Me.ComboClass4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass4.FormattingEnabled = True
        Me.ComboClass4.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass4.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass4.Name = "ComboClass4"
        Me.ComboClass4.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass4.TabIndex = 226
        Me.ComboClass4.Text = "All"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ComboAsset3)
        Me.GroupBox5.Controls.Add(Me.Status3)
        Me.GroupBox5.Controls.Add(Me.Flag3)
        Me.GroupBox5.Controls.Add(Me.ComboClass3)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 195)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox5.TabIndex = 230
        Me.GroupBox5.TabStop = False
        '
        'Status3
        '
        Me.Status3.Image = My.Resources.Resources.download
        Me.Status3.Location = New System.Drawing.Point(311, 20)
        Me.Status3.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status3.Name = "Status3"
        Me.Status3.Size = New System.Drawing.Size(63, 16)
        Me.Status3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status3.TabIndex = 158
        Me.Status3.TabStop = False
        Me.Status3.Visible = False
        '
        'ComboClass3
        '
        Me.ComboClass3.BackColor = System.Drawing.Color.White
        Me.ComboClass3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass3.FormattingEnabled = True
        Me.ComboClass3.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass3.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass3.Name = "ComboClass3"
        Me.ComboClass3.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass3.TabIndex = 223
        Me.ComboClass3.Text = "All"
        '
        'Panel_6
        '
        Me.Panel_6.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_6.Controls.Add(Me.AutoCorr6)
        Me.Panel_6.Controls.Add(Me.PB_Auto6)
        Me.Panel_6.Controls.Add(Me.Vol6)
        Me.Panel_6.Controls.Add(Me.PictureBox19)
        Me.Panel_6.Controls.Add(Me.PictureBox6)
        Me.Panel_6.Controls.Add(Me.Ret6)
        Me.Panel_6.Controls.Add(Me.ChkAutoCorr6)
        Me.Panel_6.Controls.Add(Me.Short6)
        Me.Panel_6.Controls.Add(Me.Max6)
        Me.Panel_6.Controls.Add(Me.Label73)
        Me.Panel_6.Controls.Add(Me.Min6)
        Me.Panel_6.Controls.Add(Me.Label74)
        Me.Panel_6.Controls.Add(Me.Label75)
        Me.Panel_6.Controls.Add(Me.Label76)
        Me.Panel_6.Controls.Add(Me.Resize6)
        Me.Panel_6.Controls.Add(Me.LblResize6)
        Me.Panel_6.Location = New System.Drawing.Point(66, 472)
        Me.Panel_6.Name = "Panel_6"
        Me.Panel_6.Size = New System.Drawing.Size(203, 16)
        Me.Panel_6.TabIndex = 172
        '
        'AutoCorr6
        '
        Me.AutoCorr6.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr6.Location = New System.Drawing.Point(112, 66)
        Me.AutoCorr6.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr6.Name = "AutoCorr6"
        Me.AutoCorr6.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr6.TabIndex = 213
        Me.AutoCorr6.Text = "0"
        Me.AutoCorr6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto6
        '
        Me.PB_Auto6.Image = My.Resources.Resources.recycle_16
        Me.PB_Auto6.Location = New System.Drawing.Point(180, 67)
        Me.PB_Auto6.Name = "PB_Auto6"
        Me.PB_Auto6.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto6.TabIndex = 214
        Me.PB_Auto6.TabStop = False
        '
        'Vol6
        '
        Me.Vol6.BackColor = System.Drawing.Color.Beige
        Me.Vol6.Location = New System.Drawing.Point(112, 44)
        Me.Vol6.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol6.Name = "Vol6"
        Me.Vol6.Size = New System.Drawing.Size(45, 20)
        Me.Vol6.TabIndex = 211
        Me.Vol6.Text = "0%"
        Me.Vol6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox19
        '
        Me.PictureBox19.Location = New System.Drawing.Point(160, 45)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox19.TabIndex = 212
        Me.PictureBox19.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.recycle_16
        Me.PictureBox6.Location = New System.Drawing.Point(160, 26)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 210
        Me.PictureBox6.TabStop = False
        '
        'Ret6
        '
        Me.Ret6.BackColor = System.Drawing.Color.Beige
        Me.Ret6.Location = New System.Drawing.Point(112, 24)
        Me.Ret6.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret6.Name = "Ret6"
        Me.Ret6.Size = New System.Drawing.Size(45, 20)
        Me.Ret6.TabIndex = 209
        Me.Ret6.Text = "0%"
        Me.Ret6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(21, 135)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(78, 13)
        Me.Label73.TabIndex = 175
        Me.Label73.Text = "Max. allocation"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(21, 115)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(75, 13)
        Me.Label74.TabIndex = 173
        Me.Label74.Text = "Min. allocation"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(21, 47)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(85, 13)
        Me.Label75.TabIndex = 172
        Me.Label75.Text = "1w exp. Volatility"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(21, 27)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(76, 13)
        Me.Label76.TabIndex = 171
        Me.Label76.Text = "1y exp. Return"
        '
        'Resize6
        '
        Me.Resize6.Image = My.Resources.Resources._next
        Me.Resize6.Location = New System.Drawing.Point(0, 0)
        Me.Resize6.Name = "Resize6"
        Me.Resize6.Size = New System.Drawing.Size(16, 16)
        Me.Resize6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize6.TabIndex = 124
        Me.Resize6.TabStop = False
        '
        'LblResize6
        '
        Me.LblResize6.AutoSize = True
        Me.LblResize6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize6.Location = New System.Drawing.Point(21, 0)
        Me.LblResize6.Name = "LblResize6"
        Me.LblResize6.Size = New System.Drawing.Size(127, 13)
        Me.LblResize6.TabIndex = 118
        Me.LblResize6.Text = "Mostra/modifica proprietà"
        '
        'Check2
        '
        Me.Check2.AutoSize = True
        Me.Check2.BackColor = System.Drawing.Color.SteelBlue
        Me.Check2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check2.ForeColor = System.Drawing.Color.White
        Me.Check2.Location = New System.Drawing.Point(10, 114)
        Me.Check2.Name = "Check2"
        Me.Check2.Size = New System.Drawing.Size(68, 17)
        Me.Check2.TabIndex = 147
        Me.Check2.Text = "Market 2"
        Me.Check2.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ComboAsset2)
        Me.GroupBox4.Controls.Add(Me.Status2)
        Me.GroupBox4.Controls.Add(Me.Flag2)
        Me.GroupBox4.Controls.Add(Me.ComboClass2)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 117)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox4.TabIndex = 229
        Me.GroupBox4.TabStop = False
        '
        'Status2
        '
        Me.Status2.Image = My.Resources.Resources.download
        Me.Status2.Location = New System.Drawing.Point(311, 21)
        Me.Status2.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status2.Name = "Status2"
        Me.Status2.Size = New System.Drawing.Size(63, 16)
        Me.Status2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status2.TabIndex = 148
        Me.Status2.TabStop = False
        Me.Status2.Visible = False
        '
        'ComboClass2
        '
        Me.ComboClass2.BackColor = System.Drawing.Color.White
        Me.ComboClass2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass2.FormattingEnabled = True
        Me.ComboClass2.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass2.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass2.Name = "ComboClass2"
        Me.ComboClass2.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass2.TabIndex = 222
        Me.ComboClass2.Text = "All"
        '
        'Check1
        '
        Me.Check1.AutoSize = True
        Me.Check1.BackColor = System.Drawing.Color.SteelBlue
        Me.Check1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check1.ForeColor = System.Drawing.Color.White
        Me.Check1.Location = New System.Drawing.Point(10, 39)
        Me.Check1.Name = "Check1"
        Me.Check1.Size = New System.Drawing.Size(68, 17)
        Me.Check1.TabIndex = 64
        Me.Check1.Text = "Market 1"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FloralWhite
        Me.GroupBox1.Controls.Add(Me.ComboAsset1)
        Me.GroupBox1.Controls.Add(Me.Flag1)
        Me.GroupBox1.Controls.Add(Me.Status1)
        Me.GroupBox1.Controls.Add(Me.ComboClass1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 41)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(378, 43)
        Me.GroupBox1.TabIndex = 228
        Me.GroupBox1.TabStop = False
        '
        'Status1
        '
        Me.Status1.Image = My.Resources.Resources.download
        Me.Status1.Location = New System.Drawing.Point(311, 21)
        Me.Status1.MinimumSize = New System.Drawing.Size(16, 16)
        Me.Status1.Name = "Status1"
        Me.Status1.Size = New System.Drawing.Size(63, 16)
        Me.Status1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Status1.TabIndex = 141
        Me.Status1.TabStop = False
        Me.Status1.Visible = False
        '
        'ComboClass1
        '
        Me.ComboClass1.BackColor = System.Drawing.Color.White
        Me.ComboClass1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboClass1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboClass1.FormattingEnabled = True
        Me.ComboClass1.Items.AddRange(New Object() {"All", "Equity", "Bond", "Cmdty", "Other"})
        Me.ComboClass1.Location = New System.Drawing.Point(4, 18)
        Me.ComboClass1.Name = "ComboClass1"
        Me.ComboClass1.Size = New System.Drawing.Size(58, 21)
        Me.ComboClass1.TabIndex = 220
        Me.ComboClass1.Text = "All"
        '
        'Panel_1
        '
        Me.Panel_1.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_1.Controls.Add(Me.AutoCorr1)
        Me.Panel_1.Controls.Add(Me.PB_Auto1)
        Me.Panel_1.Controls.Add(Me.PictureBox1)
        Me.Panel_1.Controls.Add(Me.ChkAutoCorr1)
        Me.Panel_1.Controls.Add(Me.Vol1)
        Me.Panel_1.Controls.Add(Me.PictureBox13)
        Me.Panel_1.Controls.Add(Me.Ret1)
        Me.Panel_1.Controls.Add(Me.Short1)
        Me.Panel_1.Controls.Add(Me.Max1)
        Me.Panel_1.Controls.Add(Me.Label59)
        Me.Panel_1.Controls.Add(Me.Min1)
        Me.Panel_1.Controls.Add(Me.Label57)
        Me.Panel_1.Controls.Add(Me.Label53)
        Me.Panel_1.Controls.Add(Me.Label51)
        Me.Panel_1.Controls.Add(Me.Resize1)
        Me.Panel_1.Controls.Add(Me.LblResize1)
        Me.Panel_1.Location = New System.Drawing.Point(66, 85)
        Me.Panel_1.Name = "Panel_1"
        Me.Panel_1.Size = New System.Drawing.Size(203, 16)
        Me.Panel_1.TabIndex = 59
        '
        'AutoCorr1
        '
        Me.AutoCorr1.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr1.Location = New System.Drawing.Point(112, 67)
        Me.AutoCorr1.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr1.Name = "AutoCorr1"
        Me.AutoCorr1.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr1.TabIndex = 183
        Me.AutoCorr1.Text = "0"
        Me.AutoCorr1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Vol1
        '
        Me.Vol1.BackColor = System.Drawing.Color.Beige
        Me.Vol1.Location = New System.Drawing.Point(112, 44)
        Me.Vol1.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol1.Name = "Vol1"
        Me.Vol1.Size = New System.Drawing.Size(45, 20)
        Me.Vol1.TabIndex = 179
        Me.Vol1.Text = "0%"
        Me.Vol1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Ret1
        '
        Me.Ret1.BackColor = System.Drawing.Color.Beige
        Me.Ret1.Location = New System.Drawing.Point(112, 24)
        Me.Ret1.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret1.Name = "Ret1"
        Me.Ret1.Size = New System.Drawing.Size(45, 20)
        Me.Ret1.TabIndex = 178
        Me.Ret1.Text = "0%"
        Me.Ret1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(21, 135)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(78, 13)
        Me.Label59.TabIndex = 175
        Me.Label59.Text = "Max. allocation"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(21, 115)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(75, 13)
        Me.Label57.TabIndex = 173
        Me.Label57.Text = "Min. allocation"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(21, 47)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(85, 13)
        Me.Label53.TabIndex = 172
        Me.Label53.Text = "1w exp. Volatility"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(21, 27)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(76, 13)
        Me.Label51.TabIndex = 171
        Me.Label51.Text = "1y exp. Return"
        '
        'Resize1
        '
        Me.Resize1.Image = My.Resources.Resources._next
        Me.Resize1.Location = New System.Drawing.Point(0, 0)
        Me.Resize1.Name = "Resize1"
        Me.Resize1.Size = New System.Drawing.Size(16, 16)
        Me.Resize1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize1.TabIndex = 124
        Me.Resize1.TabStop = False
        '
        'LblResize1
        '
        Me.LblResize1.AutoSize = True
        Me.LblResize1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize1.Location = New System.Drawing.Point(21, 0)
        Me.LblResize1.Name = "LblResize1"
        Me.LblResize1.Size = New System.Drawing.Size(127, 13)
        Me.LblResize1.TabIndex = 118
        Me.LblResize1.Text = "Mostra/modifica proprietà"
        '
        'Panel_12
        '
        Me.Panel_12.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_12.Controls.Add(Me.AutoCorr12)
        Me.Panel_12.Controls.Add(Me.PB_Auto12)
        Me.Panel_12.Controls.Add(Me.Vol12)
        Me.Panel_12.Controls.Add(Me.PictureBox21)
        Me.Panel_12.Controls.Add(Me.PictureBox12)
        Me.Panel_12.Controls.Add(Me.Ret12)
        Me.Panel_12.Controls.Add(Me.ChkAutoCorr12)
        Me.Panel_12.Controls.Add(Me.Short12)
        Me.Panel_12.Controls.Add(Me.Max12)
        Me.Panel_12.Controls.Add(Me.Label96)
        Me.Panel_12.Controls.Add(Me.Min12)
        Me.Panel_12.Controls.Add(Me.Label97)
        Me.Panel_12.Controls.Add(Me.Label98)
        Me.Panel_12.Controls.Add(Me.Label99)
        Me.Panel_12.Controls.Add(Me.Resize12)
        Me.Panel_12.Controls.Add(Me.LblResize12)
        Me.Panel_12.Location = New System.Drawing.Point(66, 931)
        Me.Panel_12.Name = "Panel_12"
        Me.Panel_12.Size = New System.Drawing.Size(203, 16)
        Me.Panel_12.TabIndex = 205
        '
        'AutoCorr12
        '
        Me.AutoCorr12.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr12.Location = New System.Drawing.Point(112, 66)
        Me.AutoCorr12.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr12.Name = "AutoCorr12"
        Me.AutoCorr12.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr12.TabIndex = 249
        Me.AutoCorr12.Text = "0"
        Me.AutoCorr12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto12
        '
        Me.PB_Auto12.Image = My.Resources.Resources.recycle_16
        Me.PB_Auto12.Location = New System.Drawing.Point(179, 68)
        Me.PB_Auto12.Name = "PB_Auto12"
        Me.PB_Auto12.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto12.TabIndex = 250
        Me.PB_Auto12.TabStop = False
        '
        'Vol12
        '
        Me.Vol12.BackColor = System.Drawing.Color.Beige
        Me.Vol12.Location = New System.Drawing.Point(112, 45)
        Me.Vol12.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol12.Name = "Vol12"
        Me.Vol12.Size = New System.Drawing.Size(45, 20)
        Me.Vol12.TabIndex = 247
        Me.Vol12.Text = "0%"
        Me.Vol12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox21
        '
        Me.PictureBox21.Location = New System.Drawing.Point(159, 47)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox21.TabIndex = 248
        Me.PictureBox21.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = My.Resources.Resources.recycle_16
        Me.PictureBox12.Location = New System.Drawing.Point(159, 27)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox12.TabIndex = 246
        Me.PictureBox12.TabStop = False
        '
        'Ret12
        '
        Me.Ret12.BackColor = System.Drawing.Color.Beige
        Me.Ret12.Location = New System.Drawing.Point(112, 25)
        Me.Ret12.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret12.Name = "Ret12"
        Me.Ret12.Size = New System.Drawing.Size(45, 20)
        Me.Ret12.TabIndex = 245
        Me.Ret12.Text = "0%"
        Me.Ret12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(21, 135)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(78, 13)
        Me.Label96.TabIndex = 175
        Me.Label96.Text = "Max. allocation"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(21, 115)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(75, 13)
        Me.Label97.TabIndex = 173
        Me.Label97.Text = "Min. allocation"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(21, 47)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(85, 13)
        Me.Label98.TabIndex = 172
        Me.Label98.Text = "1w exp. Volatility"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(21, 27)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(76, 13)
        Me.Label99.TabIndex = 171
        Me.Label99.Text = "1y exp. Return"
        '
        'Resize12
        '
        Me.Resize12.Image = My.Resources.Resources._next
        Me.Resize12.Location = New System.Drawing.Point(0, 0)
        Me.Resize12.Name = "Resize12"
        Me.Resize12.Size = New System.Drawing.Size(16, 16)
        Me.Resize12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize12.TabIndex = 124
        Me.Resize12.TabStop = False
        '
        'LblResize12
        '
        Me.LblResize12.AutoSize = True
        Me.LblResize12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize12.Location = New System.Drawing.Point(21, 0)
        Me.LblResize12.Name = "LblResize12"
        Me.LblResize12.Size = New System.Drawing.Size(127, 13)
        Me.LblResize12.TabIndex = 118
        Me.LblResize12.Text = "Mostra/modifica proprietà"
        '
        'Panel_11
        '
        Me.Panel_11.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_11.Controls.Add(Me.AutoCorr11)
        Me.Panel_11.Controls.Add(Me.PB_Auto11)
        Me.Panel_11.Controls.Add(Me.Vol11)
        Me.Panel_11.Controls.Add(Me.PictureBox22)
        Me.Panel_11.Controls.Add(Me.PictureBox11)
        Me.Panel_11.Controls.Add(Me.Ret11)
        Me.Panel_11.Controls.Add(Me.ChkAutoCorr11)
        Me.Panel_11.Controls.Add(Me.Short11)
        Me.Panel_11.Controls.Add(Me.Max11)
        Me.Panel_11.Controls.Add(Me.Label92)
        Me.Panel_11.Controls.Add(Me.Min11)
        Me.Panel_11.Controls.Add(Me.Label93)
        Me.Panel_11.Controls.Add(Me.Label94)
        Me.Panel_11.Controls.Add(Me.Label95)
        Me.Panel_11.Controls.Add(Me.Resize11)
        Me.Panel_11.Controls.Add(Me.LblResize11)
        Me.Panel_11.Location = New System.Drawing.Point(66, 857)
        Me.Panel_11.Name = "Panel_11"
        Me.Panel_11.Size = New System.Drawing.Size(203, 16)
        Me.Panel_11.TabIndex = 196
        '
        'AutoCorr11
        '
        Me.AutoCorr11.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr11.Location = New System.Drawing.Point(112, 66)
        Me.AutoCorr11.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr11.Name = "AutoCorr11"
        Me.AutoCorr11.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr11.TabIndex = 243
        Me.AutoCorr11.Text = "0"
        Me.AutoCorr11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto11
        '
        Me.PB_Auto11.Image = My.Resources.Resources.recycle_16
        Me.PB_Auto11.Location = New System.Drawing.Point(179, 68)
        Me.PB_Auto11.Name = "PB_Auto11"
        Me.PB_Auto11.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto11.TabIndex = 244
        Me.PB_Auto11.TabStop = False
        '
        'Vol11
        '
        Me.Vol11.BackColor = System.Drawing.Color.Beige
        Me.Vol11.Location = New System.Drawing.Point(112, 45)
        Me.Vol11.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol11.Name = "Vol11"
        Me.Vol11.Size = New System.Drawing.Size(45, 20)
        Me.Vol11.TabIndex = 241
        Me.Vol11.Text = "0%"
        Me.Vol11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox22
        '
        Me.PictureBox22.Location = New System.Drawing.Point(159, 47)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox22.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox22.TabIndex = 242
        Me.PictureBox22.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = My.Resources.Resources.recycle_16
        Me.PictureBox11.Location = New System.Drawing.Point(159, 27)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 240
        Me.PictureBox11.TabStop = False
        '
        'Ret11
        '
        Me.Ret11.BackColor = System.Drawing.Color.Beige
        Me.Ret11.Location = New System.Drawing.Point(112, 25)
        Me.Ret11.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret11.Name = "Ret11"
        Me.Ret11.Size = New System.Drawing.Size(45, 20)
        Me.Ret11.TabIndex = 239
        Me.Ret11.Text = "0%"
        Me.Ret11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(21, 135)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(78, 13)
        Me.Label92.TabIndex = 175
        Me.Label92.Text = "Max. allocation"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(21, 115)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(75, 13)
        Me.Label93.TabIndex = 173
        Me.Label93.Text = "Min. allocation"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(21, 47)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(85, 13)
        Me.Label94.TabIndex = 172
        Me.Label94.Text = "1w exp. Volatility"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(21, 27)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(76, 13)
        Me.Label95.TabIndex = 171
        Me.Label95.Text = "1y exp. Return"
        '
        'Resize11
        '
        Me.Resize11.Image = My.Resources.Resources._next
        Me.Resize11.Location = New System.Drawing.Point(0, 0)
        Me.Resize11.Name = "Resize11"
        Me.Resize11.Size = New System.Drawing.Size(16, 16)
        Me.Resize11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize11.TabIndex = 124
        Me.Resize11.TabStop = False
        '
        'LblResize11
        '
        Me.LblResize11.AutoSize = True
        Me.LblResize11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize11.Location = New System.Drawing.Point(21, 0)
        Me.LblResize11.Name = "LblResize11"
        Me.LblResize11.Size = New System.Drawing.Size(127, 13)
        Me.LblResize11.TabIndex = 118
        Me.LblResize11.Text = "Mostra/modifica proprietà"
        '
        'Panel_10
        '
        Me.Panel_10.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_10.Controls.Add(Me.AutoCorr10)
    End Sub

End Class
