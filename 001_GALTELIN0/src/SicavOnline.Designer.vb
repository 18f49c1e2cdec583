<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SicavOnline
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend6 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea7 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend7 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea8 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend8 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SicavOnline))
        Me.txtNavDate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNavValue = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFndCrncy = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFndName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCrncy = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtISIN = New System.Windows.Forms.TextBox()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblMktCap = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblStile = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.AssetsChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.txtMorningstar = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAssogestioni = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblAvgCpn = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblAvgDur = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblAvgRtg = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.iGridBenchmark = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GeoChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SectorChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.lblStyle = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.MktCapChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.RatingChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.ChartDur = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CpnChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.btnGetData = New System.Windows.Forms.Button()
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.TabControl2.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.AssetsChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.iGridBenchmark, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.GeoChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.SectorChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.MktCapChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.RatingChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.ChartDur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.CpnChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNavDate
        '
        Me.txtNavDate.Location = New System.Drawing.Point(373, 69)
        Me.txtNavDate.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNavDate.Name = "txtNavDate"
        Me.txtNavDate.Size = New System.Drawing.Size(75, 20)
        Me.txtNavDate.TabIndex = 6
        Me.txtNavDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(311, 72)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.MinimumSize = New System.Drawing.Size(60, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Data NAV"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNavValue
        '
        Me.txtNavValue.Location = New System.Drawing.Point(247, 69)
        Me.txtNavValue.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNavValue.Name = "txtNavValue"
        Me.txtNavValue.Size = New System.Drawing.Size(60, 20)
        Me.txtNavValue.TabIndex = 5
        Me.txtNavValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(163, 72)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.MinimumSize = New System.Drawing.Size(82, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Ultimo NAV"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFndCrncy
        '
        Me.txtFndCrncy.Location = New System.Drawing.Point(492, 69)
        Me.txtFndCrncy.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFndCrncy.Name = "txtFndCrncy"
        Me.txtFndCrncy.Size = New System.Drawing.Size(40, 20)
        Me.txtFndCrncy.TabIndex = 7
        Me.txtFndCrncy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(454, 73)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Valuta"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFndName
        '
        Me.txtFndName.Location = New System.Drawing.Point(247, 22)
        Me.txtFndName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFndName.Multiline = True
        Me.txtFndName.Name = "txtFndName"
        Me.txtFndName.Size = New System.Drawing.Size(285, 35)
        Me.txtFndName.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(163, 26)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.MinimumSize = New System.Drawing.Size(82, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Nome del fondo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Currency"
        '
        'txtCrncy
        '
        Me.txtCrncy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCrncy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCrncy.Location = New System.Drawing.Point(103, 37)
        Me.txtCrncy.MaxLength = 3
        Me.txtCrncy.Name = "txtCrncy"
        Me.txtCrncy.Size = New System.Drawing.Size(36, 20)
        Me.txtCrncy.TabIndex = 2
        Me.txtCrncy.Text = "USD"
        Me.txtCrncy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "ISIN"
        '
        'txtISIN
        '
        Me.txtISIN.AccessibleName = "IsinToUpdate"
        Me.txtISIN.AccessibleRole = System.Windows.Forms.AccessibleRole.Application
        Me.txtISIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtISIN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtISIN.Location = New System.Drawing.Point(43, 15)
        Me.txtISIN.MaxLength = 12
        Me.txtISIN.Name = "txtISIN"
        Me.txtISIN.Size = New System.Drawing.Size(96, 20)
        Me.txtISIN.TabIndex = 1
        Me.txtISIN.Text = "IE0004446757"
        Me.txtISIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabControl2
        '
        Me.TabControl2.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl2.Controls.Add(Me.TabPage9)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl2.Location = New System.Drawing.Point(12, 119)
        Me.TabControl2.Multiline = True
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(524, 465)
        Me.TabControl2.TabIndex = 36
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.GroupBox3)
        Me.TabPage9.Controls.Add(Me.AssetsChart)
        Me.TabPage9.Controls.Add(Me.txtMorningstar)
        Me.TabPage9.Controls.Add(Me.Label7)
        Me.TabPage9.Controls.Add(Me.txtAssogestioni)
        Me.TabPage9.Controls.Add(Me.Label6)
        Me.TabPage9.Controls.Add(Me.GroupBox1)
        Me.TabPage9.Controls.Add(Me.GroupBox2)
        Me.TabPage9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage9.Location = New System.Drawing.Point(4, 25)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(516, 436)
        Me.TabPage9.TabIndex = 2
        Me.TabPage9.Text = "Scheda di riepilogo"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblMktCap)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.lblStile)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.DarkRed
        Me.GroupBox3.Location = New System.Drawing.Point(350, 103)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(162, 62)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Parte azionaria"
        '
        'lblMktCap
        '
        Me.lblMktCap.AutoSize = True
        Me.lblMktCap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMktCap.ForeColor = System.Drawing.Color.DarkRed
        Me.lblMktCap.Location = New System.Drawing.Point(63, 42)
        Me.lblMktCap.Name = "lblMktCap"
        Me.lblMktCap.Size = New System.Drawing.Size(0, 14)
        Me.lblMktCap.TabIndex = 30
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkRed
        Me.Label12.Location = New System.Drawing.Point(6, 42)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Capitalizz."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStile
        '
        Me.lblStile.AutoSize = True
        Me.lblStile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStile.ForeColor = System.Drawing.Color.DarkRed
        Me.lblStile.Location = New System.Drawing.Point(63, 22)
        Me.lblStile.Name = "lblStile"
        Me.lblStile.Size = New System.Drawing.Size(0, 14)
        Me.lblStile.TabIndex = 28
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkRed
        Me.Label14.Location = New System.Drawing.Point(6, 22)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(27, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Stile"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AssetsChart
        '
        Me.AssetsChart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AssetsChart.BorderlineColor = System.Drawing.Color.DarkGray
        Me.AssetsChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea2.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea2.Name = "ChartArea1"
        Me.AssetsChart.ChartAreas.Add(ChartArea2)
        Legend2.Name = "Legend1"
        Me.AssetsChart.Legends.Add(Legend2)
        Me.AssetsChart.Location = New System.Drawing.Point(3, 169)
        Me.AssetsChart.Name = "AssetsChart"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.AssetsChart.Series.Add(Series2)
        Me.AssetsChart.Size = New System.Drawing.Size(509, 263)
        Me.AssetsChart.TabIndex = 41
        Me.AssetsChart.Text = "Chart1"
        '
        'txtMorningstar
        '
        Me.txtMorningstar.Location = New System.Drawing.Point(99, 38)
        Me.txtMorningstar.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMorningstar.Name = "txtMorningstar"
        Me.txtMorningstar.Size = New System.Drawing.Size(244, 20)
        Me.txtMorningstar.TabIndex = 38
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 41)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.MinimumSize = New System.Drawing.Size(90, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Cat. Morningstar"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAssogestioni
        '
        Me.txtAssogestioni.Location = New System.Drawing.Point(99, 17)
        Me.txtAssogestioni.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAssogestioni.Name = "txtAssogestioni"
        Me.txtAssogestioni.Size = New System.Drawing.Size(244, 20)
        Me.txtAssogestioni.TabIndex = 37
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 20)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.MinimumSize = New System.Drawing.Size(90, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 13)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Cat. Assogestioni"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblAvgCpn)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.lblAvgDur)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblAvgRtg)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.DarkGreen
        Me.GroupBox1.Location = New System.Drawing.Point(350, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(162, 86)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parte obbligazionaria"
        '
        'lblAvgCpn
        '
        Me.lblAvgCpn.AutoSize = True
        Me.lblAvgCpn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgCpn.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblAvgCpn.Location = New System.Drawing.Point(81, 64)
        Me.lblAvgCpn.Name = "lblAvgCpn"
        Me.lblAvgCpn.Size = New System.Drawing.Size(0, 14)
        Me.lblAvgCpn.TabIndex = 32
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label13.Location = New System.Drawing.Point(6, 64)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 13)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Cedola media"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAvgDur
        '
        Me.lblAvgDur.AutoSize = True
        Me.lblAvgDur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgDur.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblAvgDur.Location = New System.Drawing.Point(54, 43)
        Me.lblAvgDur.Name = "lblAvgDur"
        Me.lblAvgDur.Size = New System.Drawing.Size(0, 14)
        Me.lblAvgDur.TabIndex = 30
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label10.Location = New System.Drawing.Point(6, 43)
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
        Me.lblAvgRtg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvgRtg.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblAvgRtg.Location = New System.Drawing.Point(75, 22)
        Me.lblAvgRtg.Name = "lblAvgRtg"
        Me.lblAvgRtg.Size = New System.Drawing.Size(0, 14)
        Me.lblAvgRtg.TabIndex = 28
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label8.Location = New System.Drawing.Point(6, 22)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 13)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Rating medio"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.iGridBenchmark)
        Me.GroupBox2.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.GroupBox2.Location = New System.Drawing.Point(0, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(346, 104)
        Me.GroupBox2.TabIndex = 35
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Benchmark consigliato"
        '
        'iGridBenchmark
        '
        Me.iGridBenchmark.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.iGridBenchmark.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.iGridBenchmark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridBenchmark.Header.Height = 16
        Me.iGridBenchmark.Header.Visible = False
        Me.iGridBenchmark.Location = New System.Drawing.Point(3, 16)
        Me.iGridBenchmark.Name = "iGridBenchmark"
        Me.iGridBenchmark.Size = New System.Drawing.Size(340, 85)
        Me.iGridBenchmark.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.LightGray
        Me.TabPage5.Controls.Add(Me.TabControl1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(516, 436)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Parte Azionaria"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(510, 430)
        Me.TabControl1.TabIndex = 36
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GeoChart)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(502, 404)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Azioni per Area Geografica"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GeoChart
        '
        Me.GeoChart.BorderlineColor = System.Drawing.Color.DarkGray
        Me.GeoChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea3.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea3.AxisX.IsLabelAutoFit = False
        ChartArea3.AxisX.LabelStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea3.AxisX.LabelStyle.ForeColor = System.Drawing.Color.MidnightBlue
        ChartArea3.AxisX.MajorGrid.Enabled = False
        ChartArea3.AxisX.MajorTickMark.Enabled = False
        ChartArea3.AxisX.TitleFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea3.AxisY.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea3.AxisY.MajorGrid.Enabled = False
        ChartArea3.AxisY.MajorTickMark.Enabled = False
        ChartArea3.AxisY.TitleFont = New System.Drawing.Font("Arial", 8.0!)
        ChartArea3.BackColor = System.Drawing.Color.White
        ChartArea3.Name = "ChartArea1"
        Me.GeoChart.ChartAreas.Add(ChartArea3)
        Me.GeoChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend3.Name = "Legend1"
        Legend3.TableStyle = System.Windows.Forms.DataVisualization.Charting.LegendTableStyle.Tall
        Me.GeoChart.Legends.Add(Legend3)
        Me.GeoChart.Location = New System.Drawing.Point(3, 3)
        Me.GeoChart.Name = "GeoChart"
        Series3.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Series3.BorderColor = System.Drawing.Color.LightSteelBlue
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series3.Font = New System.Drawing.Font("Arial", 8.0!)
        Series3.IsValueShownAsLabel = True
        Series3.LabelForeColor = System.Drawing.Color.DimGray
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Series3.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Pastel
        Me.GeoChart.Series.Add(Series3)
        Me.GeoChart.Size = New System.Drawing.Size(496, 398)
        Me.GeoChart.TabIndex = 2
        Me.GeoChart.Text = "Chart1"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.SectorChart)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(502, 404)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Analisi Settoriale"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'SectorChart
        '
        Me.SectorChart.BorderlineColor = System.Drawing.Color.DarkGray
        Me.SectorChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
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
        ChartArea4.BackColor = System.Drawing.Color.White
        ChartArea4.Name = "ChartArea1"
        Me.SectorChart.ChartAreas.Add(ChartArea4)
        Me.SectorChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend4.Name = "Legend1"
        Legend4.TableStyle = System.Windows.Forms.DataVisualization.Charting.LegendTableStyle.Tall
        Me.SectorChart.Legends.Add(Legend4)
        Me.SectorChart.Location = New System.Drawing.Point(0, 0)
        Me.SectorChart.Name = "SectorChart"
        Series4.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Series4.BorderColor = System.Drawing.Color.LightSteelBlue
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series4.Font = New System.Drawing.Font("Arial", 8.0!)
        Series4.IsValueShownAsLabel = True
        Series4.LabelForeColor = System.Drawing.Color.DimGray
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Series4.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Pastel
        Me.SectorChart.Series.Add(Series4)
        Me.SectorChart.Size = New System.Drawing.Size(502, 404)
        Me.SectorChart.TabIndex = 3
        Me.SectorChart.Text = "Chart1"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lblStyle)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.MktCapChart)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(502, 404)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Stile e Capitalizzazione"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lblStyle
        '
        Me.lblStyle.AutoSize = True
        Me.lblStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStyle.Location = New System.Drawing.Point(100, 16)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.Size = New System.Drawing.Size(0, 13)
        Me.lblStyle.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Stile prevalente: "
        '
        'MktCapChart
        '
        Me.MktCapChart.BorderlineColor = System.Drawing.Color.DarkGray
        Me.MktCapChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea5.AxisX.LabelAutoFitStyle = CType((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.StaggeredLabels Or (System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30 Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.WordWrap)), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea5.AxisX.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea5.AxisX.LabelStyle.Interval = 1.0R
        ChartArea5.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightGray
        ChartArea5.AxisX.MinorGrid.Enabled = True
        ChartArea5.AxisX.MinorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea5.AxisX.Title = "Capitalizzazione"
        ChartArea5.AxisY.LabelAutoFitStyle = CType((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.StaggeredLabels Or (System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30 Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.WordWrap)), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea5.AxisY.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea5.AxisY.LabelStyle.Format = "{0.00%}"
        ChartArea5.AxisY.LabelStyle.Interval = 0R
        ChartArea5.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea5.AxisY.Title = "% parte azionaria"
        ChartArea5.Name = "ChartArea1"
        Me.MktCapChart.ChartAreas.Add(ChartArea5)
        Me.MktCapChart.Dock = System.Windows.Forms.DockStyle.Bottom
        Legend5.Name = "Legend1"
        Me.MktCapChart.Legends.Add(Legend5)
        Me.MktCapChart.Location = New System.Drawing.Point(0, 48)
        Me.MktCapChart.Name = "MktCapChart"
        Me.MktCapChart.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series5.ChartArea = "ChartArea1"
        Series5.IsValueShownAsLabel = True
        Series5.IsXValueIndexed = True
        Series5.Legend = "Legend1"
        Series5.Name = "Series1"
        Series5.SmartLabelStyle.AllowOutsidePlotArea = System.Windows.Forms.DataVisualization.Charting.LabelOutsidePlotAreaStyle.Yes
        Series5.SmartLabelStyle.CalloutLineColor = System.Drawing.Color.Gray
        Series5.SmartLabelStyle.CalloutStyle = System.Windows.Forms.DataVisualization.Charting.LabelCalloutStyle.Box
        Me.MktCapChart.Series.Add(Series5)
        Me.MktCapChart.Size = New System.Drawing.Size(502, 356)
        Me.MktCapChart.TabIndex = 6
        Me.MktCapChart.Text = "Chart1"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.LightGray
        Me.TabPage6.Controls.Add(Me.TabControl3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(516, 436)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Parte Obbligazionaria"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage7)
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage1)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(3, 3)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(510, 430)
        Me.TabControl3.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.RatingChart)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(502, 404)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Analisi per Rating"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'RatingChart
        '
        Me.RatingChart.BorderlineColor = System.Drawing.Color.DarkGray
        Me.RatingChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea6.Name = "ChartArea1"
        Me.RatingChart.ChartAreas.Add(ChartArea6)
        Me.RatingChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend6.Name = "Legend1"
        Me.RatingChart.Legends.Add(Legend6)
        Me.RatingChart.Location = New System.Drawing.Point(3, 3)
        Me.RatingChart.Name = "RatingChart"
        Me.RatingChart.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series6.ChartArea = "ChartArea1"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series6.IsValueShownAsLabel = True
        Series6.IsXValueIndexed = True
        Series6.Legend = "Legend1"
        Series6.Name = "Series1"
        Series6.SmartLabelStyle.AllowOutsidePlotArea = System.Windows.Forms.DataVisualization.Charting.LabelOutsidePlotAreaStyle.Yes
        Series6.SmartLabelStyle.CalloutLineColor = System.Drawing.Color.Gray
        Series6.SmartLabelStyle.CalloutStyle = System.Windows.Forms.DataVisualization.Charting.LabelCalloutStyle.Box
        Me.RatingChart.Series.Add(Series6)
        Me.RatingChart.Size = New System.Drawing.Size(496, 398)
        Me.RatingChart.TabIndex = 3
        Me.RatingChart.Text = "Chart1"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.ChartDur)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(502, 404)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Analisi per Scadenze"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'ChartDur
        '
        Me.ChartDur.BorderlineColor = System.Drawing.Color.DarkGray
        Me.ChartDur.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea7.Name = "ChartArea1"
        Me.ChartDur.ChartAreas.Add(ChartArea7)
        Me.ChartDur.Dock = System.Windows.Forms.DockStyle.Fill
        Legend7.Name = "Legend1"
        Me.ChartDur.Legends.Add(Legend7)
        Me.ChartDur.Location = New System.Drawing.Point(3, 3)
        Me.ChartDur.Name = "ChartDur"
        Me.ChartDur.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series7.ChartArea = "ChartArea1"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series7.IsValueShownAsLabel = True
        Series7.IsXValueIndexed = True
        Series7.Legend = "Legend1"
        Series7.Name = "Series1"
        Series7.SmartLabelStyle.AllowOutsidePlotArea = System.Windows.Forms.DataVisualization.Charting.LabelOutsidePlotAreaStyle.Yes
        Series7.SmartLabelStyle.CalloutLineColor = System.Drawing.Color.Gray
        Series7.SmartLabelStyle.CalloutStyle = System.Windows.Forms.DataVisualization.Charting.LabelCalloutStyle.Box
        Me.ChartDur.Series.Add(Series7)
        Me.ChartDur.Size = New System.Drawing.Size(496, 398)
        Me.ChartDur.TabIndex = 4
        Me.ChartDur.Text = "Chart1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CpnChart)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(502, 404)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Flussi da cedole"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CpnChart
        '
        Me.CpnChart.BorderlineColor = System.Drawing.Color.DarkGray
        Me.CpnChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea8.AxisX.LabelAutoFitStyle = CType((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.StaggeredLabels Or (System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30 Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.WordWrap)), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea8.AxisX.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea8.AxisX.LabelStyle.Interval = 1.0R
        ChartArea8.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea8.AxisX.MajorGrid.LineColor = System.Drawing.Color.LightGray
        ChartArea8.AxisX.MinorGrid.Enabled = True
        ChartArea8.AxisX.MinorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea8.AxisX.Title = "Cedola"
        ChartArea8.AxisY.LabelAutoFitStyle = CType((System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.StaggeredLabels Or (System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30 Or System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles.WordWrap)), System.Windows.Forms.DataVisualization.Charting.LabelAutoFitStyles)
        ChartArea8.AxisY.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea8.AxisY.LabelStyle.Format = "{0.00%}"
        ChartArea8.AxisY.LabelStyle.Interval = 0R
        ChartArea8.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea8.AxisY.Title = "% in portafoglio"
        ChartArea8.Name = "ChartArea1"
        Me.CpnChart.ChartAreas.Add(ChartArea8)
        Me.CpnChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend8.Name = "Legend1"
        Me.CpnChart.Legends.Add(Legend8)
        Me.CpnChart.Location = New System.Drawing.Point(0, 0)
        Me.CpnChart.Name = "CpnChart"
        Me.CpnChart.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series8.ChartArea = "ChartArea1"
        Series8.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
        Series8.IsValueShownAsLabel = True
        Series8.IsXValueIndexed = True
        Series8.Legend = "Legend1"
        Series8.Name = "Series1"
        Series8.SmartLabelStyle.AllowOutsidePlotArea = System.Windows.Forms.DataVisualization.Charting.LabelOutsidePlotAreaStyle.Yes
        Series8.SmartLabelStyle.CalloutLineColor = System.Drawing.Color.Gray
        Series8.SmartLabelStyle.CalloutStyle = System.Windows.Forms.DataVisualization.Charting.LabelCalloutStyle.Box
        Me.CpnChart.Series.Add(Series8)
        Me.CpnChart.Size = New System.Drawing.Size(502, 404)
        Me.CpnChart.TabIndex = 5
        Me.CpnChart.Text = "Chart1"
        '
        'btnGetData
        '
        Me.btnGetData.Image = My.Resources.Resources.fund_analyser_32
        Me.btnGetData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGetData.Location = New System.Drawing.Point(40, 63)
        Me.btnGetData.Name = "btnGetData"
        Me.btnGetData.Size = New System.Drawing.Size(99, 42)
        Me.btnGetData.TabIndex = 3
        Me.btnGetData.Text = "  AVVIA ANALISI"
        Me.btnGetData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGetData.UseVisualStyleBackColor = True
        '
        'SicavOnline
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(553, 588)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtCrncy)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtISIN)
        Me.Controls.Add(Me.btnGetData)
        Me.Controls.Add(Me.txtNavDate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtNavValue)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFndCrncy)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFndName)
        Me.Controls.Add(Me.Label2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SicavOnline"
        Me.Text = "Analizzatore di SICAV"
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.AssetsChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.iGridBenchmark, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.GeoChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.SectorChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.MktCapChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        CType(Me.RatingChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        CType(Me.ChartDur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.CpnChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtNavDate As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtNavValue As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtFndCrncy As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtFndName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnGetData As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents txtCrncy As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtISIN As TextBox
    Friend WithEvents IGrid1DefaultCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents GeoChart As DataVisualization.Charting.Chart
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents txtMorningstar As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtAssogestioni As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblAvgDur As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents lblAvgRtg As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents iGridBenchmark As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents TabControl3 As TabControl
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents RatingChart As DataVisualization.Charting.Chart
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents ChartDur As DataVisualization.Charting.Chart
    Friend WithEvents AssetsChart As DataVisualization.Charting.Chart
    Friend WithEvents SectorChart As DataVisualization.Charting.Chart
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents lblMktCap As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents lblStile As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents lblAvgCpn As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents CpnChart As DataVisualization.Charting.Chart
    Friend WithEvents MktCapChart As DataVisualization.Charting.Chart
    Friend WithEvents lblStyle As Label
    Friend WithEvents Label9 As Label
End Class
