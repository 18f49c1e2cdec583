<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Morningstar
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Morningstar))
        Me.txtISIN = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnGetData = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFndName = New System.Windows.Forms.TextBox()
        Me.txtFndCrncy = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNavValue = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNavDate = New System.Windows.Forms.TextBox()
        Me.txtAssogestioni = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtMorningstar = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCrncy = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.AssetsChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GeoChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.RatingChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ChartDur = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblAvgDur = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblAvgRtg = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.iGridBenchmark = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle1 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.AssetsChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.GeoChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.RatingChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.ChartDur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.iGridBenchmark, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtISIN
        '
        Me.txtISIN.AccessibleName = "IsinToUpdate"
        Me.txtISIN.AccessibleRole = System.Windows.Forms.AccessibleRole.Application
        Me.txtISIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtISIN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtISIN.Location = New System.Drawing.Point(44, 9)
        Me.txtISIN.MaxLength = 12
        Me.txtISIN.Name = "txtISIN"
        Me.txtISIN.Size = New System.Drawing.Size(82, 20)
        Me.txtISIN.TabIndex = 0
        Me.txtISIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ISIN"
        '
        'btnGetData
        '
        Me.btnGetData.Location = New System.Drawing.Point(13, 59)
        Me.btnGetData.Name = "btnGetData"
        Me.btnGetData.Size = New System.Drawing.Size(113, 27)
        Me.btnGetData.TabIndex = 2
        Me.btnGetData.Text = "AVVIA ANALISI"
        Me.btnGetData.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(150, 13)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.MinimumSize = New System.Drawing.Size(82, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Nome del fondo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFndName
        '
        Me.txtFndName.Location = New System.Drawing.Point(234, 9)
        Me.txtFndName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFndName.Name = "txtFndName"
        Me.txtFndName.Size = New System.Drawing.Size(285, 20)
        Me.txtFndName.TabIndex = 3
        '
        'txtFndCrncy
        '
        Me.txtFndCrncy.Location = New System.Drawing.Point(479, 30)
        Me.txtFndCrncy.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFndCrncy.Name = "txtFndCrncy"
        Me.txtFndCrncy.Size = New System.Drawing.Size(40, 20)
        Me.txtFndCrncy.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(441, 34)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Valuta"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNavValue
        '
        Me.txtNavValue.Location = New System.Drawing.Point(234, 30)
        Me.txtNavValue.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNavValue.Name = "txtNavValue"
        Me.txtNavValue.Size = New System.Drawing.Size(55, 20)
        Me.txtNavValue.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(150, 33)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.MinimumSize = New System.Drawing.Size(82, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Ultimo NAV"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(291, 33)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.MinimumSize = New System.Drawing.Size(60, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Data NAV"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNavDate
        '
        Me.txtNavDate.Location = New System.Drawing.Point(353, 30)
        Me.txtNavDate.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNavDate.Name = "txtNavDate"
        Me.txtNavDate.Size = New System.Drawing.Size(75, 20)
        Me.txtNavDate.TabIndex = 5
        Me.txtNavDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAssogestioni
        '
        Me.txtAssogestioni.Location = New System.Drawing.Point(234, 51)
        Me.txtAssogestioni.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAssogestioni.Name = "txtAssogestioni"
        Me.txtAssogestioni.Size = New System.Drawing.Size(244, 20)
        Me.txtAssogestioni.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(140, 54)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.MinimumSize = New System.Drawing.Size(90, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Cat. Assogestioni"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMorningstar
        '
        Me.txtMorningstar.Location = New System.Drawing.Point(234, 72)
        Me.txtMorningstar.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMorningstar.Name = "txtMorningstar"
        Me.txtMorningstar.Size = New System.Drawing.Size(244, 20)
        Me.txtMorningstar.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(140, 75)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.MinimumSize = New System.Drawing.Size(90, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Cat. Morningstar"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Currency"
        '
        'txtCrncy
        '
        Me.txtCrncy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCrncy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCrncy.Location = New System.Drawing.Point(90, 32)
        Me.txtCrncy.MaxLength = 3
        Me.txtCrncy.Name = "txtCrncy"
        Me.txtCrncy.Size = New System.Drawing.Size(36, 20)
        Me.txtCrncy.TabIndex = 1
        Me.txtCrncy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl1.Location = New System.Drawing.Point(0, 208)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(528, 369)
        Me.TabControl1.TabIndex = 26
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.AssetsChart)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(520, 343)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Composizione"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'AssetsChart
        '
        ChartArea1.Name = "ChartArea1"
        Me.AssetsChart.ChartAreas.Add(ChartArea1)
        Me.AssetsChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Name = "Legend1"
        Me.AssetsChart.Legends.Add(Legend1)
        Me.AssetsChart.Location = New System.Drawing.Point(3, 3)
        Me.AssetsChart.Name = "AssetsChart"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.AssetsChart.Series.Add(Series1)
        Me.AssetsChart.Size = New System.Drawing.Size(514, 337)
        Me.AssetsChart.TabIndex = 1
        Me.AssetsChart.Text = "Chart1"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GeoChart)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(520, 343)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Azioni per Area Geografica"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GeoChart
        '
        ChartArea2.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea2.AxisX.IsLabelAutoFit = False
        ChartArea2.AxisX.LabelStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea2.AxisX.LabelStyle.ForeColor = System.Drawing.Color.MidnightBlue
        ChartArea2.AxisX.MajorGrid.Enabled = False
        ChartArea2.AxisX.MajorTickMark.Enabled = False
        ChartArea2.AxisX.TitleFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea2.AxisY.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea2.AxisY.MajorGrid.Enabled = False
        ChartArea2.AxisY.MajorTickMark.Enabled = False
        ChartArea2.AxisY.TitleFont = New System.Drawing.Font("Arial", 8.0!)
        ChartArea2.BackColor = System.Drawing.Color.Linen
        ChartArea2.Name = "ChartArea1"
        Me.GeoChart.ChartAreas.Add(ChartArea2)
        Me.GeoChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend2.Enabled = False
        Legend2.Name = "Legend1"
        Me.GeoChart.Legends.Add(Legend2)
        Me.GeoChart.Location = New System.Drawing.Point(3, 3)
        Me.GeoChart.Name = "GeoChart"
        Series2.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Series2.BorderColor = System.Drawing.Color.LightSteelBlue
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
        Series2.Font = New System.Drawing.Font("Arial", 8.0!)
        Series2.IsValueShownAsLabel = True
        Series2.LabelForeColor = System.Drawing.Color.DimGray
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.GeoChart.Series.Add(Series2)
        Me.GeoChart.Size = New System.Drawing.Size(514, 337)
        Me.GeoChart.TabIndex = 2
        Me.GeoChart.Text = "Chart1"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.RatingChart)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(520, 343)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Analisi del Rating"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'RatingChart
        '
        ChartArea3.Name = "ChartArea1"
        Me.RatingChart.ChartAreas.Add(ChartArea3)
        Me.RatingChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend3.Name = "Legend1"
        Me.RatingChart.Legends.Add(Legend3)
        Me.RatingChart.Location = New System.Drawing.Point(0, 0)
        Me.RatingChart.Name = "RatingChart"
        Me.RatingChart.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series3.IsValueShownAsLabel = True
        Series3.IsXValueIndexed = True
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Series3.SmartLabelStyle.AllowOutsidePlotArea = System.Windows.Forms.DataVisualization.Charting.LabelOutsidePlotAreaStyle.Yes
        Series3.SmartLabelStyle.CalloutLineColor = System.Drawing.Color.Gray
        Series3.SmartLabelStyle.CalloutStyle = System.Windows.Forms.DataVisualization.Charting.LabelCalloutStyle.Box
        Me.RatingChart.Series.Add(Series3)
        Me.RatingChart.Size = New System.Drawing.Size(520, 343)
        Me.RatingChart.TabIndex = 2
        Me.RatingChart.Text = "Chart1"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ChartDur)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(520, 343)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Analisi per scadenze"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ChartDur
        '
        ChartArea4.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea4.AxisX.IsLabelAutoFit = False
        ChartArea4.AxisX.LabelStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea4.AxisX.LabelStyle.ForeColor = System.Drawing.Color.MidnightBlue
        ChartArea4.AxisX.MajorGrid.Enabled = False
        ChartArea4.AxisX.MajorTickMark.Enabled = False
        ChartArea4.AxisX.TitleFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea4.AxisY.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea4.AxisY.MajorGrid.Enabled = False
        ChartArea4.AxisY.MajorTickMark.Enabled = False
        ChartArea4.AxisY.TitleFont = New System.Drawing.Font("Arial", 8.0!)
        ChartArea4.BackColor = System.Drawing.Color.Linen
        ChartArea4.Name = "ChartArea1"
        Me.ChartDur.ChartAreas.Add(ChartArea4)
        Me.ChartDur.Dock = System.Windows.Forms.DockStyle.Fill
        Legend4.Enabled = False
        Legend4.Name = "Legend1"
        Me.ChartDur.Legends.Add(Legend4)
        Me.ChartDur.Location = New System.Drawing.Point(0, 0)
        Me.ChartDur.Name = "ChartDur"
        Series4.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Series4.BorderColor = System.Drawing.Color.LightSteelBlue
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
        Series4.Font = New System.Drawing.Font("Arial", 8.0!)
        Series4.IsValueShownAsLabel = True
        Series4.LabelForeColor = System.Drawing.Color.DimGray
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Me.ChartDur.Series.Add(Series4)
        Me.ChartDur.Size = New System.Drawing.Size(520, 343)
        Me.ChartDur.TabIndex = 3
        Me.ChartDur.Text = "Chart1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label8.Location = New System.Drawing.Point(6, 22)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 13)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Rating medio"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblAvgDur)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblAvgRtg)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.SteelBlue
        Me.GroupBox1.Location = New System.Drawing.Point(357, 97)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(162, 74)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parte Fixed Income"
        '
        'lblAvgDur
        '
        Me.lblAvgDur.AutoSize = True
        Me.lblAvgDur.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgDur.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblAvgDur.Location = New System.Drawing.Point(54, 48)
        Me.lblAvgDur.Name = "lblAvgDur"
        Me.lblAvgDur.Size = New System.Drawing.Size(0, 16)
        Me.lblAvgDur.TabIndex = 30
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label10.Location = New System.Drawing.Point(6, 50)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Duration"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAvgRtg
        '
        Me.lblAvgRtg.AutoSize = True
        Me.lblAvgRtg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgRtg.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblAvgRtg.Location = New System.Drawing.Point(75, 20)
        Me.lblAvgRtg.Name = "lblAvgRtg"
        Me.lblAvgRtg.Size = New System.Drawing.Size(0, 16)
        Me.lblAvgRtg.TabIndex = 28
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.iGridBenchmark)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.GroupBox2.Location = New System.Drawing.Point(8, 93)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(343, 109)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Benchmark consigliato"
        '
        'iGridBenchmark
        '
        Me.iGridBenchmark.BorderStyle = CType(2, EvteRio.Windows.iGridLib.iGBorderStyle)
        Me.iGridBenchmark.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle1
        Me.iGridBenchmark.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle1
        Me.iGridBenchmark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridBenchmark.Header.Visible = False
        Me.iGridBenchmark.Location = New System.Drawing.Point(3, 16)
        Me.iGridBenchmark.Name = "iGridBenchmark"
        Me.iGridBenchmark.Size = New System.Drawing.Size(337, 90)
        Me.iGridBenchmark.TabIndex = 0
        '
        'Morningstar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 577)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtCrncy)
        Me.Controls.Add(Me.txtMorningstar)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtAssogestioni)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtNavDate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtNavValue)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFndCrncy)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFndName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnGetData)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtISIN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Morningstar"
        Me.Text = "ANALISI DELLA COMPOSIZIONE"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.AssetsChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.GeoChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.RatingChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.ChartDur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.iGridBenchmark, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtISIN As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnGetData As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFndName As System.Windows.Forms.TextBox
    Friend WithEvents txtFndCrncy As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNavValue As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNavDate As System.Windows.Forms.TextBox
    Friend WithEvents txtAssogestioni As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMorningstar As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCrncy As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents AssetsChart As DataVisualization.Charting.Chart
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents GeoChart As DataVisualization.Charting.Chart
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents RatingChart As DataVisualization.Charting.Chart
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents ChartDur As DataVisualization.Charting.Chart
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblAvgDur As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents lblAvgRtg As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents IGrid1DefaultCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents iGridBenchmark As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle1 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle1 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
End Class
