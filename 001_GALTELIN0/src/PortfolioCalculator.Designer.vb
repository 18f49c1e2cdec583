<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PortfolioCalculator
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PortfolioCalculator))
        Me.iGholdings = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle1 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.CB_mkt = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWgh = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CBisShort = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLeverage = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblRet = New System.Windows.Forms.Label()
        Me.lblVol = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblTtlWgh = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblPtfVol = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblPtfRet = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblNumOfMkts = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClear = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.ListOfAA = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1RowTextColCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboPrevisioni = New System.Windows.Forms.ComboBox()
        CType(Me.iGholdings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeverage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iGholdings
        '
        Me.iGholdings.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle1
        Me.iGholdings.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle1
        Me.iGholdings.Header.Height = 16
        Me.iGholdings.Location = New System.Drawing.Point(12, 145)
        Me.iGholdings.Name = "iGholdings"
        Me.iGholdings.SingleClickEdit = True
        Me.iGholdings.Size = New System.Drawing.Size(411, 256)
        Me.iGholdings.TabIndex = 0
        '
        'IGrid1DefaultCellStyle1
        '
        '
        'IGrid1DefaultColHdrStyle1
        '
        '
        'CB_mkt
        '
        Me.CB_mkt.DisplayMember = "selectedvalue"
        Me.CB_mkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_mkt.ForeColor = System.Drawing.Color.Black
        Me.CB_mkt.FormattingEnabled = True
        Me.CB_mkt.Location = New System.Drawing.Point(110, 66)
        Me.CB_mkt.Name = "CB_mkt"
        Me.CB_mkt.Size = New System.Drawing.Size(254, 21)
        Me.CB_mkt.TabIndex = 221
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 69)
        Me.Label1.MinimumSize = New System.Drawing.Size(95, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 222
        Me.Label1.Text = "Scegli un mercato"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 91)
        Me.Label2.MinimumSize = New System.Drawing.Size(95, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 223
        Me.Label2.Text = "Peso in %"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWgh
        '
        Me.txtWgh.Location = New System.Drawing.Point(110, 88)
        Me.txtWgh.Name = "txtWgh"
        Me.txtWgh.Size = New System.Drawing.Size(48, 20)
        Me.txtWgh.TabIndex = 224
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(171, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 226
        Me.Label3.Text = "Posizione"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CBisShort
        '
        Me.CBisShort.DisplayMember = "selectedvalue"
        Me.CBisShort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBisShort.ForeColor = System.Drawing.Color.Black
        Me.CBisShort.FormattingEnabled = True
        Me.CBisShort.Items.AddRange(New Object() {"long", "short"})
        Me.CBisShort.Location = New System.Drawing.Point(227, 88)
        Me.CBisShort.Name = "CBisShort"
        Me.CBisShort.Size = New System.Drawing.Size(48, 21)
        Me.CBisShort.TabIndex = 225
        Me.CBisShort.Text = "long"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(284, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 228
        Me.Label4.Text = "Leva"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLeverage
        '
        Me.txtLeverage.DecimalPlaces = 2
        Me.txtLeverage.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtLeverage.Location = New System.Drawing.Point(316, 89)
        Me.txtLeverage.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLeverage.Name = "txtLeverage"
        Me.txtLeverage.Size = New System.Drawing.Size(48, 20)
        Me.txtLeverage.TabIndex = 229
        Me.txtLeverage.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(107, 116)
        Me.Label5.MinimumSize = New System.Drawing.Size(72, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 230
        Me.Label5.Text = "Mkt 1y ExpRet"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRet
        '
        Me.lblRet.AutoSize = True
        Me.lblRet.Location = New System.Drawing.Point(185, 116)
        Me.lblRet.Name = "lblRet"
        Me.lblRet.Size = New System.Drawing.Size(36, 13)
        Me.lblRet.TabIndex = 231
        Me.lblRet.Text = "0,00%"
        Me.lblRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblRet, "Expected return of selected market")
        '
        'lblVol
        '
        Me.lblVol.AutoSize = True
        Me.lblVol.Location = New System.Drawing.Point(310, 116)
        Me.lblVol.Name = "lblVol"
        Me.lblVol.Size = New System.Drawing.Size(36, 13)
        Me.lblVol.TabIndex = 233
        Me.lblVol.Text = "0,00%"
        Me.lblVol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVol, "Expected volatility of selected market")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(236, 116)
        Me.Label8.MinimumSize = New System.Drawing.Size(72, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 13)
        Me.Label8.TabIndex = 232
        Me.Label8.Text = "Mkt 1y ExpVol"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTtlWgh
        '
        Me.lblTtlWgh.AutoSize = True
        Me.lblTtlWgh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTtlWgh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTtlWgh.Location = New System.Drawing.Point(16, 404)
        Me.lblTtlWgh.MinimumSize = New System.Drawing.Size(40, 15)
        Me.lblTtlWgh.Name = "lblTtlWgh"
        Me.lblTtlWgh.Size = New System.Drawing.Size(40, 15)
        Me.lblTtlWgh.TabIndex = 236
        Me.lblTtlWgh.Text = "0%"
        Me.lblTtlWgh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "search_off.gif")
        Me.ImageList1.Images.SetKeyName(1, "search_12.gif")
        Me.ImageList1.Images.SetKeyName(2, "icon_expand.gif")
        Me.ImageList1.Images.SetKeyName(3, "remove_14.png")
        Me.ImageList1.Images.SetKeyName(4, "AA building tool 48.png")
        Me.ImageList1.Images.SetKeyName(5, "open-32x32.png")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(63, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(230, 20)
        Me.Label6.TabIndex = 243
        Me.Label6.Text = "Asset Allocation personalizzata"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPtfVol)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblPtfRet)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.btnCalc)
        Me.GroupBox1.Location = New System.Drawing.Point(188, 446)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(235, 50)
        Me.GroupBox1.TabIndex = 245
        Me.GroupBox1.TabStop = False
        '
        'lblPtfVol
        '
        Me.lblPtfVol.AutoSize = True
        Me.lblPtfVol.Location = New System.Drawing.Point(182, 28)
        Me.lblPtfVol.Name = "lblPtfVol"
        Me.lblPtfVol.Size = New System.Drawing.Size(36, 13)
        Me.lblPtfVol.TabIndex = 246
        Me.lblPtfVol.Text = "0,00%"
        Me.lblPtfVol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(89, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 13)
        Me.Label7.TabIndex = 245
        Me.Label7.Text = "Volatilità attesa"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPtfRet
        '
        Me.lblPtfRet.AutoSize = True
        Me.lblPtfRet.Location = New System.Drawing.Point(182, 11)
        Me.lblPtfRet.Name = "lblPtfRet"
        Me.lblPtfRet.Size = New System.Drawing.Size(36, 13)
        Me.lblPtfRet.TabIndex = 244
        Me.lblPtfRet.Text = "0,00%"
        Me.lblPtfRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(89, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 13)
        Me.Label10.TabIndex = 243
        Me.Label10.Text = "Rendim. atteso"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCalc
        '
        Me.btnCalc.Image = My.Resources.Resources.Calculator_24
        Me.btnCalc.Location = New System.Drawing.Point(10, 10)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(70, 33)
        Me.btnCalc.TabIndex = 242
        Me.btnCalc.Text = "CALC"
        Me.btnCalc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnCalc, "Compute expected return and volatility")
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(86, 405)
        Me.Label9.MinimumSize = New System.Drawing.Size(72, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 13)
        Me.Label9.TabIndex = 246
        Me.Label9.Text = "N. mercati:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNumOfMkts
        '
        Me.lblNumOfMkts.AutoSize = True
        Me.lblNumOfMkts.Location = New System.Drawing.Point(164, 405)
        Me.lblNumOfMkts.Name = "lblNumOfMkts"
        Me.lblNumOfMkts.Size = New System.Drawing.Size(13, 13)
        Me.lblNumOfMkts.TabIndex = 247
        Me.lblNumOfMkts.Text = "0"
        Me.lblNumOfMkts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 7000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'btnClear
        '
        Me.btnClear.Image = My.Resources.Resources.remove
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.Location = New System.Drawing.Point(14, 424)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(76, 25)
        Me.btnClear.TabIndex = 250
        Me.btnClear.Text = "ELIMINA"
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnClear, "Clear current asset allocation")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'BtnSave
        '
        Me.BtnSave.Image = My.Resources.Resources.save_16
        Me.BtnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSave.Location = New System.Drawing.Point(93, 424)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(70, 25)
        Me.BtnSave.TabIndex = 244
        Me.BtnSave.Text = "SALVA"
        Me.BtnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnSave, "Save current asset allocation")
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Image = My.Resources.Resources.add
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(12, 109)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 25)
        Me.btnAdd.TabIndex = 234
        Me.btnAdd.Text = "Aggiungi"
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Add position to current asset allocation")
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'ListOfAA
        '
        Me.ListOfAA.FormattingEnabled = True
        Me.ListOfAA.Location = New System.Drawing.Point(16, 475)
        Me.ListOfAA.Name = "ListOfAA"
        Me.ListOfAA.Size = New System.Drawing.Size(147, 21)
        Me.ListOfAA.TabIndex = 248
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(13, 457)
        Me.Label11.MinimumSize = New System.Drawing.Size(72, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(113, 13)
        Me.Label11.TabIndex = 249
        Me.Label11.Text = "Carica asset allocation"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.AA_building_tool_48
        Me.PictureBox1.Location = New System.Drawing.Point(9, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 242
        Me.PictureBox1.TabStop = False
        '
        'IGrid1DefaultCellStyle
        '
        '
        'IGrid1DefaultColHdrStyle
        '
        '
        'IGrid1RowTextColCellStyle
        '
        '
        'IGrid1RowTextColCellStyle1
        '
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(187, 406)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 13)
        Me.Label23.TabIndex = 252
        Me.Label23.Text = "Rendimenti attesi"
        '
        'ComboPrevisioni
        '
        Me.ComboPrevisioni.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboPrevisioni.FormattingEnabled = True
        Me.ComboPrevisioni.Items.AddRange(New Object() {"Quantalys", "Quantalys + consensus", "Long Term", "Long Term + consensus", "Trend following (nonsolofondi.it)"})
        Me.ComboPrevisioni.Location = New System.Drawing.Point(188, 424)
        Me.ComboPrevisioni.Name = "ComboPrevisioni"
        Me.ComboPrevisioni.Size = New System.Drawing.Size(151, 21)
        Me.ComboPrevisioni.TabIndex = 251
        Me.ComboPrevisioni.Text = "Quantalys + consensus"
        Me.ToolTip1.SetToolTip(Me.ComboPrevisioni, "Scegliere il set di rendimenti da impiegare per l'ottimizzazione")
        '
        'PortfolioCalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 510)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.ComboPrevisioni)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.ListOfAA)
        Me.Controls.Add(Me.lblNumOfMkts)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblTtlWgh)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lblVol)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblRet)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLeverage)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CBisShort)
        Me.Controls.Add(Me.txtWgh)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_mkt)
        Me.Controls.Add(Me.iGholdings)
        Me.Name = "PortfolioCalculator"
        Me.Text = "AA Building tool"
        CType(Me.iGholdings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeverage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IGrid1DefaultCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents iGholdings As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle1 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle1 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle1 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents CB_mkt As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtWgh As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CBisShort As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLeverage As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblRet As System.Windows.Forms.Label
    Friend WithEvents lblVol As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblTtlWgh As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPtfVol As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPtfRet As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblNumOfMkts As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ListOfAA As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label23 As Label
    Friend WithEvents ComboPrevisioni As ComboBox
End Class
