<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForecastsManager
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ForecastsManager))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpenFileMkts = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.iGridStorici = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnQuantalys = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.UpdateProgress = New System.Windows.Forms.ProgressBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.BtnSaveRetsAndVols = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BtnRetsVols = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.MarketsGrid = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.BtnLoadRhos = New System.Windows.Forms.Button()
        Me.BtnSaveRho = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RhoLabel = New System.Windows.Forms.Label()
        Me.ProgressRho = New System.Windows.Forms.ProgressBar()
        Me.GridLocalMkts = New System.Windows.Forms.DataGridView()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.BtnRho = New System.Windows.Forms.Button()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.SaveFileEfrv = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileEfrv = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileRfct = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileRfct = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.iGridStorici, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MarketsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.GridLocalMkts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(642, 58)
        Me.Panel1.TabIndex = 10
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.SyncForecast48
        Me.PictureBox1.Location = New System.Drawing.Point(9, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(63, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(370, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Aggiorna stime di volatilità, rendimenti e correlazioni"
        '
        'OpenFileMkts
        '
        Me.OpenFileMkts.DefaultExt = "mkdb"
        Me.OpenFileMkts.Filter = "Markets db file (*.mkdb)|*.mkdb"
        Me.OpenFileMkts.InitialDirectory = "c:\"
        Me.OpenFileMkts.Title = "Select a valid MarketDB file"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl1.Location = New System.Drawing.Point(0, 64)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(642, 379)
        Me.TabControl1.TabIndex = 13
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.iGridStorici)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(634, 353)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Dati storici e consensus"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'iGridStorici
        '
        Me.iGridStorici.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.iGridStorici.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.iGridStorici.Dock = System.Windows.Forms.DockStyle.Left
        Me.iGridStorici.Header.Height = 16
        Me.iGridStorici.Location = New System.Drawing.Point(0, 0)
        Me.iGridStorici.Name = "iGridStorici"
        Me.iGridStorici.Size = New System.Drawing.Size(515, 353)
        Me.iGridStorici.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnQuantalys)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.PictureBox6)
        Me.TabPage1.Controls.Add(Me.UpdateProgress)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.PictureBox5)
        Me.TabPage1.Controls.Add(Me.BtnSaveRetsAndVols)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.BtnRetsVols)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.PictureBox4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.PictureBox3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.MarketsGrid)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(634, 353)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Dati tendenziali"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnQuantalys
        '
        Me.btnQuantalys.Image = My.Resources.Resources.folder_16
        Me.btnQuantalys.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuantalys.Location = New System.Drawing.Point(526, 67)
        Me.btnQuantalys.Name = "btnQuantalys"
        Me.btnQuantalys.Size = New System.Drawing.Size(100, 25)
        Me.btnQuantalys.TabIndex = 35
        Me.btnQuantalys.Text = "Carica da file "
        Me.btnQuantalys.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnQuantalys, "Carica rendimenti e volatilità attesi" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "da un file salvato in locale")
        Me.btnQuantalys.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(546, 267)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Aggiornato"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.Updated16
        Me.PictureBox6.Location = New System.Drawing.Point(526, 265)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 33
        Me.PictureBox6.TabStop = False
        '
        'UpdateProgress
        '
        Me.UpdateProgress.Location = New System.Drawing.Point(527, 121)
        Me.UpdateProgress.Name = "UpdateProgress"
        Me.UpdateProgress.Size = New System.Drawing.Size(97, 10)
        Me.UpdateProgress.TabIndex = 31
        Me.UpdateProgress.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(546, 323)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Non disponibile"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.na_icon
        Me.PictureBox5.Location = New System.Drawing.Point(526, 322)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 29
        Me.PictureBox5.TabStop = False
        '
        'BtnSaveRetsAndVols
        '
        Me.BtnSaveRetsAndVols.Image = My.Resources.Resources.save_16
        Me.BtnSaveRetsAndVols.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveRetsAndVols.Location = New System.Drawing.Point(526, 41)
        Me.BtnSaveRetsAndVols.Name = "BtnSaveRetsAndVols"
        Me.BtnSaveRetsAndVols.Size = New System.Drawing.Size(100, 25)
        Me.BtnSaveRetsAndVols.TabIndex = 28
        Me.BtnSaveRetsAndVols.Text = "Salva in locale"
        Me.BtnSaveRetsAndVols.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnSaveRetsAndVols, "Salva su file le previsioni di rendimento" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "per utilizzarle anche offline")
        Me.BtnSaveRetsAndVols.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.pencil_16
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(526, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 39)
        Me.Button1.TabIndex = 27
        Me.Button1.Text = "Modifica previsioni"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button1, "Modificare manualmente un rendimento atteso")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BtnRetsVols
        '
        Me.BtnRetsVols.Image = My.Resources.Resources.SyncForecast16
        Me.BtnRetsVols.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRetsVols.Location = New System.Drawing.Point(526, 93)
        Me.BtnRetsVols.Name = "BtnRetsVols"
        Me.BtnRetsVols.Size = New System.Drawing.Size(99, 25)
        Me.BtnRetsVols.TabIndex = 26
        Me.BtnRetsVols.Tag = ""
        Me.BtnRetsVols.Text = "Scarica ultimi"
        Me.BtnRetsVols.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnRetsVols, "Scarica le ultime previsioni di rendimento")
        Me.BtnRetsVols.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(546, 305)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Dato vecchio"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.NotUpdated16
        Me.PictureBox4.Location = New System.Drawing.Point(526, 303)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 5
        Me.PictureBox4.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(546, 286)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Stima utente"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.pencil_16
        Me.PictureBox3.Location = New System.Drawing.Point(526, 284)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 3
        Me.PictureBox3.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(546, 248)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Sincronizzazione"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.sync_icon
        Me.PictureBox2.Location = New System.Drawing.Point(526, 246)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'MarketsGrid
        '
        Me.MarketsGrid.AllowUserToAddRows = False
        Me.MarketsGrid.AllowUserToDeleteRows = False
        Me.MarketsGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MarketsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.MarketsGrid.ColumnHeadersHeight = 40
        Me.MarketsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.MarketsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.MarketsGrid.Dock = System.Windows.Forms.DockStyle.Left
        Me.MarketsGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.MarketsGrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MarketsGrid.Location = New System.Drawing.Point(3, 3)
        Me.MarketsGrid.MultiSelect = False
        Me.MarketsGrid.Name = "MarketsGrid"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MarketsGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.MarketsGrid.RowHeadersVisible = False
        Me.MarketsGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.MarketsGrid.ShowEditingIcon = False
        Me.MarketsGrid.Size = New System.Drawing.Size(515, 347)
        Me.MarketsGrid.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "Codice"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 50
        '
        'Column2
        '
        Me.Column2.HeaderText = "Descrizione"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 150
        '
        'Column3
        '
        Me.Column3.HeaderText = "Dato al"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 70
        '
        'Column4
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column4.HeaderText = "Exp. Ret. (9m)"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 60
        '
        'Column5
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column5.HeaderText = "Volatilità (1w)"
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.Width = 60
        '
        'Column6
        '
        Me.Column6.HeaderText = "Stato"
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 50
        '
        'Column7
        '
        Me.Column7.HeaderText = "Auto sync"
        Me.Column7.Name = "Column7"
        Me.Column7.Text = "sync"
        Me.Column7.ToolTipText = "Syncronize forecasts for selected market"
        Me.Column7.UseColumnTextForButtonValue = True
        Me.Column7.Width = 50
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.BtnLoadRhos)
        Me.TabPage2.Controls.Add(Me.BtnSaveRho)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.RhoLabel)
        Me.TabPage2.Controls.Add(Me.ProgressRho)
        Me.TabPage2.Controls.Add(Me.GridLocalMkts)
        Me.TabPage2.Controls.Add(Me.BtnRho)
        Me.TabPage2.Controls.Add(Me.PictureBox7)
        Me.TabPage2.Controls.Add(Me.PictureBox8)
        Me.TabPage2.Controls.Add(Me.PictureBox9)
        Me.TabPage2.Controls.Add(Me.PictureBox11)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(634, 353)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Correlazioni"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'BtnLoadRhos
        '
        Me.BtnLoadRhos.Image = My.Resources.Resources.Open16
        Me.BtnLoadRhos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnLoadRhos.Location = New System.Drawing.Point(221, 283)
        Me.BtnLoadRhos.Name = "BtnLoadRhos"
        Me.BtnLoadRhos.Size = New System.Drawing.Size(95, 30)
        Me.BtnLoadRhos.TabIndex = 46
        Me.BtnLoadRhos.Text = "Load from file"
        Me.BtnLoadRhos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnLoadRhos.UseVisualStyleBackColor = True
        '
        'BtnSaveRho
        '
        Me.BtnSaveRho.Image = My.Resources.Resources.save_16
        Me.BtnSaveRho.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveRho.Location = New System.Drawing.Point(103, 283)
        Me.BtnSaveRho.Name = "BtnSaveRho"
        Me.BtnSaveRho.Size = New System.Drawing.Size(117, 30)
        Me.BtnSaveRho.TabIndex = 45
        Me.BtnSaveRho.Text = "Save correlations"
        Me.BtnSaveRho.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSaveRho.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(378, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 13)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "Updated"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(378, 121)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 13)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "Not available"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(378, 103)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = "Old data"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(378, 65)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 13)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Sync in progress"
        '
        'RhoLabel
        '
        Me.RhoLabel.AutoSize = True
        Me.RhoLabel.Location = New System.Drawing.Point(5, 316)
        Me.RhoLabel.Name = "RhoLabel"
        Me.RhoLabel.Size = New System.Drawing.Size(0, 13)
        Me.RhoLabel.TabIndex = 33
        Me.RhoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressRho
        '
        Me.ProgressRho.Location = New System.Drawing.Point(5, 332)
        Me.ProgressRho.Name = "ProgressRho"
        Me.ProgressRho.Size = New System.Drawing.Size(310, 12)
        Me.ProgressRho.TabIndex = 32
        Me.ProgressRho.Visible = False
        '
        'GridLocalMkts
        '
        Me.GridLocalMkts.AllowUserToAddRows = False
        Me.GridLocalMkts.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridLocalMkts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.GridLocalMkts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridLocalMkts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12})
        Me.GridLocalMkts.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GridLocalMkts.Location = New System.Drawing.Point(2, 3)
        Me.GridLocalMkts.Name = "GridLocalMkts"
        Me.GridLocalMkts.ReadOnly = True
        Me.GridLocalMkts.RowHeadersVisible = False
        Me.GridLocalMkts.Size = New System.Drawing.Size(313, 274)
        Me.GridLocalMkts.TabIndex = 0
        '
        'Column8
        '
        Me.Column8.HeaderText = "Mkt1"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 50
        '
        'Column9
        '
        Me.Column9.HeaderText = "Mkt2"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 50
        '
        'Column10
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column10.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column10.HeaderText = "Correlazione"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Width = 70
        '
        'Column11
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column11.HeaderText = "Dato al"
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        Me.Column11.Width = 70
        '
        'Column12
        '
        Me.Column12.HeaderText = "Stato"
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        Me.Column12.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column12.Width = 50
        '
        'BtnRho
        '
        Me.BtnRho.Image = My.Resources.Resources.SyncForecast16
        Me.BtnRho.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRho.Location = New System.Drawing.Point(4, 283)
        Me.BtnRho.Name = "BtnRho"
        Me.BtnRho.Size = New System.Drawing.Size(99, 30)
        Me.BtnRho.TabIndex = 27
        Me.BtnRho.Tag = ""
        Me.BtnRho.Text = "Download last"
        Me.BtnRho.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRho.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Resources.Updated16
        Me.PictureBox7.Location = New System.Drawing.Point(358, 82)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 43
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.na_icon
        Me.PictureBox8.Location = New System.Drawing.Point(358, 120)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 41
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = My.Resources.Resources.NotUpdated16
        Me.PictureBox9.Location = New System.Drawing.Point(358, 101)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 39
        Me.PictureBox9.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = My.Resources.Resources.sync_icon
        Me.PictureBox11.Location = New System.Drawing.Point(358, 63)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 35
        Me.PictureBox11.TabStop = False
        '
        'SaveFileEfrv
        '
        Me.SaveFileEfrv.Filter = "Returns and volatilities file (*.efrv)|*.efrv"
        Me.SaveFileEfrv.OverwritePrompt = False
        '
        'OpenFileEfrv
        '
        Me.OpenFileEfrv.DefaultExt = "efrv"
        Me.OpenFileEfrv.Filter = "Returns and vols file (*.efrv)|*.efrv"
        Me.OpenFileEfrv.InitialDirectory = "c:\"
        Me.OpenFileEfrv.Title = "Select a valid Returns and Volatilities file"
        '
        'SaveFileRfct
        '
        Me.SaveFileRfct.Filter = "Expected correlations file (*.rfct)|*.rfct"
        Me.SaveFileRfct.OverwritePrompt = False
        '
        'OpenFileRfct
        '
        Me.OpenFileRfct.DefaultExt = "rfct"
        Me.OpenFileRfct.Filter = "Returns and vols file (*.rfct)|*.rfct"
        Me.OpenFileRfct.InitialDirectory = "c:\"
        Me.OpenFileRfct.Title = "Select a valid Correlations file"
        '
        'ToolTip1
        '
        Me.ToolTip1.BackColor = System.Drawing.Color.LemonChiffon
        Me.ToolTip1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.ToolTip1.IsBalloon = True
        '
        'ForecastsManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 443)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ForecastsManager"
        Me.Text = "Forecasts Manager"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.iGridStorici, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MarketsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.GridLocalMkts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileMkts As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents MarketsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BtnRetsVols As System.Windows.Forms.Button
    Friend WithEvents BtnSaveRetsAndVols As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents UpdateProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents SaveFileEfrv As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileEfrv As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GridLocalMkts As System.Windows.Forms.DataGridView
    Friend WithEvents ProgressRho As System.Windows.Forms.ProgressBar
    Friend WithEvents BtnRho As System.Windows.Forms.Button
    Friend WithEvents RhoLabel As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents BtnSaveRho As System.Windows.Forms.Button
    Friend WithEvents SaveFileRfct As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileRfct As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnLoadRhos As System.Windows.Forms.Button
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnQuantalys As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents iGridStorici As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewButtonColumn

End Class
