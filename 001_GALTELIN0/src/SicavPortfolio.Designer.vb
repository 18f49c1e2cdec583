Partial Class SicavPortfolio
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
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
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend6 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SicavPortfolio))
        Me.OpenPortfolio = New System.Windows.Forms.OpenFileDialog()
        Me.iGridSicav = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnDarta = New System.Windows.Forms.Button()
        Me.btnXlsFree = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.lblAnalisiInCorso = New System.Windows.Forms.Label()
        Me.btnAnalizza = New System.Windows.Forms.Button()
        Me.btnCarica = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GridLookThrough = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle1 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ClassiDettaglio = New System.Windows.Forms.GroupBox()
        Me.iGridDettaglio = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle2 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle2 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.iGridEscluse = New EvteRio.Windows.iGridLib.iGrid()
        Me.lblM2M_escluso = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCopertura = New System.Windows.Forms.Label()
        Me.iGridAnalizzate = New EvteRio.Windows.iGridLib.iGrid()
        Me.lblM2M_analizzato = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblM2M_totale = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblBaseCrncy = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ClassChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.ChartStyle = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.iGridDrill1 = New EvteRio.Windows.iGridLib.iGrid()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SectorChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GeoChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtAvgDuration = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtAvgYield = New System.Windows.Forms.TextBox()
        Me.txtAvgRtg = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.MaturityChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.DettagliBond = New System.Windows.Forms.GroupBox()
        Me.iGridDrill2 = New EvteRio.Windows.iGridLib.iGrid()
        Me.lblRating = New System.Windows.Forms.Label()
        Me.RatingChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GeoImages = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.SectorImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        CType(Me.iGridSicav, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.GridLookThrough, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.ClassiDettaglio.SuspendLayout()
        CType(Me.iGridDettaglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.iGridEscluse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.iGridAnalizzate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClassChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.ChartStyle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.iGridDrill1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SectorChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GeoChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.MaturityChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DettagliBond.SuspendLayout()
        CType(Me.iGridDrill2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RatingChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenPortfolio
        '
        Me.OpenPortfolio.DefaultExt = "mkdb"
        Me.OpenPortfolio.InitialDirectory = "c:\"
        Me.OpenPortfolio.Title = "Scegliere il foglio Excel"
        '
        'iGridSicav
        '
        Me.iGridSicav.BorderColor = System.Drawing.Color.Beige
        Me.iGridSicav.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Single
        Me.iGridSicav.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.iGridSicav.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.iGridSicav.Header.Height = 16
        Me.iGridSicav.Header.Visible = False
        Me.iGridSicav.Location = New System.Drawing.Point(4, 57)
        Me.iGridSicav.Name = "iGridSicav"
        Me.iGridSicav.Size = New System.Drawing.Size(635, 449)
        Me.iGridSicav.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl1.ImageList = Me.GeoImages
        Me.TabControl1.Location = New System.Drawing.Point(0, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(650, 533)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnDarta)
        Me.TabPage1.Controls.Add(Me.btnXlsFree)
        Me.TabPage1.Controls.Add(Me.btnPrintReport)
        Me.TabPage1.Controls.Add(Me.lblAnalisiInCorso)
        Me.TabPage1.Controls.Add(Me.btnAnalizza)
        Me.TabPage1.Controls.Add(Me.iGridSicav)
        Me.TabPage1.Controls.Add(Me.btnCarica)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(642, 506)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Importa da Excel"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnDarta
        '
        Me.btnDarta.Image = My.Resources.Resources.Element32x32
        Me.btnDarta.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDarta.Location = New System.Drawing.Point(119, 7)
        Me.btnDarta.Name = "btnDarta"
        Me.btnDarta.Size = New System.Drawing.Size(97, 44)
        Me.btnDarta.TabIndex = 273
        Me.btnDarta.Text = "DARTA da file .xls"
        Me.btnDarta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDarta.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnDarta, "Carica le posizioni sotto polizza da un file xls generato da One." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(position keeper/sezione ""Polizze uni" &
        "t linked""/esporta in Excel)")
        Me.btnDarta.UseVisualStyleBackColor = True
        '
        'btnXlsFree
        '
        Me.btnXlsFree.Image = My.Resources.Resources.xls24bis
        Me.btnXlsFree.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXlsFree.Location = New System.Drawing.Point(215, 7)
        Me.btnXlsFree.Name = "btnXlsFree"
        Me.btnXlsFree.Size = New System.Drawing.Size(91, 44)
        Me.btnXlsFree.TabIndex = 272
        Me.btnXlsFree.Text = "Importa da modello"
        Me.btnXlsFree.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXlsFree.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnXlsFree, "Importa i dati da un foglio Excel col seguante formato:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Colonna A - Nom" &
        "e Sicav" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Colonna B - ISIN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Colonna C - Di" &
        "visa" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Colonna D - N° quote" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "n.b. Niente int" &
        "estazioni di colonna")
        Me.btnXlsFree.UseVisualStyleBackColor = True
        '
        'btnPrintReport
        '
        Me.btnPrintReport.Enabled = False
        Me.btnPrintReport.Image = My.Resources.Resources.pdf
        Me.btnPrintReport.Location = New System.Drawing.Point(562, 11)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(75, 40)
        Me.btnPrintReport.TabIndex = 271
        Me.btnPrintReport.Text = "Stampa report"
        Me.btnPrintReport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnPrintReport, "Genera un report di analisi, completo di tutti i dettagli")
        Me.btnPrintReport.UseVisualStyleBackColor = True
        '
        'lblAnalisiInCorso
        '
        Me.lblAnalisiInCorso.AutoSize = True
        Me.lblAnalisiInCorso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnalisiInCorso.ForeColor = System.Drawing.Color.Red
        Me.lblAnalisiInCorso.Location = New System.Drawing.Point(338, 26)
        Me.lblAnalisiInCorso.Name = "lblAnalisiInCorso"
        Me.lblAnalisiInCorso.Size = New System.Drawing.Size(0, 13)
        Me.lblAnalisiInCorso.TabIndex = 10
        '
        'btnAnalizza
        '
        Me.btnAnalizza.Image = My.Resources.Resources.look_through24
        Me.btnAnalizza.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnalizza.Location = New System.Drawing.Point(331, 14)
        Me.btnAnalizza.Name = "btnAnalizza"
        Me.btnAnalizza.Size = New System.Drawing.Size(87, 32)
        Me.btnAnalizza.TabIndex = 9
        Me.btnAnalizza.Text = " ANALISI"
        Me.btnAnalizza.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnAnalizza, "Analizza il portafoglio caricato")
        Me.btnAnalizza.UseVisualStyleBackColor = True
        '
        'btnCarica
        '
        Me.btnCarica.Image = My.Resources.Resources.One32x32
        Me.btnCarica.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCarica.Location = New System.Drawing.Point(6, 7)
        Me.btnCarica.Name = "btnCarica"
        Me.btnCarica.Size = New System.Drawing.Size(114, 44)
        Me.btnCarica.TabIndex = 0
        Me.btnCarica.Text = "IMPORTA DA FILE .xls"
        Me.btnCarica.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCarica.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnCarica, "Carica le posizioni in Sicav da un file xls generato da One." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(position keeper/sezio" &
        "ne ""SICAV""/esporta in Excel)")
        Me.btnCarica.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GridLookThrough)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(642, 506)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dettaglio SICAV"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GridLookThrough
        '
        Me.GridLookThrough.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle1
        Me.GridLookThrough.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle1
        Me.GridLookThrough.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridLookThrough.Header.Height = 16
        Me.GridLookThrough.Location = New System.Drawing.Point(3, 3)
        Me.GridLookThrough.Name = "GridLookThrough"
        Me.GridLookThrough.Size = New System.Drawing.Size(636, 500)
        Me.GridLookThrough.SortByLevels = True
        Me.GridLookThrough.TabIndex = 7
        '
        'TabPage3
        '
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.Controls.Add(Me.TabControl2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(642, 506)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "DATI AGGREGATI"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(642, 506)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ClassiDettaglio)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.GroupBox2)
        Me.TabPage4.Controls.Add(Me.GroupBox1)
        Me.TabPage4.Controls.Add(Me.lblM2M_totale)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.lblBaseCrncy)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.ClassChart)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(634, 477)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Dati generali"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ClassiDettaglio
        '
        Me.ClassiDettaglio.Controls.Add(Me.iGridDettaglio)
        Me.ClassiDettaglio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassiDettaglio.ForeColor = System.Drawing.Color.Black
        Me.ClassiDettaglio.Location = New System.Drawing.Point(274, 225)
        Me.ClassiDettaglio.Name = "ClassiDettaglio"
        Me.ClassiDettaglio.Size = New System.Drawing.Size(354, 237)
        Me.ClassiDettaglio.TabIndex = 261
        Me.ClassiDettaglio.TabStop = False
        Me.ClassiDettaglio.Text = "Dettaglio azioni"
        '
        'iGridDettaglio
        '
        Me.iGridDettaglio.BackColor = System.Drawing.Color.Transparent
        Me.iGridDettaglio.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Raised
        Me.iGridDettaglio.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle2
        Me.iGridDettaglio.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle2
        Me.iGridDettaglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridDettaglio.Header.Height = 16
        Me.iGridDettaglio.Header.Visible = False
        Me.iGridDettaglio.Location = New System.Drawing.Point(3, 16)
        Me.iGridDettaglio.Name = "iGridDettaglio"
        Me.iGridDettaglio.Size = New System.Drawing.Size(348, 218)
        Me.iGridDettaglio.TabIndex = 255
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Brown
        Me.Label6.Location = New System.Drawing.Point(345, 204)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(188, 13)
        Me.Label6.TabIndex = 260
        Me.Label6.Text = "composizione delle diverse asset class"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Brown
        Me.Label3.Location = New System.Drawing.Point(338, 189)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(205, 13)
        Me.Label3.TabIndex = 259
        Me.Label3.Text = "Cliccare sul grafico a sinistra per vedere la"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.iGridEscluse)
        Me.GroupBox2.Controls.Add(Me.lblM2M_escluso)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(318, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(307, 128)
        Me.GroupBox2.TabIndex = 258
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "SICAV non analizzate"
        '
        'iGridEscluse
        '
        Me.iGridEscluse.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Raised
        Me.iGridEscluse.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle2
        Me.iGridEscluse.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle2
        Me.iGridEscluse.Header.Height = 16
        Me.iGridEscluse.Header.Visible = False
        Me.iGridEscluse.Location = New System.Drawing.Point(4, 17)
        Me.iGridEscluse.Name = "iGridEscluse"
        Me.iGridEscluse.Size = New System.Drawing.Size(287, 84)
        Me.iGridEscluse.TabIndex = 257
        '
        'lblM2M_escluso
        '
        Me.lblM2M_escluso.AutoSize = True
        Me.lblM2M_escluso.BackColor = System.Drawing.Color.Linen
        Me.lblM2M_escluso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblM2M_escluso.Location = New System.Drawing.Point(85, 106)
        Me.lblM2M_escluso.MinimumSize = New System.Drawing.Size(85, 0)
        Me.lblM2M_escluso.Name = "lblM2M_escluso"
        Me.lblM2M_escluso.Size = New System.Drawing.Size(85, 15)
        Me.lblM2M_escluso.TabIndex = 256
        Me.lblM2M_escluso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 255
        Me.Label7.Text = "Non analizzato:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCopertura)
        Me.GroupBox1.Controls.Add(Me.iGridAnalizzate)
        Me.GroupBox1.Controls.Add(Me.lblM2M_analizzato)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(306, 128)
        Me.GroupBox1.TabIndex = 257
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SICAV analizzate"
        '
        'lblCopertura
        '
        Me.lblCopertura.AutoSize = True
        Me.lblCopertura.Location = New System.Drawing.Point(185, 106)
        Me.lblCopertura.Name = "lblCopertura"
        Me.lblCopertura.Size = New System.Drawing.Size(0, 13)
        Me.lblCopertura.TabIndex = 256
        '
        'iGridAnalizzate
        '
        Me.iGridAnalizzate.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Raised
        Me.iGridAnalizzate.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle2
        Me.iGridAnalizzate.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle2
        Me.iGridAnalizzate.Header.Height = 16
        Me.iGridAnalizzate.Header.Visible = False
        Me.iGridAnalizzate.Location = New System.Drawing.Point(4, 17)
        Me.iGridAnalizzate.Name = "iGridAnalizzate"
        Me.iGridAnalizzate.Size = New System.Drawing.Size(287, 84)
        Me.iGridAnalizzate.TabIndex = 255
        '
        'lblM2M_analizzato
        '
        Me.lblM2M_analizzato.AutoSize = True
        Me.lblM2M_analizzato.BackColor = System.Drawing.Color.Beige
        Me.lblM2M_analizzato.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblM2M_analizzato.Location = New System.Drawing.Point(93, 106)
        Me.lblM2M_analizzato.MinimumSize = New System.Drawing.Size(85, 0)
        Me.lblM2M_analizzato.Name = "lblM2M_analizzato"
        Me.lblM2M_analizzato.Size = New System.Drawing.Size(85, 15)
        Me.lblM2M_analizzato.TabIndex = 254
        Me.lblM2M_analizzato.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 106)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 13)
        Me.Label9.TabIndex = 253
        Me.Label9.Text = "Totale analizzato:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM2M_totale
        '
        Me.lblM2M_totale.AutoSize = True
        Me.lblM2M_totale.BackColor = System.Drawing.Color.White
        Me.lblM2M_totale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblM2M_totale.Location = New System.Drawing.Point(278, 8)
        Me.lblM2M_totale.MinimumSize = New System.Drawing.Size(100, 0)
        Me.lblM2M_totale.Name = "lblM2M_totale"
        Me.lblM2M_totale.Size = New System.Drawing.Size(100, 15)
        Me.lblM2M_totale.TabIndex = 252
        Me.lblM2M_totale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(168, 8)
        Me.Label4.MinimumSize = New System.Drawing.Size(110, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 13)
        Me.Label4.TabIndex = 251
        Me.Label4.Text = "Controvalore totale:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBaseCrncy
        '
        Me.lblBaseCrncy.AutoSize = True
        Me.lblBaseCrncy.BackColor = System.Drawing.Color.White
        Me.lblBaseCrncy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBaseCrncy.Location = New System.Drawing.Point(116, 8)
        Me.lblBaseCrncy.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblBaseCrncy.Name = "lblBaseCrncy"
        Me.lblBaseCrncy.Size = New System.Drawing.Size(40, 15)
        Me.lblBaseCrncy.TabIndex = 250
        Me.lblBaseCrncy.Text = "EUR"
        Me.lblBaseCrncy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 8)
        Me.Label2.MinimumSize = New System.Drawing.Size(110, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.TabIndex = 249
        Me.Label2.Text = "Valuta di base:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 175)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(218, 13)
        Me.Label1.TabIndex = 248
        Me.Label1.Text = "ASSET ALLOCATION COMPLESSIVA"
        '
        'ClassChart
        '
        Me.ClassChart.BackColor = System.Drawing.Color.Transparent
        Me.ClassChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.ClassChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.Area3DStyle.Enable3D = True
        ChartArea1.Area3DStyle.Inclination = 35
        ChartArea1.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea1.Area3DStyle.WallWidth = 5
        ChartArea1.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisY.LabelAutoFitMaxFontSize = 8
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.BackColor = System.Drawing.Color.Transparent
        ChartArea1.Name = "ChartArea1"
        Me.ClassChart.ChartAreas.Add(ChartArea1)
        Legend1.BackColor = System.Drawing.Color.Transparent
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.ForeColor = System.Drawing.Color.DimGray
        Legend1.IsTextAutoFit = False
        Legend1.Name = "Legend1"
        Me.ClassChart.Legends.Add(Legend1)
        Me.ClassChart.Location = New System.Drawing.Point(10, 191)
        Me.ClassChart.Name = "ClassChart"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series1.IsVisibleInLegend = False
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Series1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Pastel
        Me.ClassChart.Series.Add(Series1)
        Me.ClassChart.Size = New System.Drawing.Size(252, 271)
        Me.ClassChart.TabIndex = 247
        Me.ClassChart.Text = "Chart1"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.ChartStyle)
        Me.TabPage5.Controls.Add(Me.GroupBox4)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Controls.Add(Me.SectorChart)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.GeoChart)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(634, 477)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Parte Azionaria"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'ChartStyle
        '
        Me.ChartStyle.BackColor = System.Drawing.Color.Transparent
        Me.ChartStyle.BorderlineColor = System.Drawing.Color.LightGray
        Me.ChartStyle.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea2.Area3DStyle.Enable3D = True
        ChartArea2.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea2.Area3DStyle.PointDepth = 30
        ChartArea2.Area3DStyle.PointGapDepth = 30
        ChartArea2.Area3DStyle.WallWidth = 2
        ChartArea2.AxisX.IsLabelAutoFit = False
        ChartArea2.AxisX.LineColor = System.Drawing.Color.DarkGray
        ChartArea2.AxisX.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.NotSet
        ChartArea2.AxisX.MajorGrid.Enabled = False
        ChartArea2.AxisY.IsLabelAutoFit = False
        ChartArea2.AxisY.LineColor = System.Drawing.Color.DarkGray
        ChartArea2.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        ChartArea2.Name = "ChartArea1"
        Me.ChartStyle.ChartAreas.Add(ChartArea2)
        Legend2.Enabled = False
        Legend2.IsTextAutoFit = False
        Legend2.Name = "Legend1"
        Me.ChartStyle.Legends.Add(Legend2)
        Me.ChartStyle.Location = New System.Drawing.Point(5, 346)
        Me.ChartStyle.Name = "ChartStyle"
        Me.ChartStyle.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Pastel
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
        Series2.IsVisibleInLegend = False
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.ChartStyle.Series.Add(Series2)
        Me.ChartStyle.Size = New System.Drawing.Size(262, 120)
        Me.ChartStyle.TabIndex = 259
        Me.ChartStyle.Text = "Chart1"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.iGridDrill1)
        Me.GroupBox4.Location = New System.Drawing.Point(273, 343)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(351, 126)
        Me.GroupBox4.TabIndex = 258
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Dettaglio posizioni"
        '
        'iGridDrill1
        '
        Me.iGridDrill1.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Raised
        Me.iGridDrill1.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle2
        Me.iGridDrill1.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle2
        Me.iGridDrill1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridDrill1.Header.Height = 16
        Me.iGridDrill1.Header.Visible = False
        Me.iGridDrill1.Location = New System.Drawing.Point(3, 16)
        Me.iGridDrill1.Name = "iGridDrill1"
        Me.iGridDrill1.Size = New System.Drawing.Size(345, 107)
        Me.iGridDrill1.TabIndex = 255
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(369, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(181, 13)
        Me.Label10.TabIndex = 251
        Me.Label10.Text = "ESPOSIZIONE PER SETTORE"
        '
        'SectorChart
        '
        Me.SectorChart.BackColor = System.Drawing.Color.Transparent
        Me.SectorChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.SectorChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea3.Area3DStyle.Enable3D = True
        ChartArea3.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea3.BackColor = System.Drawing.Color.Transparent
        ChartArea3.Name = "ChartArea1"
        Me.SectorChart.ChartAreas.Add(ChartArea3)
        Legend3.BackColor = System.Drawing.Color.Transparent
        Legend3.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend3.IsTextAutoFit = False
        Legend3.Name = "Legend1"
        Legend3.TableStyle = System.Windows.Forms.DataVisualization.Charting.LegendTableStyle.Wide
        Me.SectorChart.Legends.Add(Legend3)
        Me.SectorChart.Location = New System.Drawing.Point(295, 22)
        Me.SectorChart.Name = "SectorChart"
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Me.SectorChart.Series.Add(Series3)
        Me.SectorChart.Size = New System.Drawing.Size(331, 317)
        Me.SectorChart.TabIndex = 250
        Me.SectorChart.Text = "Chart2"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(23, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(239, 13)
        Me.Label8.TabIndex = 249
        Me.Label8.Text = "ESPOSIZIONE PER AREA GEOGRAFICA"
        '
        'GeoChart
        '
        Me.GeoChart.BackColor = System.Drawing.Color.Transparent
        Me.GeoChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.GeoChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea4.Area3DStyle.Enable3D = True
        ChartArea4.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea4.BackColor = System.Drawing.Color.Transparent
        ChartArea4.Name = "ChartArea1"
        Me.GeoChart.ChartAreas.Add(ChartArea4)
        Legend4.BackColor = System.Drawing.Color.Transparent
        Legend4.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend4.IsTextAutoFit = False
        Legend4.Name = "Legend1"
        Legend4.TableStyle = System.Windows.Forms.DataVisualization.Charting.LegendTableStyle.Wide
        Me.GeoChart.Legends.Add(Legend4)
        Me.GeoChart.Location = New System.Drawing.Point(6, 22)
        Me.GeoChart.Name = "GeoChart"
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Me.GeoChart.Series.Add(Series4)
        Me.GeoChart.Size = New System.Drawing.Size(283, 317)
        Me.GeoChart.TabIndex = 22
        Me.GeoChart.Text = "Chart2"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label16)
        Me.TabPage6.Controls.Add(Me.Label15)
        Me.TabPage6.Controls.Add(Me.txtAvgDuration)
        Me.TabPage6.Controls.Add(Me.Label14)
        Me.TabPage6.Controls.Add(Me.txtAvgYield)
        Me.TabPage6.Controls.Add(Me.txtAvgRtg)
        Me.TabPage6.Controls.Add(Me.Label13)
        Me.TabPage6.Controls.Add(Me.Label12)
        Me.TabPage6.Controls.Add(Me.Label11)
        Me.TabPage6.Controls.Add(Me.MaturityChart)
        Me.TabPage6.Controls.Add(Me.DettagliBond)
        Me.TabPage6.Controls.Add(Me.lblRating)
        Me.TabPage6.Controls.Add(Me.RatingChart)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(634, 477)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Parte Obbligazionaria"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(124, 406)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(146, 13)
        Me.Label16.TabIndex = 269
        Me.Label16.Text = "eventuali coperture in derivati"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(124, 393)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(129, 13)
        Me.Label15.TabIndex = 268
        Me.Label15.Text = "Valore indicativo. Esclude"
        '
        'txtAvgDuration
        '
        Me.txtAvgDuration.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAvgDuration.Location = New System.Drawing.Point(80, 393)
        Me.txtAvgDuration.Name = "txtAvgDuration"
        Me.txtAvgDuration.Size = New System.Drawing.Size(41, 20)
        Me.txtAvgDuration.TabIndex = 267
        Me.txtAvgDuration.Text = "3.8"
        Me.txtAvgDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 396)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 13)
        Me.Label14.TabIndex = 266
        Me.Label14.Text = "Stima Duration"
        '
        'txtAvgYield
        '
        Me.txtAvgYield.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAvgYield.Location = New System.Drawing.Point(80, 369)
        Me.txtAvgYield.Name = "txtAvgYield"
        Me.txtAvgYield.Size = New System.Drawing.Size(41, 20)
        Me.txtAvgYield.TabIndex = 265
        Me.txtAvgYield.Text = "0,00%"
        Me.txtAvgYield.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAvgRtg
        '
        Me.txtAvgRtg.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAvgRtg.Location = New System.Drawing.Point(80, 346)
        Me.txtAvgRtg.Name = "txtAvgRtg"
        Me.txtAvgRtg.Size = New System.Drawing.Size(41, 20)
        Me.txtAvgRtg.TabIndex = 264
        Me.txtAvgRtg.Text = "AAA"
        Me.txtAvgRtg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(4, 372)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 13)
        Me.Label13.TabIndex = 263
        Me.Label13.Text = "Cedola media"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 349)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 13)
        Me.Label12.TabIndex = 262
        Me.Label12.Text = "Rating medio"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(341, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(200, 13)
        Me.Label11.TabIndex = 261
        Me.Label11.Text = "COMPOSIZIONE PER SCADENZE"
        '
        'MaturityChart
        '
        Me.MaturityChart.BackColor = System.Drawing.Color.Transparent
        Me.MaturityChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.MaturityChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea5.Area3DStyle.Enable3D = True
        ChartArea5.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea5.BackColor = System.Drawing.Color.Transparent
        ChartArea5.Name = "ChartArea1"
        Me.MaturityChart.ChartAreas.Add(ChartArea5)
        Legend5.BackColor = System.Drawing.Color.Transparent
        Legend5.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend5.IsTextAutoFit = False
        Legend5.Name = "Legend1"
        Legend5.TableStyle = System.Windows.Forms.DataVisualization.Charting.LegendTableStyle.Wide
        Me.MaturityChart.Legends.Add(Legend5)
        Me.MaturityChart.Location = New System.Drawing.Point(273, 22)
        Me.MaturityChart.Name = "MaturityChart"
        Series5.ChartArea = "ChartArea1"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series5.Legend = "Legend1"
        Series5.Name = "Series1"
        Me.MaturityChart.Series.Add(Series5)
        Me.MaturityChart.Size = New System.Drawing.Size(331, 317)
        Me.MaturityChart.TabIndex = 260
        Me.MaturityChart.Text = "Chart2"
        '
        'DettagliBond
        '
        Me.DettagliBond.Controls.Add(Me.iGridDrill2)
        Me.DettagliBond.Location = New System.Drawing.Point(273, 345)
        Me.DettagliBond.Name = "DettagliBond"
        Me.DettagliBond.Size = New System.Drawing.Size(331, 126)
        Me.DettagliBond.TabIndex = 259
        Me.DettagliBond.TabStop = False
        Me.DettagliBond.Text = "Dettaglio posizioni"
        '
        'iGridDrill2
        '
        Me.iGridDrill2.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Raised
        Me.iGridDrill2.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle2
        Me.iGridDrill2.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle2
        Me.iGridDrill2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridDrill2.Header.Height = 16
        Me.iGridDrill2.Header.Visible = False
        Me.iGridDrill2.Location = New System.Drawing.Point(3, 16)
        Me.iGridDrill2.Name = "iGridDrill2"
        Me.iGridDrill2.Size = New System.Drawing.Size(325, 107)
        Me.iGridDrill2.TabIndex = 255
        '
        'lblRating
        '
        Me.lblRating.AutoSize = True
        Me.lblRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRating.Location = New System.Drawing.Point(44, 14)
        Me.lblRating.Name = "lblRating"
        Me.lblRating.Size = New System.Drawing.Size(181, 13)
        Me.lblRating.TabIndex = 251
        Me.lblRating.Text = "COMPOSIZIONE PER RATING"
        '
        'RatingChart
        '
        Me.RatingChart.BackColor = System.Drawing.Color.Transparent
        Me.RatingChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.RatingChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea6.Area3DStyle.Enable3D = True
        ChartArea6.Area3DStyle.LightStyle = System.Windows.Forms.DataVisualization.Charting.LightStyle.Realistic
        ChartArea6.BackColor = System.Drawing.Color.Transparent
        ChartArea6.Name = "ChartArea1"
        Me.RatingChart.ChartAreas.Add(ChartArea6)
        Legend6.BackColor = System.Drawing.Color.Transparent
        Legend6.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend6.IsTextAutoFit = False
        Legend6.Name = "Legend1"
        Legend6.TableStyle = System.Windows.Forms.DataVisualization.Charting.LegendTableStyle.Wide
        Me.RatingChart.Legends.Add(Legend6)
        Me.RatingChart.Location = New System.Drawing.Point(6, 22)
        Me.RatingChart.Name = "RatingChart"
        Series6.ChartArea = "ChartArea1"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series6.Legend = "Legend1"
        Series6.Name = "Series1"
        Me.RatingChart.Series.Add(Series6)
        Me.RatingChart.Size = New System.Drawing.Size(261, 317)
        Me.RatingChart.TabIndex = 250
        Me.RatingChart.Text = "Chart2"
        '
        'GeoImages
        '
        Me.GeoImages.ImageStream = CType(resources.GetObject("GeoImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.GeoImages.TransparentColor = System.Drawing.Color.Transparent
        Me.GeoImages.Images.SetKeyName(0, "AFRICA_64x64.png")
        Me.GeoImages.Images.SetKeyName(1, "ASIA_DM_64x64.png")
        Me.GeoImages.Images.SetKeyName(2, "ASIA_EM_64x64.png")
        Me.GeoImages.Images.SetKeyName(3, "AUSTRALASIA_64x64.png")
        Me.GeoImages.Images.SetKeyName(4, "CANADA_64x64.png")
        Me.GeoImages.Images.SetKeyName(5, "EUROZONA_64x64.png")
        Me.GeoImages.Images.SetKeyName(6, "EU_EM_64x64.png")
        Me.GeoImages.Images.SetKeyName(7, "EU_ExEUR_64x64.png")
        Me.GeoImages.Images.SetKeyName(8, "JAPAN_64x64.png")
        Me.GeoImages.Images.SetKeyName(9, "BRAZIL_64x64.png")
        Me.GeoImages.Images.SetKeyName(10, "TURKEY_64x64.png")
        Me.GeoImages.Images.SetKeyName(11, "UK_64x64.png")
        Me.GeoImages.Images.SetKeyName(12, "USA_64x64.png")
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'SectorImages
        '
        Me.SectorImages.ImageStream = CType(resources.GetObject("SectorImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SectorImages.TransparentColor = System.Drawing.Color.Transparent
        Me.SectorImages.Images.SetKeyName(0, "CICLICI_64x64.png")
        Me.SectorImages.Images.SetKeyName(1, "DIFENSIVI_64x64.png")
        Me.SectorImages.Images.SetKeyName(2, "ENERGY_64x64.png")
        Me.SectorImages.Images.SetKeyName(3, "FINANZIARI_64x64.png")
        Me.SectorImages.Images.SetKeyName(4, "IMMOBILIARE_64x64.png")
        Me.SectorImages.Images.SetKeyName(5, "INDUSTRIALI_64x64.png")
        Me.SectorImages.Images.SetKeyName(6, "MATERIALI_64x64.png")
        Me.SectorImages.Images.SetKeyName(7, "SANITA_64x64.png")
        Me.SectorImages.Images.SetKeyName(8, "TECNOLOGIA_64x64.png")
        Me.SectorImages.Images.SetKeyName(9, "TELECOM_64x64.png")
        Me.SectorImages.Images.SetKeyName(10, "UTILITIES_64x64.png")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'SicavPortfolio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(650, 545)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SicavPortfolio"
        Me.Text = "Portafoglio in SICAV"
        CType(Me.iGridSicav, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.GridLookThrough, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ClassiDettaglio.ResumeLayout(False)
        CType(Me.iGridDettaglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.iGridEscluse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.iGridAnalizzate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClassChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.ChartStyle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.iGridDrill1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SectorChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GeoChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.MaturityChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DettagliBond.ResumeLayout(False)
        CType(Me.iGridDrill2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RatingChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
