Partial Class Optimization
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Optimization))
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel_10.Controls.Add(Me.PB_Auto10)
        Me.Panel_10.Controls.Add(Me.Vol10)
        Me.Panel_10.Controls.Add(Me.PictureBox23)
        Me.Panel_10.Controls.Add(Me.PictureBox10)
        Me.Panel_10.Controls.Add(Me.Ret10)
        Me.Panel_10.Controls.Add(Me.ChkAutoCorr10)
        Me.Panel_10.Controls.Add(Me.Short10)
        Me.Panel_10.Controls.Add(Me.Max10)
        Me.Panel_10.Controls.Add(Me.Label88)
        Me.Panel_10.Controls.Add(Me.Min10)
        Me.Panel_10.Controls.Add(Me.Label89)
        Me.Panel_10.Controls.Add(Me.Label90)
        Me.Panel_10.Controls.Add(Me.Label91)
        Me.Panel_10.Controls.Add(Me.Resize10)
        Me.Panel_10.Controls.Add(Me.LblResize10)
        Me.Panel_10.Location = New System.Drawing.Point(66, 780)
        Me.Panel_10.Name = "Panel_10"
        Me.Panel_10.Size = New System.Drawing.Size(203, 16)
        Me.Panel_10.TabIndex = 192
        '
        'AutoCorr10
        '
        Me.AutoCorr10.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr10.Location = New System.Drawing.Point(112, 66)
        Me.AutoCorr10.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr10.Name = "AutoCorr10"
        Me.AutoCorr10.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr10.TabIndex = 237
        Me.AutoCorr10.Text = "0"
        Me.AutoCorr10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto10
        '
        Me.PB_Auto10.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PB_Auto10.Location = New System.Drawing.Point(179, 68)
        Me.PB_Auto10.Name = "PB_Auto10"
        Me.PB_Auto10.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto10.TabIndex = 238
        Me.PB_Auto10.TabStop = False
        '
        'Vol10
        '
        Me.Vol10.BackColor = System.Drawing.Color.Beige
        Me.Vol10.Location = New System.Drawing.Point(112, 45)
        Me.Vol10.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol10.Name = "Vol10"
        Me.Vol10.Size = New System.Drawing.Size(45, 20)
        Me.Vol10.TabIndex = 235
        Me.Vol10.Text = "0%"
        Me.Vol10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox23
        '
        Me.PictureBox23.Location = New System.Drawing.Point(159, 47)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox23.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox23.TabIndex = 236
        Me.PictureBox23.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PictureBox10.Location = New System.Drawing.Point(159, 27)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 234
        Me.PictureBox10.TabStop = False
        '
        'Ret10
        '
        Me.Ret10.BackColor = System.Drawing.Color.Beige
        Me.Ret10.Location = New System.Drawing.Point(112, 25)
        Me.Ret10.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret10.Name = "Ret10"
        Me.Ret10.Size = New System.Drawing.Size(45, 20)
        Me.Ret10.TabIndex = 233
        Me.Ret10.Text = "0%"
        Me.Ret10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(21, 135)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(78, 13)
        Me.Label88.TabIndex = 175
        Me.Label88.Text = "Max. allocation"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(21, 115)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(75, 13)
        Me.Label89.TabIndex = 173
        Me.Label89.Text = "Min. allocation"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(21, 47)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(85, 13)
        Me.Label90.TabIndex = 172
        Me.Label90.Text = "1w exp. Volatility"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(21, 27)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(76, 13)
        Me.Label91.TabIndex = 171
        Me.Label91.Text = "1y exp. Return"
        '
        'Resize10
        '
        Me.Resize10.Image = Global.GALTELIN._0.My.Resources.Resources._next
        Me.Resize10.Location = New System.Drawing.Point(0, 0)
        Me.Resize10.Name = "Resize10"
        Me.Resize10.Size = New System.Drawing.Size(16, 16)
        Me.Resize10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize10.TabIndex = 124
        Me.Resize10.TabStop = False
        '
        'LblResize10
        '
        Me.LblResize10.AutoSize = True
        Me.LblResize10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize10.Location = New System.Drawing.Point(21, 0)
        Me.LblResize10.Name = "LblResize10"
        Me.LblResize10.Size = New System.Drawing.Size(127, 13)
        Me.LblResize10.TabIndex = 118
        Me.LblResize10.Text = "Mostra/modifica proprietà"
        '
        'Panel_9
        '
        Me.Panel_9.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_9.Controls.Add(Me.AutoCorr9)
        Me.Panel_9.Controls.Add(Me.PB_Auto9)
        Me.Panel_9.Controls.Add(Me.Vol9)
        Me.Panel_9.Controls.Add(Me.PictureBox24)
        Me.Panel_9.Controls.Add(Me.PictureBox9)
        Me.Panel_9.Controls.Add(Me.Ret9)
        Me.Panel_9.Controls.Add(Me.ChkAutoCorr9)
        Me.Panel_9.Controls.Add(Me.Short9)
        Me.Panel_9.Controls.Add(Me.Max9)
        Me.Panel_9.Controls.Add(Me.Label84)
        Me.Panel_9.Controls.Add(Me.Min9)
        Me.Panel_9.Controls.Add(Me.Label85)
        Me.Panel_9.Controls.Add(Me.Label86)
        Me.Panel_9.Controls.Add(Me.Label87)
        Me.Panel_9.Controls.Add(Me.Resize9)
        Me.Panel_9.Controls.Add(Me.LblResize9)
        Me.Panel_9.Location = New System.Drawing.Point(66, 703)
        Me.Panel_9.Name = "Panel_9"
        Me.Panel_9.Size = New System.Drawing.Size(203, 16)
        Me.Panel_9.TabIndex = 187
        '
        'AutoCorr9
        '
        Me.AutoCorr9.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr9.Location = New System.Drawing.Point(112, 66)
        Me.AutoCorr9.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr9.Name = "AutoCorr9"
        Me.AutoCorr9.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr9.TabIndex = 231
        Me.AutoCorr9.Text = "0"
        Me.AutoCorr9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto9
        '
        Me.PB_Auto9.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PB_Auto9.Location = New System.Drawing.Point(179, 68)
        Me.PB_Auto9.Name = "PB_Auto9"
        Me.PB_Auto9.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto9.TabIndex = 232
        Me.PB_Auto9.TabStop = False
        '
        'Vol9
        '
        Me.Vol9.BackColor = System.Drawing.Color.Beige
        Me.Vol9.Location = New System.Drawing.Point(112, 45)
        Me.Vol9.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol9.Name = "Vol9"
        Me.Vol9.Size = New System.Drawing.Size(45, 20)
        Me.Vol9.TabIndex = 229
        Me.Vol9.Text = "0%"
        Me.Vol9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox24
        '
        Me.PictureBox24.Location = New System.Drawing.Point(159, 47)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox24.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox24.TabIndex = 230
        Me.PictureBox24.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PictureBox9.Location = New System.Drawing.Point(159, 27)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 228
        Me.PictureBox9.TabStop = False
        '
        'Ret9
        '
        Me.Ret9.BackColor = System.Drawing.Color.Beige
        Me.Ret9.Location = New System.Drawing.Point(112, 25)
        Me.Ret9.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret9.Name = "Ret9"
        Me.Ret9.Size = New System.Drawing.Size(45, 20)
        Me.Ret9.TabIndex = 227
        Me.Ret9.Text = "0%"
        Me.Ret9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(21, 135)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(78, 13)
        Me.Label84.TabIndex = 175
        Me.Label84.Text = "Max. allocation"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(21, 115)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(75, 13)
        Me.Label85.TabIndex = 173
        Me.Label85.Text = "Min. allocation"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(21, 47)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(85, 13)
        Me.Label86.TabIndex = 172
        Me.Label86.Text = "1w exp. Volatility"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(21, 27)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(76, 13)
        Me.Label87.TabIndex = 171
        Me.Label87.Text = "1y exp. Return"
        '
        'Resize9
        '
        Me.Resize9.Image = Global.GALTELIN._0.My.Resources.Resources._next
        Me.Resize9.Location = New System.Drawing.Point(0, 0)
        Me.Resize9.Name = "Resize9"
        Me.Resize9.Size = New System.Drawing.Size(16, 16)
        Me.Resize9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize9.TabIndex = 124
        Me.Resize9.TabStop = False
        '
        'LblResize9
        '
        Me.LblResize9.AutoSize = True
        Me.LblResize9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize9.Location = New System.Drawing.Point(21, 0)
        Me.LblResize9.Name = "LblResize9"
        Me.LblResize9.Size = New System.Drawing.Size(127, 13)
        Me.LblResize9.TabIndex = 118
        Me.LblResize9.Text = "Mostra/modifica proprietà"
        '
        'Panel_8
        '
        Me.Panel_8.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_8.Controls.Add(Me.AutoCorr8)
        Me.Panel_8.Controls.Add(Me.PB_Auto8)
        Me.Panel_8.Controls.Add(Me.PictureBox8)
        Me.Panel_8.Controls.Add(Me.Ret8)
        Me.Panel_8.Controls.Add(Me.Vol8)
        Me.Panel_8.Controls.Add(Me.PictureBox17)
        Me.Panel_8.Controls.Add(Me.ChkAutoCorr8)
        Me.Panel_8.Controls.Add(Me.Short8)
        Me.Panel_8.Controls.Add(Me.Max8)
        Me.Panel_8.Controls.Add(Me.Label80)
        Me.Panel_8.Controls.Add(Me.Min8)
        Me.Panel_8.Controls.Add(Me.Label81)
        Me.Panel_8.Controls.Add(Me.Label82)
        Me.Panel_8.Controls.Add(Me.Label83)
        Me.Panel_8.Controls.Add(Me.Resize8)
        Me.Panel_8.Controls.Add(Me.LblResize8)
        Me.Panel_8.Location = New System.Drawing.Point(66, 626)
        Me.Panel_8.Name = "Panel_8"
        Me.Panel_8.Size = New System.Drawing.Size(203, 16)
        Me.Panel_8.TabIndex = 182
        '
        'AutoCorr8
        '
        Me.AutoCorr8.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr8.Location = New System.Drawing.Point(112, 66)
        Me.AutoCorr8.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr8.Name = "AutoCorr8"
        Me.AutoCorr8.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr8.TabIndex = 225
        Me.AutoCorr8.Text = "0"
        Me.AutoCorr8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto8
        '
        Me.PB_Auto8.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PB_Auto8.Location = New System.Drawing.Point(179, 68)
        Me.PB_Auto8.Name = "PB_Auto8"
        Me.PB_Auto8.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto8.TabIndex = 226
        Me.PB_Auto8.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PictureBox8.Location = New System.Drawing.Point(160, 27)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 224
        Me.PictureBox8.TabStop = False
        '
        'Ret8
        '
        Me.Ret8.BackColor = System.Drawing.Color.Beige
        Me.Ret8.Location = New System.Drawing.Point(112, 25)
        Me.Ret8.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret8.Name = "Ret8"
        Me.Ret8.Size = New System.Drawing.Size(45, 20)
        Me.Ret8.TabIndex = 223
        Me.Ret8.Text = "0%"
        Me.Ret8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Vol8
        '
        Me.Vol8.BackColor = System.Drawing.Color.Beige
        Me.Vol8.Location = New System.Drawing.Point(112, 45)
        Me.Vol8.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol8.Name = "Vol8"
        Me.Vol8.Size = New System.Drawing.Size(45, 20)
        Me.Vol8.TabIndex = 221
        Me.Vol8.Text = "0%"
        Me.Vol8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox17
        '
        Me.PictureBox17.Location = New System.Drawing.Point(160, 47)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox17.TabIndex = 222
        Me.PictureBox17.TabStop = False
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(21, 135)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(78, 13)
        Me.Label80.TabIndex = 175
        Me.Label80.Text = "Max. allocation"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(21, 115)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(75, 13)
        Me.Label81.TabIndex = 173
        Me.Label81.Text = "Min. allocation"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(21, 47)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(85, 13)
        Me.Label82.TabIndex = 172
        Me.Label82.Text = "1w exp. Volatility"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(21, 27)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(76, 13)
        Me.Label83.TabIndex = 171
        Me.Label83.Text = "1y exp. Return"
        '
        'Resize8
        '
        Me.Resize8.Image = Global.GALTELIN._0.My.Resources.Resources._next
        Me.Resize8.Location = New System.Drawing.Point(0, 0)
        Me.Resize8.Name = "Resize8"
        Me.Resize8.Size = New System.Drawing.Size(16, 16)
        Me.Resize8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize8.TabIndex = 124
        Me.Resize8.TabStop = False
        '
        'LblResize8
        '
        Me.LblResize8.AutoSize = True
        Me.LblResize8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize8.Location = New System.Drawing.Point(21, 0)
        Me.LblResize8.Name = "LblResize8"
        Me.LblResize8.Size = New System.Drawing.Size(127, 13)
        Me.LblResize8.TabIndex = 118
        Me.LblResize8.Text = "Mostra/modifica proprietà"
        '
        'Panel_7
        '
        Me.Panel_7.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_7.Controls.Add(Me.AutoCorr7)
        Me.Panel_7.Controls.Add(Me.PB_Auto7)
        Me.Panel_7.Controls.Add(Me.Vol7)
        Me.Panel_7.Controls.Add(Me.PictureBox18)
        Me.Panel_7.Controls.Add(Me.PictureBox7)
        Me.Panel_7.Controls.Add(Me.Ret7)
        Me.Panel_7.Controls.Add(Me.ChkAutoCorr7)
        Me.Panel_7.Controls.Add(Me.Short7)
        Me.Panel_7.Controls.Add(Me.Max7)
        Me.Panel_7.Controls.Add(Me.Label72)
        Me.Panel_7.Controls.Add(Me.Min7)
        Me.Panel_7.Controls.Add(Me.Label77)
        Me.Panel_7.Controls.Add(Me.Label78)
        Me.Panel_7.Controls.Add(Me.Label79)
        Me.Panel_7.Controls.Add(Me.Resize7)
        Me.Panel_7.Controls.Add(Me.LblResize7)
        Me.Panel_7.Location = New System.Drawing.Point(66, 549)
        Me.Panel_7.Name = "Panel_7"
        Me.Panel_7.Size = New System.Drawing.Size(203, 16)
        Me.Panel_7.TabIndex = 177
        '
        'AutoCorr7
        '
        Me.AutoCorr7.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr7.Location = New System.Drawing.Point(112, 66)
        Me.AutoCorr7.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr7.Name = "AutoCorr7"
        Me.AutoCorr7.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr7.TabIndex = 219
        Me.AutoCorr7.Text = "0"
        Me.AutoCorr7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto7
        '
        Me.PB_Auto7.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PB_Auto7.Location = New System.Drawing.Point(180, 67)
        Me.PB_Auto7.Name = "PB_Auto7"
        Me.PB_Auto7.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto7.TabIndex = 220
        Me.PB_Auto7.TabStop = False
        '
        'Vol7
        '
        Me.Vol7.BackColor = System.Drawing.Color.Beige
        Me.Vol7.Location = New System.Drawing.Point(112, 44)
        Me.Vol7.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol7.Name = "Vol7"
        Me.Vol7.Size = New System.Drawing.Size(45, 20)
        Me.Vol7.TabIndex = 217
        Me.Vol7.Text = "0%"
        Me.Vol7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox18
        '
        Me.PictureBox18.Location = New System.Drawing.Point(160, 45)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox18.TabIndex = 218
        Me.PictureBox18.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PictureBox7.Location = New System.Drawing.Point(160, 26)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 216
        Me.PictureBox7.TabStop = False
        '
        'Ret7
        '
        Me.Ret7.BackColor = System.Drawing.Color.Beige
        Me.Ret7.Location = New System.Drawing.Point(112, 24)
        Me.Ret7.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret7.Name = "Ret7"
        Me.Ret7.Size = New System.Drawing.Size(45, 20)
        Me.Ret7.TabIndex = 215
        Me.Ret7.Text = "0%"
        Me.Ret7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(21, 135)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(78, 13)
        Me.Label72.TabIndex = 175
        Me.Label72.Text = "Max. allocation"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(21, 115)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(75, 13)
        Me.Label77.TabIndex = 173
        Me.Label77.Text = "Min. allocation"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(21, 47)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(85, 13)
        Me.Label78.TabIndex = 172
        Me.Label78.Text = "1w exp. Volatility"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(21, 27)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(76, 13)
        Me.Label79.TabIndex = 171
        Me.Label79.Text = "1y exp. Return"
        '
        'Resize7
        '
        Me.Resize7.Image = Global.GALTELIN._0.My.Resources.Resources._next
        Me.Resize7.Location = New System.Drawing.Point(0, 0)
        Me.Resize7.Name = "Resize7"
        Me.Resize7.Size = New System.Drawing.Size(16, 16)
        Me.Resize7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize7.TabIndex = 124
        Me.Resize7.TabStop = False
        '
        'LblResize7
        '
        Me.LblResize7.AutoSize = True
        Me.LblResize7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize7.Location = New System.Drawing.Point(21, 0)
        Me.LblResize7.Name = "LblResize7"
        Me.LblResize7.Size = New System.Drawing.Size(127, 13)
        Me.LblResize7.TabIndex = 118
        Me.LblResize7.Text = "Mostra/modifica proprietà"
        '
        'Panel_5
        '
        Me.Panel_5.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_5.Controls.Add(Me.AutoCorr5)
        Me.Panel_5.Controls.Add(Me.PB_Auto5)
        Me.Panel_5.Controls.Add(Me.Vol5)
        Me.Panel_5.Controls.Add(Me.PictureBox20)
        Me.Panel_5.Controls.Add(Me.PictureBox5)
        Me.Panel_5.Controls.Add(Me.Ret5)
        Me.Panel_5.Controls.Add(Me.ChkAutoCorr5)
        Me.Panel_5.Controls.Add(Me.Short5)
        Me.Panel_5.Controls.Add(Me.Max5)
        Me.Panel_5.Controls.Add(Me.Label45)
        Me.Panel_5.Controls.Add(Me.Min5)
        Me.Panel_5.Controls.Add(Me.Label69)
        Me.Panel_5.Controls.Add(Me.Label70)
        Me.Panel_5.Controls.Add(Me.Label71)
        Me.Panel_5.Controls.Add(Me.Resize5)
        Me.Panel_5.Controls.Add(Me.LblResize5)
        Me.Panel_5.Location = New System.Drawing.Point(66, 395)
        Me.Panel_5.Name = "Panel_5"
        Me.Panel_5.Size = New System.Drawing.Size(203, 16)
        Me.Panel_5.TabIndex = 167
        '
        'AutoCorr5
        '
        Me.AutoCorr5.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr5.Location = New System.Drawing.Point(112, 66)
        Me.AutoCorr5.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr5.Name = "AutoCorr5"
        Me.AutoCorr5.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr5.TabIndex = 207
        Me.AutoCorr5.Text = "0"
        Me.AutoCorr5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto5
        '
        Me.PB_Auto5.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PB_Auto5.Location = New System.Drawing.Point(180, 67)
        Me.PB_Auto5.Name = "PB_Auto5"
        Me.PB_Auto5.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto5.TabIndex = 208
        Me.PB_Auto5.TabStop = False
        '
        'Vol5
        '
        Me.Vol5.BackColor = System.Drawing.Color.Beige
        Me.Vol5.Location = New System.Drawing.Point(112, 44)
        Me.Vol5.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol5.Name = "Vol5"
        Me.Vol5.Size = New System.Drawing.Size(45, 20)
        Me.Vol5.TabIndex = 205
        Me.Vol5.Text = "0%"
        Me.Vol5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox20
        '
        Me.PictureBox20.Location = New System.Drawing.Point(160, 45)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox20.TabIndex = 206
        Me.PictureBox20.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PictureBox5.Location = New System.Drawing.Point(160, 26)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 204
        Me.PictureBox5.TabStop = False
        '
        'Ret5
        '
        Me.Ret5.BackColor = System.Drawing.Color.Beige
        Me.Ret5.Location = New System.Drawing.Point(112, 24)
        Me.Ret5.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret5.Name = "Ret5"
        Me.Ret5.Size = New System.Drawing.Size(45, 20)
        Me.Ret5.TabIndex = 203
        Me.Ret5.Text = "0%"
        Me.Ret5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(21, 135)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(78, 13)
        Me.Label45.TabIndex = 175
        Me.Label45.Text = "Max. allocation"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(21, 115)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(75, 13)
        Me.Label69.TabIndex = 173
        Me.Label69.Text = "Min. allocation"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(21, 47)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(85, 13)
        Me.Label70.TabIndex = 172
        Me.Label70.Text = "1w exp. Volatility"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(21, 27)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(76, 13)
        Me.Label71.TabIndex = 171
        Me.Label71.Text = "1y exp. Return"
        '
        'Resize5
        '
        Me.Resize5.Image = Global.GALTELIN._0.My.Resources.Resources._next
        Me.Resize5.Location = New System.Drawing.Point(0, 0)
        Me.Resize5.Name = "Resize5"
        Me.Resize5.Size = New System.Drawing.Size(16, 16)
        Me.Resize5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize5.TabIndex = 124
        Me.Resize5.TabStop = False
        '
        'LblResize5
        '
        Me.LblResize5.AutoSize = True
        Me.LblResize5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize5.Location = New System.Drawing.Point(21, 0)
        Me.LblResize5.Name = "LblResize5"
        Me.LblResize5.Size = New System.Drawing.Size(127, 13)
        Me.LblResize5.TabIndex = 118
        Me.LblResize5.Text = "Mostra/modifica proprietà"
        '
        'Panel_4
        '
        Me.Panel_4.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_4.Controls.Add(Me.AutoCorr4)
        Me.Panel_4.Controls.Add(Me.PB_Auto4)
        Me.Panel_4.Controls.Add(Me.Vol4)
        Me.Panel_4.Controls.Add(Me.PictureBox15)
        Me.Panel_4.Controls.Add(Me.PictureBox4)
        Me.Panel_4.Controls.Add(Me.Ret4)
        Me.Panel_4.Controls.Add(Me.ChkAutoCorr4)
        Me.Panel_4.Controls.Add(Me.Short4)
        Me.Panel_4.Controls.Add(Me.Max4)
        Me.Panel_4.Controls.Add(Me.Label47)
        Me.Panel_4.Controls.Add(Me.Min4)
        Me.Panel_4.Controls.Add(Me.Label61)
        Me.Panel_4.Controls.Add(Me.Label67)
        Me.Panel_4.Controls.Add(Me.Label68)
        Me.Panel_4.Controls.Add(Me.Resize4)
        Me.Panel_4.Controls.Add(Me.LblResize4)
        Me.Panel_4.Location = New System.Drawing.Point(66, 318)
        Me.Panel_4.Name = "Panel_4"
        Me.Panel_4.Size = New System.Drawing.Size(203, 16)
        Me.Panel_4.TabIndex = 157
        '
        'AutoCorr4
        '
        Me.AutoCorr4.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr4.Location = New System.Drawing.Point(112, 66)
        Me.AutoCorr4.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr4.Name = "AutoCorr4"
        Me.AutoCorr4.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr4.TabIndex = 201
        Me.AutoCorr4.Text = "0"
        Me.AutoCorr4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto4
        '
        Me.PB_Auto4.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PB_Auto4.Location = New System.Drawing.Point(180, 67)
        Me.PB_Auto4.Name = "PB_Auto4"
        Me.PB_Auto4.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto4.TabIndex = 202
        Me.PB_Auto4.TabStop = False
        '
        'Vol4
        '
        Me.Vol4.BackColor = System.Drawing.Color.Beige
        Me.Vol4.Location = New System.Drawing.Point(112, 44)
        Me.Vol4.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol4.Name = "Vol4"
        Me.Vol4.Size = New System.Drawing.Size(45, 20)
        Me.Vol4.TabIndex = 199
        Me.Vol4.Text = "0%"
        Me.Vol4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox15
        '
        Me.PictureBox15.Location = New System.Drawing.Point(160, 45)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox15.TabIndex = 200
        Me.PictureBox15.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PictureBox4.Location = New System.Drawing.Point(160, 24)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 198
        Me.PictureBox4.TabStop = False
        '
        'Ret4
        '
        Me.Ret4.BackColor = System.Drawing.Color.Beige
        Me.Ret4.Location = New System.Drawing.Point(112, 23)
        Me.Ret4.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret4.Name = "Ret4"
        Me.Ret4.Size = New System.Drawing.Size(45, 20)
        Me.Ret4.TabIndex = 197
        Me.Ret4.Text = "0%"
        Me.Ret4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(21, 135)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(78, 13)
        Me.Label47.TabIndex = 175
        Me.Label47.Text = "Max. allocation"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(21, 115)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(75, 13)
        Me.Label61.TabIndex = 173
        Me.Label61.Text = "Min. allocation"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(21, 47)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(85, 13)
        Me.Label67.TabIndex = 172
        Me.Label67.Text = "1w exp. Volatility"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(21, 27)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(76, 13)
        Me.Label68.TabIndex = 171
        Me.Label68.Text = "1y exp. Return"
        '
        'Resize4
        '
        Me.Resize4.Image = Global.GALTELIN._0.My.Resources.Resources._next
        Me.Resize4.Location = New System.Drawing.Point(0, 0)
        Me.Resize4.Name = "Resize4"
        Me.Resize4.Size = New System.Drawing.Size(16, 16)
        Me.Resize4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize4.TabIndex = 124
        Me.Resize4.TabStop = False
        '
        'LblResize4
        '
        Me.LblResize4.AutoSize = True
        Me.LblResize4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize4.Location = New System.Drawing.Point(21, 0)
        Me.LblResize4.Name = "LblResize4"
        Me.LblResize4.Size = New System.Drawing.Size(127, 13)
        Me.LblResize4.TabIndex = 118
        Me.LblResize4.Text = "Mostra/modifica proprietà"
        '
        'Panel_3
        '
        Me.Panel_3.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_3.Controls.Add(Me.AutoCorr3)
        Me.Panel_3.Controls.Add(Me.PB_Auto3)
        Me.Panel_3.Controls.Add(Me.Vol3)
        Me.Panel_3.Controls.Add(Me.PictureBox16)
        Me.Panel_3.Controls.Add(Me.PictureBox3)
        Me.Panel_3.Controls.Add(Me.Ret3)
        Me.Panel_3.Controls.Add(Me.ChkAutoCorr3)
        Me.Panel_3.Controls.Add(Me.Short3)
        Me.Panel_3.Controls.Add(Me.Max3)
        Me.Panel_3.Controls.Add(Me.Label1)
        Me.Panel_3.Controls.Add(Me.Min3)
        Me.Panel_3.Controls.Add(Me.Label13)
        Me.Panel_3.Controls.Add(Me.Label42)
        Me.Panel_3.Controls.Add(Me.Label43)
        Me.Panel_3.Controls.Add(Me.Resize3)
        Me.Panel_3.Controls.Add(Me.LblResize3)
        Me.Panel_3.Location = New System.Drawing.Point(66, 241)
        Me.Panel_3.Name = "Panel_3"
        Me.Panel_3.Size = New System.Drawing.Size(203, 16)
        Me.Panel_3.TabIndex = 156
        '
        'AutoCorr3
        '
        Me.AutoCorr3.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr3.Location = New System.Drawing.Point(112, 67)
        Me.AutoCorr3.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr3.Name = "AutoCorr3"
        Me.AutoCorr3.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr3.TabIndex = 195
        Me.AutoCorr3.Text = "0"
        Me.AutoCorr3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto3
        '
        Me.PB_Auto3.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PB_Auto3.Location = New System.Drawing.Point(180, 68)
        Me.PB_Auto3.Name = "PB_Auto3"
        Me.PB_Auto3.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto3.TabIndex = 196
        Me.PB_Auto3.TabStop = False
        '
        'Vol3
        '
        Me.Vol3.BackColor = System.Drawing.Color.Beige
        Me.Vol3.Location = New System.Drawing.Point(112, 44)
        Me.Vol3.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol3.Name = "Vol3"
        Me.Vol3.Size = New System.Drawing.Size(45, 20)
        Me.Vol3.TabIndex = 193
        Me.Vol3.Text = "0%"
        Me.Vol3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox16
        '
        Me.PictureBox16.Location = New System.Drawing.Point(160, 45)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox16.TabIndex = 194
        Me.PictureBox16.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PictureBox3.Location = New System.Drawing.Point(160, 25)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 192
        Me.PictureBox3.TabStop = False
        '
        'Ret3
        '
        Me.Ret3.BackColor = System.Drawing.Color.Beige
        Me.Ret3.Location = New System.Drawing.Point(112, 23)
        Me.Ret3.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret3.Name = "Ret3"
        Me.Ret3.Size = New System.Drawing.Size(45, 20)
        Me.Ret3.TabIndex = 191
        Me.Ret3.Text = "0%"
        Me.Ret3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 135)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 175
        Me.Label1.Text = "Max. allocation"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 115)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 13)
        Me.Label13.TabIndex = 173
        Me.Label13.Text = "Min. allocation"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(21, 47)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(85, 13)
        Me.Label42.TabIndex = 172
        Me.Label42.Text = "1w exp. Volatility"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(21, 27)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(76, 13)
        Me.Label43.TabIndex = 171
        Me.Label43.Text = "1y exp. Return"
        '
        'Resize3
        '
        Me.Resize3.Image = Global.GALTELIN._0.My.Resources.Resources._next
        Me.Resize3.Location = New System.Drawing.Point(0, 0)
        Me.Resize3.Name = "Resize3"
        Me.Resize3.Size = New System.Drawing.Size(16, 16)
        Me.Resize3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize3.TabIndex = 124
        Me.Resize3.TabStop = False
        '
        'LblResize3
        '
        Me.LblResize3.AutoSize = True
        Me.LblResize3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize3.Location = New System.Drawing.Point(21, 0)
        Me.LblResize3.Name = "LblResize3"
        Me.LblResize3.Size = New System.Drawing.Size(127, 13)
        Me.LblResize3.TabIndex = 118
        Me.LblResize3.Text = "Mostra/modifica proprietà"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label16.Location = New System.Drawing.Point(5, 11)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(169, 16)
        Me.Label16.TabIndex = 150
        Me.Label16.Text = "Scegli fino a 12 mercati"
        '
        'Panel_2
        '
        Me.Panel_2.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel_2.Controls.Add(Me.AutoCorr2)
        Me.Panel_2.Controls.Add(Me.PB_Auto2)
        Me.Panel_2.Controls.Add(Me.Vol2)
        Me.Panel_2.Controls.Add(Me.PictureBox14)
        Me.Panel_2.Controls.Add(Me.PictureBox2)
        Me.Panel_2.Controls.Add(Me.Ret2)
        Me.Panel_2.Controls.Add(Me.ChkAutoCorr2)
        Me.Panel_2.Controls.Add(Me.Short2)
        Me.Panel_2.Controls.Add(Me.Max2)
        Me.Panel_2.Controls.Add(Me.Label55)
        Me.Panel_2.Controls.Add(Me.Min2)
        Me.Panel_2.Controls.Add(Me.Label63)
        Me.Panel_2.Controls.Add(Me.Label65)
        Me.Panel_2.Controls.Add(Me.Label66)
        Me.Panel_2.Controls.Add(Me.Resize2)
        Me.Panel_2.Controls.Add(Me.LblResize2)
        Me.Panel_2.Location = New System.Drawing.Point(66, 163)
        Me.Panel_2.Name = "Panel_2"
        Me.Panel_2.Size = New System.Drawing.Size(203, 16)
        Me.Panel_2.TabIndex = 144
        '
        'AutoCorr2
        '
        Me.AutoCorr2.BackColor = System.Drawing.Color.Beige
        Me.AutoCorr2.Location = New System.Drawing.Point(112, 67)
        Me.AutoCorr2.MinimumSize = New System.Drawing.Size(45, 13)
        Me.AutoCorr2.Name = "AutoCorr2"
        Me.AutoCorr2.Size = New System.Drawing.Size(65, 20)
        Me.AutoCorr2.TabIndex = 189
        Me.AutoCorr2.Text = "0"
        Me.AutoCorr2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PB_Auto2
        '
        Me.PB_Auto2.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PB_Auto2.Location = New System.Drawing.Point(180, 68)
        Me.PB_Auto2.Name = "PB_Auto2"
        Me.PB_Auto2.Size = New System.Drawing.Size(16, 16)
        Me.PB_Auto2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Auto2.TabIndex = 190
        Me.PB_Auto2.TabStop = False
        '
        'Vol2
        '
        Me.Vol2.BackColor = System.Drawing.Color.Beige
        Me.Vol2.Location = New System.Drawing.Point(112, 44)
        Me.Vol2.MinimumSize = New System.Drawing.Size(45, 13)
        Me.Vol2.Name = "Vol2"
        Me.Vol2.Size = New System.Drawing.Size(45, 20)
        Me.Vol2.TabIndex = 187
        Me.Vol2.Text = "0%"
        Me.Vol2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(160, 45)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox14.TabIndex = 188
        Me.PictureBox14.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.GALTELIN._0.My.Resources.Resources.recycle_16
        Me.PictureBox2.Location = New System.Drawing.Point(160, 26)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 186
        Me.PictureBox2.TabStop = False
        '
        'Ret2
        '
        Me.Ret2.BackColor = System.Drawing.Color.Beige
        Me.Ret2.Location = New System.Drawing.Point(112, 23)
        Me.Ret2.MinimumSize = New System.Drawing.Size(45, 15)
        Me.Ret2.Name = "Ret2"
        Me.Ret2.Size = New System.Drawing.Size(45, 20)
        Me.Ret2.TabIndex = 185
        Me.Ret2.Text = "0%"
        Me.Ret2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(21, 135)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(78, 13)
        Me.Label55.TabIndex = 175
        Me.Label55.Text = "Max. allocation"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(21, 115)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(75, 13)
        Me.Label63.TabIndex = 173
        Me.Label63.Text = "Min. allocation"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(21, 47)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(85, 13)
        Me.Label65.TabIndex = 172
        Me.Label65.Text = "1w exp. Volatility"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(21, 27)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(76, 13)
        Me.Label66.TabIndex = 171
        Me.Label66.Text = "1y exp. Return"
        '
        'Resize2
        '
        Me.Resize2.Image = Global.GALTELIN._0.My.Resources.Resources._next
        Me.Resize2.Location = New System.Drawing.Point(0, 0)
        Me.Resize2.Name = "Resize2"
        Me.Resize2.Size = New System.Drawing.Size(16, 16)
        Me.Resize2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Resize2.TabIndex = 124
        Me.Resize2.TabStop = False
        '
        'LblResize2
        '
        Me.LblResize2.AutoSize = True
        Me.LblResize2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResize2.Location = New System.Drawing.Point(21, 0)
        Me.LblResize2.Name = "LblResize2"
        Me.LblResize2.Size = New System.Drawing.Size(127, 13)
        Me.LblResize2.TabIndex = 118
        Me.LblResize2.Text = "Mostra/modifica proprietà"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage7.Controls.Add(Me.Panel_B)
        Me.TabPage7.ImageIndex = 1
        Me.TabPage7.Location = New System.Drawing.Point(4, 23)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(407, 400)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "Selezione intelligente"
        Me.TabPage7.ToolTipText = "Optimize your market selection"
        '
        'Panel_B
        '
        Me.Panel_B.Controls.Add(Me.TextBox1)
        Me.Panel_B.Controls.Add(Me.GridAlternatives)
        Me.Panel_B.Controls.Add(Me.GroupBox16)
        Me.Panel_B.Controls.Add(Me.Label40)
        Me.Panel_B.Controls.Add(Me.Button1)
        Me.Panel_B.Controls.Add(Me.lblVariable)
        Me.Panel_B.Controls.Add(Me.lblFixed)
        Me.Panel_B.Controls.Add(Me.Label36)
        Me.Panel_B.Controls.Add(Me.Label35)
        Me.Panel_B.Controls.Add(Me.Label32)
        Me.Panel_B.Controls.Add(Me.UserSelectedMkts)
        Me.Panel_B.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_B.Location = New System.Drawing.Point(0, 0)
        Me.Panel_B.Name = "Panel_B"
        Me.Panel_B.Size = New System.Drawing.Size(407, 400)
        Me.Panel_B.TabIndex = 53
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FloralWhite
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(197, 130)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(200, 106)
        Me.TextBox1.TabIndex = 217
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'GridAlternatives
        '
        Me.GridAlternatives.AllowUserToAddRows = False
        Me.GridAlternatives.AllowUserToDeleteRows = False
        Me.GridAlternatives.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridAlternatives.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Icona, Me.NomeMercato, Me.Power, Me.Column20, Me.Valuta, Me.GeoArea, Me.Column19})
        Me.GridAlternatives.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GridAlternatives.GridColor = System.Drawing.Color.WhiteSmoke
        Me.GridAlternatives.Location = New System.Drawing.Point(0, 241)
        Me.GridAlternatives.MultiSelect = False
        Me.GridAlternatives.Name = "GridAlternatives"
        Me.GridAlternatives.ReadOnly = True
        Me.GridAlternatives.RowHeadersVisible = False
        Me.GridAlternatives.RowHeadersWidth = 82
        Me.GridAlternatives.Size = New System.Drawing.Size(407, 159)
        Me.GridAlternatives.TabIndex = 216
        '
        'Icona
        '
        Me.Icona.HeaderText = ""
        Me.Icona.MinimumWidth = 10
        Me.Icona.Name = "Icona"
        Me.Icona.ReadOnly = True
        Me.Icona.Width = 25
        '
        'NomeMercato
        '
        Me.NomeMercato.HeaderText = "Mercato"
        Me.NomeMercato.MinimumWidth = 10
        Me.NomeMercato.Name = "NomeMercato"
        Me.NomeMercato.ReadOnly = True
        Me.NomeMercato.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NomeMercato.Width = 185
        '
        'Power
        '
        Me.Power.HeaderText = "Efficacia"
        Me.Power.MinimumWidth = 10
        Me.Power.Name = "Power"
        Me.Power.ReadOnly = True
        Me.Power.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Power.Width = 75
        '
        'Column20
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Column20.DefaultCellStyle = DataGridViewCellStyle36
        Me.Column20.HeaderText = "1yExpRet"
        Me.Column20.MinimumWidth = 10
        Me.Column20.Name = "Column20"
        Me.Column20.ReadOnly = True
        Me.Column20.Width = 60
        '
        'Valuta
        '
        Me.Valuta.HeaderText = "Crncy"
        Me.Valuta.MinimumWidth = 10
        Me.Valuta.Name = "Valuta"
        Me.Valuta.ReadOnly = True
        Me.Valuta.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Valuta.Width = 45
        '
        'GeoArea
        '
        Me.GeoArea.HeaderText = "Region"
        Me.GeoArea.MinimumWidth = 10
        Me.GeoArea.Name = "GeoArea"
        Me.GeoArea.ReadOnly = True
        Me.GeoArea.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GeoArea.Width = 80
        '
        'Column19
        '
        Me.Column19.HeaderText = "Asset class"
        Me.Column19.MinimumWidth = 10
        Me.Column19.Name = "Column19"
        Me.Column19.ReadOnly = True
        Me.Column19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column19.Width = 80
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label46)
        Me.GroupBox16.Controls.Add(Me.FilterRegion)
        Me.GroupBox16.Controls.Add(Me.Label44)
        Me.GroupBox16.Controls.Add(Me.FilterClass)
        Me.GroupBox16.Controls.Add(Me.Label41)
        Me.GroupBox16.Controls.Add(Me.FilterCrncy)
        Me.GroupBox16.Location = New System.Drawing.Point(7, 133)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(179, 103)
        Me.GroupBox16.TabIndex = 215
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Filtra risultati in base a..."
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(5, 52)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(62, 13)
        Me.Label46.TabIndex = 270
        Me.Label46.Text = "Area geogr."
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(6, 27)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(60, 13)
        Me.Label44.TabIndex = 268
        Me.Label44.Text = "Asset class"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(28, 76)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(37, 13)
        Me.Label41.TabIndex = 266
        Me.Label41.Text = "Valuta"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(-1, 253)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(269, 13)
        Me.Label40.TabIndex = 214
        Me.Label40.Text = "Lista ordinata per potere decrescente di diversificazione"
        '
        'lblVariable
        '
        Me.lblVariable.AutoSize = True
        Me.lblVariable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVariable.Location = New System.Drawing.Point(326, 48)
        Me.lblVariable.Name = "lblVariable"
        Me.lblVariable.Size = New System.Drawing.Size(13, 13)
        Me.lblVariable.TabIndex = 211
        Me.lblVariable.Text = "0"
        '
        'lblFixed
        '
        Me.lblFixed.AutoSize = True
        Me.lblFixed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFixed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFixed.Location = New System.Drawing.Point(326, 29)
        Me.lblFixed.Name = "lblFixed"
        Me.lblFixed.Size = New System.Drawing.Size(13, 13)
        Me.lblFixed.TabIndex = 210
        Me.lblFixed.Text = "0"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(226, 48)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(94, 13)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "N° mercati variabili"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(226, 29)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(76, 13)
        Me.Label35.TabIndex = 2
        Me.Label35.Text = "N° mercati fissi"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(7, 10)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(145, 13)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "Mercati selezionati dall'utente"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage3.Controls.Add(Me.DataGridRho)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.ImageIndex = 9
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(407, 400)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Correlazioni"
        Me.TabPage3.ToolTipText = "Correlation pairs for all selected assets"
        '
        'DataGridRho
        '
        Me.DataGridRho.AllowUserToAddRows = False
        Me.DataGridRho.AllowUserToDeleteRows = False
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle37.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle37.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle37.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridRho.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridRho.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridRho.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column14, Me.Column11, Me.Column15, Me.Column12, Me.Column13})
        Me.DataGridRho.GridColor = System.Drawing.SystemColors.ControlLight
        Me.DataGridRho.Location = New System.Drawing.Point(3, 7)
        Me.DataGridRho.Name = "DataGridRho"
        Me.DataGridRho.RowHeadersVisible = False
        Me.DataGridRho.RowHeadersWidth = 82
        Me.DataGridRho.Size = New System.Drawing.Size(401, 420)
        Me.DataGridRho.TabIndex = 114
        '
        'Column14
        '
        Me.Column14.HeaderText = "Code1"
        Me.Column14.MinimumWidth = 10
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        Me.Column14.Visible = False
        Me.Column14.Width = 50
        '
        'Column11
        '
        Me.Column11.HeaderText = "Market 1"
        Me.Column11.MinimumWidth = 10
        Me.Column11.Name = "Column11"
        Me.Column11.Width = 150
        '
        'Column15
        '
        Me.Column15.HeaderText = "Code2"
        Me.Column15.MinimumWidth = 10
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        Me.Column15.Visible = False
        Me.Column15.Width = 50
        '
        'Column12
        '
        Me.Column12.HeaderText = "Market 2"
        Me.Column12.MinimumWidth = 10
        Me.Column12.Name = "Column12"
        Me.Column12.Width = 150
        '
        'Column13
        '
        Me.Column13.HeaderText = "ExpCorr"
        Me.Column13.MinimumWidth = 10
        Me.Column13.Name = "Column13"
        Me.Column13.Width = 70
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label20.Location = New System.Drawing.Point(3, 11)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(130, 13)
        Me.Label20.TabIndex = 113
        Me.Label20.Text = "Expected correlations"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Optimization_24.png")
        Me.ImageList1.Images.SetKeyName(1, "SmartAssetPicker_48x48.png")
        Me.ImageList1.Images.SetKeyName(2, "Correlations_24.png")
        Me.ImageList1.Images.SetKeyName(3, "FrontEff_48.png")
        Me.ImageList1.Images.SetKeyName(4, "SigmaContribution_48.png")
        Me.ImageList1.Images.SetKeyName(5, "Ptf detail_48.png")
        Me.ImageList1.Images.SetKeyName(6, "Portfolio list_48.png")
        Me.ImageList1.Images.SetKeyName(7, "Suitability_48.png")
        Me.ImageList1.Images.SetKeyName(8, "Ptf average_48.png")
        Me.ImageList1.Images.SetKeyName(9, "correlation-32.png")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox25)
        Me.GroupBox3.Controls.Add(Me.AutocorrAdj)
        Me.GroupBox3.Controls.Add(Me.CheckPositive)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 458)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(291, 55)
        Me.GroupBox3.TabIndex = 207
        Me.GroupBox3.TabStop = False
        '
        'AutocorrAdj
        '
        Me.AutocorrAdj.AutoSize = True
        Me.AutocorrAdj.Location = New System.Drawing.Point(9, 32)
        Me.AutocorrAdj.Name = "AutocorrAdj"
        Me.AutocorrAdj.Size = New System.Drawing.Size(238, 17)
        Me.AutocorrAdj.TabIndex = 208
        Me.AutocorrAdj.Text = "Correggi in base alle autocorrelazioni storiche"
        Me.AutocorrAdj.UseVisualStyleBackColor = True
        '
        'CheckPositive
        '
        Me.CheckPositive.AutoSize = True
        Me.CheckPositive.Checked = True
        Me.CheckPositive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPositive.Location = New System.Drawing.Point(9, 11)
        Me.CheckPositive.Name = "CheckPositive"
        Me.CheckPositive.Size = New System.Drawing.Size(224, 17)
        Me.CheckPositive.TabIndex = 207
        Me.CheckPositive.Text = "Mostra solo mercati con previsioni positive"
        Me.CheckPositive.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Linen
        Me.Panel2.Controls.Add(Me.GroupBox15)
        Me.Panel2.Controls.Add(Me.btnPrintReport)
        Me.Panel2.Controls.Add(Me.BtnSaveFrontier)
        Me.Panel2.Controls.Add(Me.BtnLoadFrontier)
        Me.Panel2.Controls.Add(Me.BtnXls)
        Me.Panel2.Location = New System.Drawing.Point(436, 344)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(99, 209)
        Me.Panel2.TabIndex = 2
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.ComboMainPtf)
        Me.GroupBox15.Controls.Add(Me.SubAllocation)
    End Sub

End Class
