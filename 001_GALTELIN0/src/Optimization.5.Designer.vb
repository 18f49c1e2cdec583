Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Optimization))
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.GroupBox15.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(93, 89)
        Me.GroupBox15.TabIndex = 65
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "A partire da"
        '
        'TabControl4
        '
        Me.TabControl4.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl4.Controls.Add(Me.TabPage12)
        Me.TabControl4.Controls.Add(Me.TabPage13)
        Me.TabControl4.Controls.Add(Me.TabPage14)
        Me.TabControl4.Controls.Add(Me.TabPage4)
        Me.TabControl4.Controls.Add(Me.TabPage5)
        Me.TabControl4.ImageList = Me.ImageList1
        Me.TabControl4.Location = New System.Drawing.Point(1, 345)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(436, 212)
        Me.TabControl4.TabIndex = 1
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.GridDetails)
        Me.TabPage12.ImageIndex = 5
        Me.TabPage12.Location = New System.Drawing.Point(4, 26)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(428, 182)
        Me.TabPage12.TabIndex = 0
        Me.TabPage12.Text = "Dettagli portafoglio"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'GridDetails
        '
        Me.GridDetails.AllowUserToAddRows = False
        Me.GridDetails.AllowUserToDeleteRows = False
        Me.GridDetails.AllowUserToResizeColumns = False
        Me.GridDetails.AllowUserToResizeRows = False
        Me.GridDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridDetails.ColumnHeadersVisible = False
        Me.GridDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MarketNAme, Me.Weight, Me.Position, Me.Exposure})
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridDetails.DefaultCellStyle = DataGridViewCellStyle29
        Me.GridDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridDetails.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.GridDetails.GridColor = System.Drawing.Color.White
        Me.GridDetails.Location = New System.Drawing.Point(3, 3)
        Me.GridDetails.MultiSelect = False
        Me.GridDetails.Name = "GridDetails"
        Me.GridDetails.ReadOnly = True
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridDetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.GridDetails.RowHeadersVisible = False
        Me.GridDetails.RowHeadersWidth = 82
        Me.GridDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GridDetails.Size = New System.Drawing.Size(422, 176)
        Me.GridDetails.TabIndex = 3
        '
        'MarketNAme
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.MarketNAme.DefaultCellStyle = DataGridViewCellStyle28
        Me.MarketNAme.HeaderText = "MarketName"
        Me.MarketNAme.MinimumWidth = 10
        Me.MarketNAme.Name = "MarketNAme"
        Me.MarketNAme.ReadOnly = True
        Me.MarketNAme.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MarketNAme.Width = 170
        '
        'Weight
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Weight.DefaultCellStyle = DataGridViewCellStyle31
        Me.Weight.HeaderText = "Weight"
        Me.Weight.MinimumWidth = 10
        Me.Weight.Name = "Weight"
        Me.Weight.ReadOnly = True
        Me.Weight.Width = 55
        '
        'Position
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Position.DefaultCellStyle = DataGridViewCellStyle33
        Me.Position.HeaderText = "Position"
        Me.Position.MinimumWidth = 10
        Me.Position.Name = "Position"
        Me.Position.ReadOnly = True
        Me.Position.Width = 115
        '
        'Exposure
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Exposure.DefaultCellStyle = DataGridViewCellStyle32
        Me.Exposure.HeaderText = "Exposure"
        Me.Exposure.MinimumWidth = 10
        Me.Exposure.Name = "Exposure"
        Me.Exposure.ReadOnly = True
        Me.Exposure.Width = 55
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.ImgP7R3)
        Me.TabPage14.Controls.Add(Me.ImgP7R2)
        Me.TabPage14.Controls.Add(Me.ImgP7R1)
        Me.TabPage14.Controls.Add(Me.ImgP6R3)
        Me.TabPage14.Controls.Add(Me.ImgP6R2)
        Me.TabPage14.Controls.Add(Me.ImgP6R1)
        Me.TabPage14.Controls.Add(Me.ImgP5R3)
        Me.TabPage14.Controls.Add(Me.ImgP5R2)
        Me.TabPage14.Controls.Add(Me.ImgP5R1)
        Me.TabPage14.Controls.Add(Me.ImgP4R3)
        Me.TabPage14.Controls.Add(Me.ImgP4R2)
        Me.TabPage14.Controls.Add(Me.ImgP4R1)
        Me.TabPage14.Controls.Add(Me.ImgP3R3)
        Me.TabPage14.Controls.Add(Me.ImgP3R2)
        Me.TabPage14.Controls.Add(Me.ImgP3R1)
        Me.TabPage14.Controls.Add(Me.ImgP2R3)
        Me.TabPage14.Controls.Add(Me.ImgP2R2)
        Me.TabPage14.Controls.Add(Me.ImgP2R1)
        Me.TabPage14.Controls.Add(Me.ImgP1R3)
        Me.TabPage14.Controls.Add(Me.ImgP1R2)
        Me.TabPage14.Controls.Add(Me.ImgP1R1)
        Me.TabPage14.Controls.Add(Me.ImgRisk7)
        Me.TabPage14.Controls.Add(Me.ImgRisk6)
        Me.TabPage14.Controls.Add(Me.ImgRisk5)
        Me.TabPage14.Controls.Add(Me.ImgRisk4)
        Me.TabPage14.Controls.Add(Me.ImgRisk3)
        Me.TabPage14.Controls.Add(Me.ImgRisk2)
        Me.TabPage14.Controls.Add(Me.ImgRisk1)
        Me.TabPage14.Controls.Add(Me.LblP7)
        Me.TabPage14.Controls.Add(Me.LblP6)
        Me.TabPage14.Controls.Add(Me.LblP5)
        Me.TabPage14.Controls.Add(Me.LblP4)
        Me.TabPage14.Controls.Add(Me.LblP3)
        Me.TabPage14.Controls.Add(Me.LblP2)
        Me.TabPage14.Controls.Add(Me.LblP1)
        Me.TabPage14.Controls.Add(Me.TreeRisk)
        Me.TabPage14.Controls.Add(Me.Label18)
        Me.TabPage14.Controls.Add(Me.cb_Crncy)
        Me.TabPage14.ImageIndex = 7
        Me.TabPage14.Location = New System.Drawing.Point(4, 26)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(428, 182)
        Me.TabPage14.TabIndex = 2
        Me.TabPage14.Text = "Appropriatezza"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'ImgP7R3
        '
        Me.ImgP7R3.Image = My.Resources.Resources.circle_red10
        Me.ImgP7R3.Location = New System.Drawing.Point(409, 158)
        Me.ImgP7R3.Name = "ImgP7R3"
        Me.ImgP7R3.Size = New System.Drawing.Size(10, 10)
        Me.ImgP7R3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP7R3.TabIndex = 303
        Me.ImgP7R3.TabStop = False
        '
        'ImgP7R2
        '
        Me.ImgP7R2.Image = My.Resources.Resources.circle_red10
        Me.ImgP7R2.Location = New System.Drawing.Point(395, 158)
        Me.ImgP7R2.Name = "ImgP7R2"
        Me.ImgP7R2.Size = New System.Drawing.Size(10, 10)
        Me.ImgP7R2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP7R2.TabIndex = 302
        Me.ImgP7R2.TabStop = False
        '
        'ImgP7R1
        '
        Me.ImgP7R1.Image = My.Resources.Resources.circle_red10
        Me.ImgP7R1.Location = New System.Drawing.Point(381, 158)
        Me.ImgP7R1.Name = "ImgP7R1"
        Me.ImgP7R1.Size = New System.Drawing.Size(10, 10)
        Me.ImgP7R1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP7R1.TabIndex = 301
        Me.ImgP7R1.TabStop = False
        '
        'ImgP6R3
        '
        Me.ImgP6R3.Image = My.Resources.Resources.circle_red10
        Me.ImgP6R3.Location = New System.Drawing.Point(409, 140)
        Me.ImgP6R3.Name = "ImgP6R3"
        Me.ImgP6R3.Size = New System.Drawing.Size(10, 10)
        Me.ImgP6R3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP6R3.TabIndex = 300
        Me.ImgP6R3.TabStop = False
        '
        'ImgP6R2
        '
        Me.ImgP6R2.Image = My.Resources.Resources.circle_red10
        Me.ImgP6R2.Location = New System.Drawing.Point(395, 140)
        Me.ImgP6R2.Name = "ImgP6R2"
        Me.ImgP6R2.Size = New System.Drawing.Size(10, 10)
        Me.ImgP6R2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP6R2.TabIndex = 299
        Me.ImgP6R2.TabStop = False
        '
        'ImgP6R1
        '
        Me.ImgP6R1.Image = My.Resources.Resources.circle_red10
        Me.ImgP6R1.Location = New System.Drawing.Point(381, 140)
        Me.ImgP6R1.Name = "ImgP6R1"
        Me.ImgP6R1.Size = New System.Drawing.Size(10, 10)
        Me.ImgP6R1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP6R1.TabIndex = 298
        Me.ImgP6R1.TabStop = False
        '
        'ImgP5R3
        '
        Me.ImgP5R3.Image = My.Resources.Resources.circle_red10
        Me.ImgP5R3.Location = New System.Drawing.Point(409, 119)
        Me.ImgP5R3.Name = "ImgP5R3"
        Me.ImgP5R3.Size = New System.Drawing.Size(10, 10)
        Me.ImgP5R3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP5R3.TabIndex = 297
        Me.ImgP5R3.TabStop = False
        '
        'ImgP5R2
        '
        Me.ImgP5R2.Image = My.Resources.Resources.circle_red10
        Me.ImgP5R2.Location = New System.Drawing.Point(395, 119)
        Me.ImgP5R2.Name = "ImgP5R2"
        Me.ImgP5R2.Size = New System.Drawing.Size(10, 10)
        Me.ImgP5R2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP5R2.TabIndex = 296
        Me.ImgP5R2.TabStop = False
        '
        'ImgP5R1
        '
        Me.ImgP5R1.Image = My.Resources.Resources.circle_red10
        Me.ImgP5R1.Location = New System.Drawing.Point(381, 119)
        Me.ImgP5R1.Name = "ImgP5R1"
        Me.ImgP5R1.Size = New System.Drawing.Size(10, 10)
        Me.ImgP5R1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP5R1.TabIndex = 295
        Me.ImgP5R1.TabStop = False
        '
        'ImgP4R3
        '
        Me.ImgP4R3.Image = My.Resources.Resources.circle_red10
        Me.ImgP4R3.Location = New System.Drawing.Point(409, 97)
        Me.ImgP4R3.Name = "ImgP4R3"
        Me.ImgP4R3.Size = New System.Drawing.Size(10, 10)
        Me.ImgP4R3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP4R3.TabIndex = 294
        Me.ImgP4R3.TabStop = False
        '
        'ImgP4R2
        '
        Me.ImgP4R2.Image = My.Resources.Resources.circle_red10
        Me.ImgP4R2.Location = New System.Drawing.Point(395, 97)
        Me.ImgP4R2.Name = "ImgP4R2"
        Me.ImgP4R2.Size = New System.Drawing.Size(10, 10)
        Me.ImgP4R2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP4R2.TabIndex = 293
        Me.ImgP4R2.TabStop = False
        '
        'ImgP4R1
        '
        Me.ImgP4R1.Image = My.Resources.Resources.circle_red10
        Me.ImgP4R1.Location = New System.Drawing.Point(381, 97)
        Me.ImgP4R1.Name = "ImgP4R1"
        Me.ImgP4R1.Size = New System.Drawing.Size(10, 10)
        Me.ImgP4R1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP4R1.TabIndex = 292
        Me.ImgP4R1.TabStop = False
        '
        'ImgP3R3
        '
        Me.ImgP3R3.Image = My.Resources.Resources.circle_red10
        Me.ImgP3R3.Location = New System.Drawing.Point(409, 78)
        Me.ImgP3R3.Name = "ImgP3R3"
        Me.ImgP3R3.Size = New System.Drawing.Size(10, 10)
        Me.ImgP3R3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP3R3.TabIndex = 291
        Me.ImgP3R3.TabStop = False
        '
        'ImgP3R2
        '
        Me.ImgP3R2.Image = My.Resources.Resources.circle_red10
        Me.ImgP3R2.Location = New System.Drawing.Point(395, 78)
        Me.ImgP3R2.Name = "ImgP3R2"
        Me.ImgP3R2.Size = New System.Drawing.Size(10, 10)
        Me.ImgP3R2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP3R2.TabIndex = 290
        Me.ImgP3R2.TabStop = False
        '
        'ImgP3R1
        '
        Me.ImgP3R1.Image = My.Resources.Resources.circle_red10
        Me.ImgP3R1.Location = New System.Drawing.Point(381, 78)
        Me.ImgP3R1.Name = "ImgP3R1"
        Me.ImgP3R1.Size = New System.Drawing.Size(10, 10)
        Me.ImgP3R1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP3R1.TabIndex = 289
        Me.ImgP3R1.TabStop = False
        '
        'ImgP2R3
        '
        Me.ImgP2R3.Image = My.Resources.Resources.circle_red10
        Me.ImgP2R3.Location = New System.Drawing.Point(409, 57)
        Me.ImgP2R3.Name = "ImgP2R3"
        Me.ImgP2R3.Size = New System.Drawing.Size(10, 10)
        Me.ImgP2R3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP2R3.TabIndex = 288
        Me.ImgP2R3.TabStop = False
        '
        'ImgP2R2
        '
        Me.ImgP2R2.Image = My.Resources.Resources.circle_red10
        Me.ImgP2R2.Location = New System.Drawing.Point(395, 57)
        Me.ImgP2R2.Name = "ImgP2R2"
        Me.ImgP2R2.Size = New System.Drawing.Size(10, 10)
        Me.ImgP2R2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP2R2.TabIndex = 287
        Me.ImgP2R2.TabStop = False
        '
        'ImgP2R1
        '
        Me.ImgP2R1.Image = My.Resources.Resources.circle_red10
        Me.ImgP2R1.Location = New System.Drawing.Point(381, 57)
        Me.ImgP2R1.Name = "ImgP2R1"
        Me.ImgP2R1.Size = New System.Drawing.Size(10, 10)
        Me.ImgP2R1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP2R1.TabIndex = 286
        Me.ImgP2R1.TabStop = False
        '
        'ImgP1R3
        '
        Me.ImgP1R3.Image = My.Resources.Resources.circle_red10
        Me.ImgP1R3.Location = New System.Drawing.Point(409, 38)
        Me.ImgP1R3.Name = "ImgP1R3"
        Me.ImgP1R3.Size = New System.Drawing.Size(10, 10)
        Me.ImgP1R3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP1R3.TabIndex = 285
        Me.ImgP1R3.TabStop = False
        '
        'ImgP1R2
        '
        Me.ImgP1R2.Image = My.Resources.Resources.circle_red10
        Me.ImgP1R2.Location = New System.Drawing.Point(395, 38)
        Me.ImgP1R2.Name = "ImgP1R2"
        Me.ImgP1R2.Size = New System.Drawing.Size(10, 10)
        Me.ImgP1R2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP1R2.TabIndex = 284
        Me.ImgP1R2.TabStop = False
        '
        'ImgP1R1
        '
        Me.ImgP1R1.Image = My.Resources.Resources.circle_red10
        Me.ImgP1R1.Location = New System.Drawing.Point(381, 38)
        Me.ImgP1R1.Name = "ImgP1R1"
        Me.ImgP1R1.Size = New System.Drawing.Size(10, 10)
        Me.ImgP1R1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgP1R1.TabIndex = 283
        Me.ImgP1R1.TabStop = False
        '
        'ImgRisk7
        '
        Me.ImgRisk7.Image = My.Resources.Resources.remove
        Me.ImgRisk7.Location = New System.Drawing.Point(250, 154)
        Me.ImgRisk7.Name = "ImgRisk7"
        Me.ImgRisk7.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk7.TabIndex = 282
        Me.ImgRisk7.TabStop = False
        '
        'ImgRisk6
        '
        Me.ImgRisk6.Image = My.Resources.Resources.remove
        Me.ImgRisk6.Location = New System.Drawing.Point(250, 134)
        Me.ImgRisk6.Name = "ImgRisk6"
        Me.ImgRisk6.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk6.TabIndex = 281
        Me.ImgRisk6.TabStop = False
        '
        'ImgRisk5
        '
        Me.ImgRisk5.Image = My.Resources.Resources.remove
        Me.ImgRisk5.Location = New System.Drawing.Point(250, 114)
        Me.ImgRisk5.Name = "ImgRisk5"
        Me.ImgRisk5.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk5.TabIndex = 280
        Me.ImgRisk5.TabStop = False
        '
        'ImgRisk4
        '
        Me.ImgRisk4.Image = My.Resources.Resources.remove
        Me.ImgRisk4.Location = New System.Drawing.Point(250, 95)
        Me.ImgRisk4.Name = "ImgRisk4"
        Me.ImgRisk4.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk4.TabIndex = 279
        Me.ImgRisk4.TabStop = False
        '
        'ImgRisk3
        '
        Me.ImgRisk3.Image = My.Resources.Resources.remove
        Me.ImgRisk3.Location = New System.Drawing.Point(250, 75)
        Me.ImgRisk3.Name = "ImgRisk3"
        Me.ImgRisk3.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk3.TabIndex = 278
        Me.ImgRisk3.TabStop = False
        '
        'ImgRisk2
        '
        Me.ImgRisk2.Image = My.Resources.Resources.remove
        Me.ImgRisk2.Location = New System.Drawing.Point(250, 55)
        Me.ImgRisk2.Name = "ImgRisk2"
        Me.ImgRisk2.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk2.TabIndex = 277
        Me.ImgRisk2.TabStop = False
        '
        'ImgRisk1
        '
        Me.ImgRisk1.Image = My.Resources.Resources.remove
        Me.ImgRisk1.Location = New System.Drawing.Point(250, 35)
        Me.ImgRisk1.Name = "ImgRisk1"
        Me.ImgRisk1.Size = New System.Drawing.Size(16, 16)
        Me.ImgRisk1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImgRisk1.TabIndex = 276
        Me.ImgRisk1.TabStop = False
        '
        'LblP7
        '
        Me.LblP7.AutoSize = True
        Me.LblP7.Location = New System.Drawing.Point(269, 156)
        Me.LblP7.Name = "LblP7"
        Me.LblP7.Size = New System.Drawing.Size(75, 13)
        Me.LblP7.TabIndex = 275
        Me.LblP7.Text = "P7 - Molto alto"
        '
        'LblP6
        '
        Me.LblP6.AutoSize = True
        Me.LblP6.Location = New System.Drawing.Point(269, 136)
        Me.LblP6.Name = "LblP6"
        Me.LblP6.Size = New System.Drawing.Size(84, 13)
        Me.LblP6.TabIndex = 274
        Me.LblP6.Text = "P6 - Rischio alto"
        '
        'LblP5
        '
        Me.LblP5.AutoSize = True
        Me.LblP5.Location = New System.Drawing.Point(269, 116)
        Me.LblP5.Name = "LblP5"
        Me.LblP5.Size = New System.Drawing.Size(78, 13)
        Me.LblP5.TabIndex = 273
        Me.LblP5.Text = "P5 - Medio-alto"
        '
        'LblP4
        '
        Me.LblP4.AutoSize = True
        Me.LblP4.Location = New System.Drawing.Point(269, 96)
        Me.LblP4.Name = "LblP4"
        Me.LblP4.Size = New System.Drawing.Size(95, 13)
        Me.LblP4.TabIndex = 272
        Me.LblP4.Text = "P4 - Rischio medio"
        '
        'LblP3
        '
        Me.LblP3.AutoSize = True
        Me.LblP3.Location = New System.Drawing.Point(269, 76)
        Me.LblP3.Name = "LblP3"
        Me.LblP3.Size = New System.Drawing.Size(89, 13)
        Me.LblP3.TabIndex = 271
        Me.LblP3.Text = "P3 - Medio-basso"
        '
        'LblP2
        '
        Me.LblP2.AutoSize = True
        Me.LblP2.Location = New System.Drawing.Point(269, 56)
        Me.LblP2.Name = "LblP2"
        Me.LblP2.Size = New System.Drawing.Size(72, 13)
        Me.LblP2.TabIndex = 270
        Me.LblP2.Text = "P2 - Prudente"
        '
        'LblP1
        '
        Me.LblP1.AutoSize = True
        Me.LblP1.Location = New System.Drawing.Point(269, 36)
        Me.LblP1.Name = "LblP1"
        Me.LblP1.Size = New System.Drawing.Size(100, 13)
        Me.LblP1.TabIndex = 269
        Me.LblP1.Text = "P1 - Molto prudente"
        '
        'TreeRisk
        '
        Me.TreeRisk.BackColor = System.Drawing.SystemColors.Control
        Me.TreeRisk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeRisk.Location = New System.Drawing.Point(3, 4)
        Me.TreeRisk.Name = "TreeRisk"
        Me.TreeRisk.Size = New System.Drawing.Size(236, 176)
        Me.TreeRisk.TabIndex = 268
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(247, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 13)
        Me.Label18.TabIndex = 264
        Me.Label18.Text = "Valuta di base"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.GridAverage)
        Me.TabPage4.Controls.Add(Me.SFexpRet)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.MinRet)
        Me.TabPage4.Controls.Add(Me.SFperiodNum)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.ShortfallProb)
        Me.TabPage4.Controls.Add(Me.SFperiodLen)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.PortVAR)
        Me.TabPage4.Controls.Add(Me.CbFreq)
        Me.TabPage4.Controls.Add(Me.CbConfidence)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.RemoveFromAvg)
        Me.TabPage4.Controls.Add(Me.AddToAvg)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(428, 182)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Strumenti vari"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(184, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(98, 13)
        Me.Label28.TabIndex = 285
        Me.Label28.Text = "Allocazioni preferite"
        '
        'GridAverage
        '
        Me.GridAverage.AllowUserToAddRows = False
        Me.GridAverage.AllowUserToDeleteRows = False
        DataGridViewCellStyle34.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GridAverage.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle34
        Me.GridAverage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridAverage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column16, Me.Column17, Me.Column18})
        Me.GridAverage.Location = New System.Drawing.Point(186, 29)
        Me.GridAverage.MultiSelect = False
        Me.GridAverage.Name = "GridAverage"
        Me.GridAverage.ReadOnly = True
        Me.GridAverage.RowHeadersWidth = 25
        Me.GridAverage.Size = New System.Drawing.Size(240, 154)
        Me.GridAverage.TabIndex = 282
        '
        'Column16
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column16.DefaultCellStyle = DataGridViewCellStyle35
        Me.Column16.HeaderText = "12mExpRet"
        Me.Column16.MinimumWidth = 10
        Me.Column16.Name = "Column16"
        Me.Column16.ReadOnly = True
        Me.Column16.Width = 70
        '
        'Column17
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column17.DefaultCellStyle = DataGridViewCellStyle36
        Me.Column17.HeaderText = "12mExpVol"
        Me.Column17.MinimumWidth = 10
        Me.Column17.Name = "Column17"
        Me.Column17.ReadOnly = True
        Me.Column17.Width = 70
        '
        'Column18
        '
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column18.DefaultCellStyle = DataGridViewCellStyle37
        Me.Column18.HeaderText = "Ret/Vol"
        Me.Column18.MinimumWidth = 10
        Me.Column18.Name = "Column18"
        Me.Column18.ReadOnly = True
        Me.Column18.Width = 50
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(13, 114)
        Me.Label26.MinimumSize = New System.Drawing.Size(98, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(98, 13)
        Me.Label26.TabIndex = 280
        Me.Label26.Text = "Rendimento atteso"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 136)
        Me.Label21.MinimumSize = New System.Drawing.Size(98, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(100, 13)
        Me.Label21.TabIndex = 276
        Me.Label21.Text = "Rend. min. richiesto"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(5, 84)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(67, 13)
        Me.Label25.TabIndex = 280
        Me.Label25.Text = "Time horizon"
        '
        'SFperiodLen
        '
        Me.SFperiodLen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SFperiodLen.FormattingEnabled = True
        Me.SFperiodLen.Items.AddRange(New Object() {"weeks", "months", "years"})
        Me.SFperiodLen.Location = New System.Drawing.Point(108, 80)
        Me.SFperiodLen.Name = "SFperiodLen"
        Me.SFperiodLen.Size = New System.Drawing.Size(56, 21)
        Me.SFperiodLen.TabIndex = 279
        Me.SFperiodLen.Text = "years"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 158)
        Me.Label22.MinimumSize = New System.Drawing.Size(98, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(106, 13)
        Me.Label22.TabIndex = 278
        Me.Label22.Text = "Probabilità di shortfall"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(5, 67)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(69, 13)
        Me.Label17.TabIndex = 272
        Me.Label17.Text = "Shortfall Risk"
        '
        'CbFreq
        '
        Me.CbFreq.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CbFreq.FormattingEnabled = True
        Me.CbFreq.Items.AddRange(New Object() {"1week", "1month", "3months", "6months"})
        Me.CbFreq.Location = New System.Drawing.Point(62, 29)
        Me.CbFreq.Name = "CbFreq"
        Me.CbFreq.Size = New System.Drawing.Size(69, 21)
        Me.CbFreq.TabIndex = 270
        Me.CbFreq.Text = "1week"
        '
        'CbConfidence
        '
        Me.CbConfidence.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CbConfidence.FormattingEnabled = True
        Me.CbConfidence.Items.AddRange(New Object() {"90%", "95%", "99%"})
        Me.CbConfidence.Location = New System.Drawing.Point(6, 29)
        Me.CbConfidence.Name = "CbConfidence"
        Me.CbConfidence.Size = New System.Drawing.Size(55, 21)
        Me.CbConfidence.TabIndex = 269
        Me.CbConfidence.Text = "90%"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(4, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(92, 13)
        Me.Label19.TabIndex = 268
        Me.Label19.Text = "VAR di portafoglio"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TxtAvgVol)
        Me.TabPage5.Controls.Add(Me.Label54)
        Me.TabPage5.Controls.Add(Me.TxtAvgRet)
        Me.TabPage5.Controls.Add(Me.Label52)
        Me.TabPage5.Controls.Add(Me.Label50)
        Me.TabPage5.Controls.Add(Me.Label49)
        Me.TabPage5.Controls.Add(Me.Label48)
        Me.TabPage5.Controls.Add(Me.P7lbl)
        Me.TabPage5.Controls.Add(Me.P6lbl)
        Me.TabPage5.Controls.Add(Me.P5lbl)
        Me.TabPage5.Controls.Add(Me.P4lbl)
        Me.TabPage5.Controls.Add(Me.P3lbl)
        Me.TabPage5.Controls.Add(Me.P2lbl)
        Me.TabPage5.Controls.Add(Me.P1lbl)
        Me.TabPage5.Controls.Add(Me.TreeAvgWghts)
        Me.TabPage5.Controls.Add(Me.TreeAvgContrib)
        Me.TabPage5.Controls.Add(Me.AvgP7)
        Me.TabPage5.Controls.Add(Me.AvgP6)
        Me.TabPage5.Controls.Add(Me.AvgP5)
        Me.TabPage5.Controls.Add(Me.AvgP4)
        Me.TabPage5.Controls.Add(Me.AvgP3)
        Me.TabPage5.Controls.Add(Me.AvgP2)
        Me.TabPage5.Controls.Add(Me.AvgP1)
        Me.TabPage5.ImageIndex = 8
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(428, 182)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Allocazione media"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(167, 161)
        Me.Label54.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(98, 13)
        Me.Label54.TabIndex = 304
        Me.Label54.Text = "Volatilità attesa (1y)"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(3, 161)
        Me.Label52.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(88, 13)
        Me.Label52.TabIndex = 302
        Me.Label52.Text = "Rend. atteso (1y)"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(359, 7)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(69, 13)
        Me.Label50.TabIndex = 300
        Me.Label50.Text = "Adeguatezza"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(0, 6)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(152, 13)
        Me.Label49.TabIndex = 299
        Me.Label49.Text = "Pesi dell'asset allocation media" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(188, 6)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(115, 13)
        Me.Label48.TabIndex = 297
        Me.Label48.Text = "Contributo alla volatilità"
        '
        'P7lbl
        '
        Me.P7lbl.AutoSize = True
        Me.P7lbl.Location = New System.Drawing.Point(396, 157)
        Me.P7lbl.Name = "P7lbl"
        Me.P7lbl.Size = New System.Drawing.Size(20, 13)
        Me.P7lbl.TabIndex = 289
        Me.P7lbl.Text = "P7"
        '
        'P6lbl
        '
        Me.P6lbl.AutoSize = True
        Me.P6lbl.Location = New System.Drawing.Point(396, 137)
        Me.P6lbl.Name = "P6lbl"
        Me.P6lbl.Size = New System.Drawing.Size(20, 13)
        Me.P6lbl.TabIndex = 288
        Me.P6lbl.Text = "P6"
        '
        'P5lbl
        '
        Me.P5lbl.AutoSize = True
        Me.P5lbl.Location = New System.Drawing.Point(396, 117)
        Me.P5lbl.Name = "P5lbl"
        Me.P5lbl.Size = New System.Drawing.Size(20, 13)
        Me.P5lbl.TabIndex = 287
        Me.P5lbl.Text = "P5"
        '
        'P4lbl
        '
        Me.P4lbl.AutoSize = True
        Me.P4lbl.Location = New System.Drawing.Point(396, 97)
        Me.P4lbl.Name = "P4lbl"
        Me.P4lbl.Size = New System.Drawing.Size(20, 13)
        Me.P4lbl.TabIndex = 286
        Me.P4lbl.Text = "P4"
        '
        'P3lbl
        '
        Me.P3lbl.AutoSize = True
        Me.P3lbl.Location = New System.Drawing.Point(396, 77)
        Me.P3lbl.Name = "P3lbl"
        Me.P3lbl.Size = New System.Drawing.Size(20, 13)
        Me.P3lbl.TabIndex = 285
        Me.P3lbl.Text = "P3"
        '
        'P2lbl
        '
        Me.P2lbl.AutoSize = True
        Me.P2lbl.Location = New System.Drawing.Point(396, 57)
        Me.P2lbl.Name = "P2lbl"
        Me.P2lbl.Size = New System.Drawing.Size(20, 13)
        Me.P2lbl.TabIndex = 284
        Me.P2lbl.Text = "P2"
        '
        'P1lbl
        '
        Me.P1lbl.AutoSize = True
        Me.P1lbl.Location = New System.Drawing.Point(396, 37)
        Me.P1lbl.Name = "P1lbl"
        Me.P1lbl.Size = New System.Drawing.Size(20, 13)
        Me.P1lbl.TabIndex = 283
        Me.P1lbl.Text = "P1"
        '
        'TreeAvgWghts
        '
        Me.TreeAvgWghts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TreeAvgWghts.Indent = 13
        Me.TreeAvgWghts.ItemHeight = 16
        Me.TreeAvgWghts.LineColor = System.Drawing.Color.Teal
        Me.TreeAvgWghts.Location = New System.Drawing.Point(1, 23)
        Me.TreeAvgWghts.Name = "TreeAvgWghts"
        Me.TreeAvgWghts.ShowLines = False
        Me.TreeAvgWghts.Size = New System.Drawing.Size(188, 128)
        Me.TreeAvgWghts.TabIndex = 3
        '
        'TreeAvgContrib
        '
        Me.TreeAvgContrib.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TreeAvgContrib.Indent = 13
        Me.TreeAvgContrib.ItemHeight = 16
        Me.TreeAvgContrib.LineColor = System.Drawing.Color.Teal
        Me.TreeAvgContrib.Location = New System.Drawing.Point(190, 23)
        Me.TreeAvgContrib.Name = "TreeAvgContrib"
        Me.TreeAvgContrib.ShowLines = False
        Me.TreeAvgContrib.Size = New System.Drawing.Size(173, 128)
        Me.TreeAvgContrib.TabIndex = 2
        '
        'AvgP7
        '
        Me.AvgP7.Image = My.Resources.Resources.remove
        Me.AvgP7.Location = New System.Drawing.Point(377, 155)
        Me.AvgP7.Name = "AvgP7"
        Me.AvgP7.Size = New System.Drawing.Size(16, 16)
        Me.AvgP7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.AvgP7.TabIndex = 296
        Me.AvgP7.TabStop = False
        '
        'AvgP6
        '
        Me.AvgP6.Image = My.Resources.Resources.remove
        Me.AvgP6.Location = New System.Drawing.Point(377, 135)
        Me.AvgP6.Name = "AvgP6"
        Me.AvgP6.Size = New System.Drawing.Size(16, 16)
        Me.AvgP6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.AvgP6.TabIndex = 295
        Me.AvgP6.TabStop = False
        '
        'AvgP5
        '
        Me.AvgP5.Image = My.Resources.Resources.remove
        Me.AvgP5.Location = New System.Drawing.Point(377, 115)
        Me.AvgP5.Name = "AvgP5"
        Me.AvgP5.Size = New System.Drawing.Size(16, 16)
        Me.AvgP5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.AvgP5.TabIndex = 294
        Me.AvgP5.TabStop = False
        '
        'AvgP4
        '
        Me.AvgP4.Image = My.Resources.Resources.remove
        Me.AvgP4.Location = New System.Drawing.Point(377, 96)
        Me.AvgP4.Name = "AvgP4"
        Me.AvgP4.Size = New System.Drawing.Size(16, 16)
        Me.AvgP4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.AvgP4.TabIndex = 293
        Me.AvgP4.TabStop = False
        '
        'AvgP3
        '
        Me.AvgP3.Image = My.Resources.Resources.remove
        Me.AvgP3.Location = New System.Drawing.Point(377, 76)
        Me.AvgP3.Name = "AvgP3"
        Me.AvgP3.Size = New System.Drawing.Size(16, 16)
        Me.AvgP3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.AvgP3.TabIndex = 292
        Me.AvgP3.TabStop = False
        '
        'AvgP2
        '
        Me.AvgP2.Image = My.Resources.Resources.remove
        Me.AvgP2.Location = New System.Drawing.Point(377, 56)
        Me.AvgP2.Name = "AvgP2"
        Me.AvgP2.Size = New System.Drawing.Size(16, 16)
        Me.AvgP2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.AvgP2.TabIndex = 291
        Me.AvgP2.TabStop = False
        '
        'AvgP1
        '
        Me.AvgP1.Image = My.Resources.Resources.remove
        Me.AvgP1.Location = New System.Drawing.Point(377, 36)
        Me.AvgP1.Name = "AvgP1"
        Me.AvgP1.Size = New System.Drawing.Size(16, 16)
        Me.AvgP1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.AvgP1.TabIndex = 290
        Me.AvgP1.TabStop = False
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl3.ImageList = Me.ImageList1
        Me.TabControl3.Location = New System.Drawing.Point(0, 0)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(539, 345)
        Me.TabControl3.TabIndex = 1
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.EFChart)
        Me.TabPage9.ImageIndex = 3
        Me.TabPage9.Location = New System.Drawing.Point(4, 23)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(531, 318)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Frontiera Efficiente"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'EFChart
        '
        ChartArea4.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea4.AxisX.Title = "1y Volatility"
        ChartArea4.AxisX2.LabelAutoFitMaxFontSize = 8
        ChartArea4.AxisY.Title = "1y Expected Return"
        ChartArea4.CursorX.IsUserEnabled = True
        ChartArea4.CursorX.IsUserSelectionEnabled = True
        ChartArea4.CursorY.IsUserEnabled = True
        ChartArea4.CursorY.IsUserSelectionEnabled = True
        ChartArea4.Name = "ChartArea1"
        Me.EFChart.ChartAreas.Add(ChartArea4)
        Me.EFChart.ContextMenuStrip = Me.MenuChart
        Me.EFChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend4.Enabled = False
        Legend4.Name = "Legend1"
        Me.EFChart.Legends.Add(Legend4)
        Me.EFChart.Location = New System.Drawing.Point(3, 3)
        Me.EFChart.Name = "EFChart"
        Series4.ChartArea = "ChartArea1"
        Series4.IsVisibleInLegend = False
        Series4.LabelFormat = "0.00%"
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Me.EFChart.Series.Add(Series4)
        Me.EFChart.Size = New System.Drawing.Size(525, 312)
        Me.EFChart.TabIndex = 0
        Me.EFChart.Text = "Chart1"
        '
        'MenuChart
        '
        Me.MenuChart.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MenuChart.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToFavorite})
        Me.MenuChart.Name = "MenuChart"
        Me.MenuChart.Size = New System.Drawing.Size(155, 26)
        '
        'AddToFavorite
        '
        Me.AddToFavorite.Name = "AddToFavorite"
        Me.AddToFavorite.Size = New System.Drawing.Size(154, 22)
        Me.AddToFavorite.Text = "Add to average"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.GridPortfolios)
        Me.TabPage10.ImageIndex = 6
        Me.TabPage10.Location = New System.Drawing.Point(4, 23)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(531, 318)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "Elenco allocazioni"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'GridPortfolios
        '
        Me.GridPortfolios.AllowUserToAddRows = False
        Me.GridPortfolios.AllowUserToDeleteRows = False
        Me.GridPortfolios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridPortfolios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridPortfolios.Location = New System.Drawing.Point(3, 3)
        Me.GridPortfolios.Name = "GridPortfolios"
        Me.GridPortfolios.ReadOnly = True
        Me.GridPortfolios.RowHeadersWidth = 82
        Me.GridPortfolios.Size = New System.Drawing.Size(525, 312)
        Me.GridPortfolios.TabIndex = 0
        '
        'SaveFileOptp
        '
        Me.SaveFileOptp.FileName = "frontier.optp"
        Me.SaveFileOptp.Filter = "Optimal portfolios file (*.optp)|*.optp"
        Me.SaveFileOptp.OverwritePrompt = False
        '
        'OpenFileOptp
        '
        Me.OpenFileOptp.DefaultExt = "optp"
        Me.OpenFileOptp.FileName = "Frontier.optp"
        Me.OpenFileOptp.Filter = "Optimal portfolios file (*.optp)|*.optp"
        Me.OpenFileOptp.InitialDirectory = "c:\"
        Me.OpenFileOptp.Title = "Select a valid file"
        '
        'OpenFileAuto
        '
        Me.OpenFileAuto.DefaultExt = "amrp"
        Me.OpenFileAuto.Filter = "Automatic market risk profile (*.amrp)|*.amrp"
        Me.OpenFileAuto.InitialDirectory = "c:\"
        Me.OpenFileAuto.Title = "Select a valid Automatic Market Risk Profile file"
        '
        'OpenFileCldb
        '
        Me.OpenFileCldb.DefaultExt = "cldb"
        Me.OpenFileCldb.FileName = "Customers.cldb"
        Me.OpenFileCldb.Filter = "Client database file (*.cldb)|*.cldb"
        Me.OpenFileCldb.InitialDirectory = "c:\"
        Me.OpenFileCldb.Title = "Select a valid client database file"
        '
        'OpenFileClrp
        '
        Me.OpenFileClrp.DefaultExt = "clrp"
        Me.OpenFileClrp.Filter = "Client risk profile file (*.clrp)|*.clrp"
        Me.OpenFileClrp.InitialDirectory = "c:\"
        Me.OpenFileClrp.Title = "Select a valid client risk profile file"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'BG_Frontiera
        '
        Me.BG_Frontiera.WorkerReportsProgress = True
        Me.BG_Frontiera.WorkerSupportsCancellation = True
        '
        'ToolTip2
        '
        Me.ToolTip2.AutoPopDelay = 10000
        Me.ToolTip2.InitialDelay = 500
        Me.ToolTip2.IsBalloon = True
        Me.ToolTip2.ReshowDelay = 100
        '
        'Optimization
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(987, 562)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Optimization"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Frontiera efficiente principale"
        CType(Me.Lev11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lev10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lev9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lev8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lev7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lev6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lev5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lev4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lev3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lev2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lev1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RiskChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.Lev12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Auto1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.GridAllocations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridAuto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridRisk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridMarkets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.Panel_A.ResumeLayout(False)
        Me.Panel_A.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.Status12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.Status11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.Status10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.Status9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.Status8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.Status7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.Status6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.Status5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.Status4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.Status3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_6.ResumeLayout(False)
        Me.Panel_6.PerformLayout()
        CType(Me.PB_Auto6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.Status2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Status1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_1.ResumeLayout(False)
        Me.Panel_1.PerformLayout()
        CType(Me.Resize1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_12.ResumeLayout(False)
        Me.Panel_12.PerformLayout()
        CType(Me.PB_Auto12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_11.ResumeLayout(False)
        Me.Panel_11.PerformLayout()
        CType(Me.PB_Auto11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_10.ResumeLayout(False)
        Me.Panel_10.PerformLayout()
        CType(Me.PB_Auto10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_9.ResumeLayout(False)
        Me.Panel_9.PerformLayout()
        CType(Me.PB_Auto9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_8.ResumeLayout(False)
        Me.Panel_8.PerformLayout()
        CType(Me.PB_Auto8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_7.ResumeLayout(False)
        Me.Panel_7.PerformLayout()
        CType(Me.PB_Auto7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_5.ResumeLayout(False)
        Me.Panel_5.PerformLayout()
        CType(Me.PB_Auto5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_4.ResumeLayout(False)
        Me.Panel_4.PerformLayout()
        CType(Me.PB_Auto4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_3.ResumeLayout(False)
        Me.Panel_3.PerformLayout()
        CType(Me.PB_Auto3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_2.ResumeLayout(False)
        Me.Panel_2.PerformLayout()
        CType(Me.PB_Auto2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.Panel_B.ResumeLayout(False)
        Me.Panel_B.PerformLayout()
        CType(Me.GridAlternatives, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.DataGridRho, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        CType(Me.GridDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        CType(Me.ImgP7R3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP7R2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP7R1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP6R3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP6R2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP6R1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP5R3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP5R2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP5R1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP4R3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP4R2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP4R1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP3R3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP3R2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP3R1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP2R3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP2R2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP2R1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP1R3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP1R2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgP1R1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRisk1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.GridAverage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.AvgP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AvgP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        CType(Me.EFChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuChart.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        CType(Me.GridPortfolios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
