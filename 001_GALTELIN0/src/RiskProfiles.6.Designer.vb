Partial Class RiskProfiles
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RiskProfiles))
        Me.Risk2P7min.Text = "0"
        Me.Risk2P7min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Risk1P7max.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk1P7max.Location = New System.Drawing.Point(146, 43)
        Me.Risk1P7max.Name = "Risk1P7max"
        Me.Risk1P7max.Size = New System.Drawing.Size(36, 20)
        Me.Risk1P7max.TabIndex = 38
        Me.Risk1P7max.Text = "100"
        Me.Risk1P7max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Risk1P7min
        '
        Me.Risk1P7min.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Risk1P7min.Location = New System.Drawing.Point(85, 43)
        Me.Risk1P7min.Name = "Risk1P7min"
        Me.Risk1P7min.Size = New System.Drawing.Size(36, 20)
        Me.Risk1P7min.TabIndex = 37
        Me.Risk1P7min.Text = "0"
        Me.Risk1P7min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.ForeColor = System.Drawing.Color.Navy
        Me.Label157.Location = New System.Drawing.Point(141, 22)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(47, 13)
        Me.Label157.TabIndex = 36
        Me.Label157.Text = "MAX (%)"
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.ForeColor = System.Drawing.Color.Navy
        Me.Label158.Location = New System.Drawing.Point(82, 22)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(44, 13)
        Me.Label158.TabIndex = 35
        Me.Label158.Text = "MIN (%)"
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(10, 145)
        Me.Label159.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(65, 13)
        Me.Label159.TabIndex = 34
        Me.Label159.Text = "Very high"
        Me.Label159.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(10, 120)
        Me.Label160.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(65, 13)
        Me.Label160.TabIndex = 33
        Me.Label160.Text = "High"
        Me.Label160.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(10, 94)
        Me.Label161.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(65, 13)
        Me.Label161.TabIndex = 32
        Me.Label161.Text = "Medium"
        Me.Label161.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Location = New System.Drawing.Point(10, 70)
        Me.Label162.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(65, 13)
        Me.Label162.TabIndex = 31
        Me.Label162.Text = "Low"
        Me.Label162.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Location = New System.Drawing.Point(10, 45)
        Me.Label163.MinimumSize = New System.Drawing.Size(65, 0)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(65, 13)
        Me.Label163.TabIndex = 30
        Me.Label163.Text = "Very low"
        Me.Label163.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.ForeColor = System.Drawing.Color.Navy
        Me.Label164.Location = New System.Drawing.Point(11, 22)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(64, 13)
        Me.Label164.TabIndex = 29
        Me.Label164.Text = "Market Risk"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label128.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label128.Location = New System.Drawing.Point(46, 22)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(132, 13)
        Me.Label128.TabIndex = 59
        Me.Label128.Text = "P7 - very high risk appetite"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label129.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label129.Location = New System.Drawing.Point(46, 5)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(209, 15)
        Me.Label129.TabIndex = 57
        Me.Label129.Text = "Impostazioni profilo di rischio 7"
        '
        'BtnBack7
        '
        Me.BtnBack7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBack7.ForeColor = System.Drawing.Color.Black
        Me.BtnBack7.Image = My.Resources.Resources.back
        Me.BtnBack7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnBack7.Location = New System.Drawing.Point(413, 11)
        Me.BtnBack7.Name = "BtnBack7"
        Me.BtnBack7.Size = New System.Drawing.Size(61, 25)
        Me.BtnBack7.TabIndex = 61
        Me.BtnBack7.Text = "Back"
        Me.BtnBack7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnBack7, "Back to global settings page")
        Me.BtnBack7.UseVisualStyleBackColor = True
        '
        'BtnSaveP7
        '
        Me.BtnSaveP7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSaveP7.ForeColor = System.Drawing.Color.Black
        Me.BtnSaveP7.Image = My.Resources.Resources.save_16
        Me.BtnSaveP7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveP7.Location = New System.Drawing.Point(304, 11)
        Me.BtnSaveP7.Name = "BtnSaveP7"
        Me.BtnSaveP7.Size = New System.Drawing.Size(107, 25)
        Me.BtnSaveP7.TabIndex = 60
        Me.BtnSaveP7.Text = "Salva modifiche"
        Me.BtnSaveP7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnSaveP7, "Save changes to all risk profiles")
        Me.BtnSaveP7.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.ToolTip1.ForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'OpenFileMkts
        '
        Me.OpenFileMkts.DefaultExt = "mkrp"
        Me.OpenFileMkts.Filter = "Market risk profile (*.mkrp)|*.mkrp"
        Me.OpenFileMkts.InitialDirectory = "c:\"
        Me.OpenFileMkts.Title = "Select a valid MarketDB file"
        '
        'SaveFileMkrp
        '
        Me.SaveFileMkrp.Filter = "Market Risk Profile file (*.mkrp)|*.mkrp"
        '
        'OpenFileAuto
        '
        Me.OpenFileAuto.DefaultExt = "amrp"
        Me.OpenFileAuto.Filter = "Automatic market risk profile (*.amrp)|*.amrp"
        Me.OpenFileAuto.InitialDirectory = "c:\"
        Me.OpenFileAuto.Title = "Select a valid Automatic Market Risk Profile file"
        '
        'SaveFileAuto
        '
        Me.SaveFileAuto.FileName = "AutoMarketRisk.amrp"
        Me.SaveFileAuto.Filter = "Automatic Market Risk Profile file (*.amrp)|*.amrp"
        '
        'OpenFileClrp
        '
        Me.OpenFileClrp.DefaultExt = "clrp"
        Me.OpenFileClrp.Filter = "Client risk profile file (*.clrp)|*.clrp"
        Me.OpenFileClrp.InitialDirectory = "c:\"
        Me.OpenFileClrp.Title = "Select a valid client risk profile file"
        '
        'SaveFileClrp
        '
        Me.SaveFileClrp.FileName = "CrpSettings.clrp"
        Me.SaveFileClrp.Filter = "Client Risk Profile file (*.clrp)|*.clrp"
        '
        'BtnSaveCrp
        '
        Me.BtnSaveCrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSaveCrp.ForeColor = System.Drawing.Color.Black
        Me.BtnSaveCrp.Image = My.Resources.Resources.save_16
        Me.BtnSaveCrp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveCrp.Location = New System.Drawing.Point(421, 250)
        Me.BtnSaveCrp.Name = "BtnSaveCrp"
        Me.BtnSaveCrp.Size = New System.Drawing.Size(105, 25)
        Me.BtnSaveCrp.TabIndex = 100
        Me.BtnSaveCrp.Text = "Salva modifiche"
        Me.BtnSaveCrp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnSaveCrp, "Save changes to all risk profiles")
        Me.BtnSaveCrp.UseVisualStyleBackColor = True
        '
        'BtnP7
        '
        Me.BtnP7.Image = CType(resources.GetObject("BtnP7.Image"), System.Drawing.Image)
        Me.BtnP7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnP7.Location = New System.Drawing.Point(132, 222)
        Me.BtnP7.Name = "BtnP7"
        Me.BtnP7.Size = New System.Drawing.Size(78, 23)
        Me.BtnP7.TabIndex = 99
        Me.BtnP7.Text = "Parametri"
        Me.BtnP7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.BtnP7, "Set constraints for profile P7")
        Me.BtnP7.UseVisualStyleBackColor = True
        '
        'BtnP6
        '
        Me.BtnP6.Image = CType(resources.GetObject("BtnP6.Image"), System.Drawing.Image)
        Me.BtnP6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnP6.Location = New System.Drawing.Point(132, 196)
        Me.BtnP6.Name = "BtnP6"
        Me.BtnP6.Size = New System.Drawing.Size(78, 23)
        Me.BtnP6.TabIndex = 98
        Me.BtnP6.Text = "Parametri"
        Me.BtnP6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.BtnP6, "Set constraints for profile P6")
        Me.BtnP6.UseVisualStyleBackColor = True
        '
        'BtnP5
        '
        Me.BtnP5.Image = CType(resources.GetObject("BtnP5.Image"), System.Drawing.Image)
        Me.BtnP5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnP5.Location = New System.Drawing.Point(132, 170)
        Me.BtnP5.Name = "BtnP5"
        Me.BtnP5.Size = New System.Drawing.Size(78, 23)
        Me.BtnP5.TabIndex = 97
        Me.BtnP5.Text = "Parametri"
        Me.BtnP5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.BtnP5, "Set constraints for profile P5")
        Me.BtnP5.UseVisualStyleBackColor = True
        '
        'BtnP4
        '
        Me.BtnP4.Image = CType(resources.GetObject("BtnP4.Image"), System.Drawing.Image)
        Me.BtnP4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnP4.Location = New System.Drawing.Point(132, 144)
        Me.BtnP4.Name = "BtnP4"
        Me.BtnP4.Size = New System.Drawing.Size(78, 23)
        Me.BtnP4.TabIndex = 96
        Me.BtnP4.Text = "Parametri"
        Me.BtnP4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.BtnP4, "Set constraints for profile P4")
        Me.BtnP4.UseVisualStyleBackColor = True
        '
        'BtnP3
        '
        Me.BtnP3.Image = CType(resources.GetObject("BtnP3.Image"), System.Drawing.Image)
        Me.BtnP3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnP3.Location = New System.Drawing.Point(132, 118)
        Me.BtnP3.Name = "BtnP3"
        Me.BtnP3.Size = New System.Drawing.Size(78, 23)
        Me.BtnP3.TabIndex = 95
        Me.BtnP3.Text = "Parametri"
        Me.BtnP3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.BtnP3, "Set constraints for profile P3")
        Me.BtnP3.UseVisualStyleBackColor = True
        '
        'BtnP2
        '
        Me.BtnP2.Image = CType(resources.GetObject("BtnP2.Image"), System.Drawing.Image)
        Me.BtnP2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnP2.Location = New System.Drawing.Point(132, 92)
        Me.BtnP2.Name = "BtnP2"
        Me.BtnP2.Size = New System.Drawing.Size(78, 23)
        Me.BtnP2.TabIndex = 94
        Me.BtnP2.Text = "Parametri"
        Me.BtnP2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.BtnP2, "Set constraints for profile P2")
        Me.BtnP2.UseVisualStyleBackColor = True
        '
        'BtnP1
        '
        Me.BtnP1.Image = CType(resources.GetObject("BtnP1.Image"), System.Drawing.Image)
        Me.BtnP1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnP1.Location = New System.Drawing.Point(132, 66)
        Me.BtnP1.Name = "BtnP1"
        Me.BtnP1.Size = New System.Drawing.Size(78, 23)
        Me.BtnP1.TabIndex = 93
        Me.BtnP1.Text = "Parametri"
        Me.BtnP1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.BtnP1, "Set constraints for profile P1")
        Me.BtnP1.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.info_16
        Me.PictureBox4.Location = New System.Drawing.Point(457, 14)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 88
        Me.PictureBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox4, "Nel caso siano attivi più criteri conetmporaneamente," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "decide se far prevalere il più restr" &
        "ittivo o il più permissivo")
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.info_16
        Me.PictureBox5.Location = New System.Drawing.Point(370, 14)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 87
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, "Attiva il criterio basato sul VAR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ad ogni profilo di rischio è possibile associare un limite di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "VAR di portafoglio da non superare" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.info_16
        Me.PictureBox3.Location = New System.Drawing.Point(300, 14)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 86
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, "Attiva il criterio basato sulla volatilità" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ad ogni profilo di rischio è possibile associare " &
        "un limite di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "volatilità di portafoglio da non superare")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.info_16
        Me.PictureBox2.Location = New System.Drawing.Point(232, 14)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 85
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Attiva il criterio basato sul rischio di mercato. Ad ogni tipologia" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "di mercato può essere" &
        " assegnato un peso minimo e uno massimo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "per contenere la rischiosità compl" &
        "essiva dell'asset allocation")
        '
        'BtnSaveAuto
        '
        Me.BtnSaveAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSaveAuto.ForeColor = System.Drawing.Color.Black
        Me.BtnSaveAuto.Image = My.Resources.Resources.save_16
        Me.BtnSaveAuto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveAuto.Location = New System.Drawing.Point(388, 8)
        Me.BtnSaveAuto.Name = "BtnSaveAuto"
        Me.BtnSaveAuto.Size = New System.Drawing.Size(105, 25)
        Me.BtnSaveAuto.TabIndex = 13
        Me.BtnSaveAuto.Text = " Salva modifiche"
        Me.BtnSaveAuto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSaveAuto.UseVisualStyleBackColor = True
        '
        'BtnBack1
        '
        Me.BtnBack1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBack1.ForeColor = System.Drawing.Color.Black
        Me.BtnBack1.Image = My.Resources.Resources.back
        Me.BtnBack1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnBack1.Location = New System.Drawing.Point(413, 11)
        Me.BtnBack1.Name = "BtnBack1"
        Me.BtnBack1.Size = New System.Drawing.Size(61, 25)
        Me.BtnBack1.TabIndex = 34
        Me.BtnBack1.Text = "Back"
        Me.BtnBack1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnBack1, "Back to global settings page")
        Me.BtnBack1.UseVisualStyleBackColor = True
        '
        'BtnSaveP1
        '
        Me.BtnSaveP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSaveP1.ForeColor = System.Drawing.Color.Black
        Me.BtnSaveP1.Image = My.Resources.Resources.save_16
        Me.BtnSaveP1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveP1.Location = New System.Drawing.Point(304, 11)
        Me.BtnSaveP1.Name = "BtnSaveP1"
        Me.BtnSaveP1.Size = New System.Drawing.Size(107, 25)
        Me.BtnSaveP1.TabIndex = 15
        Me.BtnSaveP1.Text = "Salva modifiche"
        Me.BtnSaveP1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnSaveP1, "Save changes to all risk profiles")
        Me.BtnSaveP1.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.Users
        Me.PictureBox6.Location = New System.Drawing.Point(8, 6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 16
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Resources.Users
        Me.PictureBox7.Location = New System.Drawing.Point(8, 6)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 34
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.Users
        Me.PictureBox8.Location = New System.Drawing.Point(8, 6)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 42
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = My.Resources.Resources.Users
        Me.PictureBox9.Location = New System.Drawing.Point(8, 6)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 48
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = My.Resources.Resources.Users
        Me.PictureBox10.Location = New System.Drawing.Point(8, 6)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 53
        Me.PictureBox10.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = My.Resources.Resources.Users
        Me.PictureBox12.Location = New System.Drawing.Point(8, 6)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox12.TabIndex = 58
        Me.PictureBox12.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = My.Resources.Resources.Users
        Me.PictureBox11.Location = New System.Drawing.Point(8, 6)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 58
        Me.PictureBox11.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.suitability48
        Me.PictureBox1.Location = New System.Drawing.Point(-2, -2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'RiskProfiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(578, 371)
        Me.Controls.Add(Me.TabRiskProfiles)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RiskProfiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione adeguatezza"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabRiskProfiles.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.DataGridAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.DataGridRisk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P1.ResumeLayout(False)
        Me.P1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.P2.ResumeLayout(False)
        Me.P2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.P3.ResumeLayout(False)
        Me.P3.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.P4.ResumeLayout(False)
        Me.P4.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.P5.ResumeLayout(False)
        Me.P5.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.P6.ResumeLayout(False)
        Me.P6.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.P7.ResumeLayout(False)
        Me.P7.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
