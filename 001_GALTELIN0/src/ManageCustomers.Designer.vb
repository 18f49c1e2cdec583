Partial Class ManageCustomers
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManageCustomers))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnUpdateClient = New System.Windows.Forms.Button()
        Me.btnCreateCode = New System.Windows.Forms.Button()
        Me.CustPhone = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnQuestionnaire = New System.Windows.Forms.Button()
        Me.ComboCRP = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BtnAnnulla = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CustMail = New System.Windows.Forms.TextBox()
        Me.CustCode = New System.Windows.Forms.TextBox()
        Me.CustSurname = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CustName = New System.Windows.Forms.TextBox()
        Me.CustMobile = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BaseCrncy = New System.Windows.Forms.ComboBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SrcProfile = New System.Windows.Forms.ComboBox()
        Me.btnDeleteClient = New System.Windows.Forms.Button()
        Me.BtnSaveChanges = New System.Windows.Forms.Button()
        Me.BtnEditMode = New System.Windows.Forms.Button()
        Me.GridResults = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.SrcFX = New System.Windows.Forms.TextBox()
        Me.TextToFind = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.CodeToFind = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.SrcCode = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.SrcMobile = New System.Windows.Forms.TextBox()
        Me.SrcPhone = New System.Windows.Forms.TextBox()
        Me.SrcEmail = New System.Windows.Forms.TextBox()
        Me.SrcSurname = New System.Windows.Forms.TextBox()
        Me.SrcName = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.BtnText = New System.Windows.Forms.Button()
        Me.BtnCode = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.CCcrncy = New System.Windows.Forms.TextBox()
        Me.CCprofile = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CCmobile = New System.Windows.Forms.TextBox()
        Me.CCphone = New System.Windows.Forms.TextBox()
        Me.CCemail = New System.Windows.Forms.TextBox()
        Me.CCsurname = New System.Windows.Forms.TextBox()
        Me.CCname = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.chk_m2m = New System.Windows.Forms.CheckBox()
        Me.iGridPortfolios = New EvteRio.Windows.iGridLib.iGrid()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.iGridAnswers = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblCrpCa = New System.Windows.Forms.Label()
        Me.lblScoreCa = New System.Windows.Forms.Label()
        Me.lblCrpTo = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblScoreTo = New System.Windows.Forms.Label()
        Me.lblScoreCo = New System.Windows.Forms.Label()
        Me.lblCrpCo = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblTtlScore = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblLastCrp = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.iGridOld = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle1 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.txtCurrentCode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCockpit = New System.Windows.Forms.Button()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.iGridListaClienti = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle2 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle2 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileCldb = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileCldb = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1RowTextColCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1RowTextColCellStyle2 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ComboPrevisioni = New System.Windows.Forms.ComboBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.GridResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.iGridPortfolios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.iGridAnswers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.iGridOld, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        CType(Me.iGridListaClienti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(63, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(189, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Gestione database clienti"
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
        Me.Panel1.Size = New System.Drawing.Size(519, 58)
        Me.Panel1.TabIndex = 9
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Client_Male_Light1
        Me.PictureBox1.Location = New System.Drawing.Point(9, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(0, 64)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(519, 314)
        Me.TabControl1.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnUpdateClient)
        Me.TabPage1.Controls.Add(Me.btnCreateCode)
        Me.TabPage1.Controls.Add(Me.CustPhone)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.BtnAnnulla)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.CustMail)
        Me.TabPage1.Controls.Add(Me.CustCode)
        Me.TabPage1.Controls.Add(Me.CustSurname)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.CustName)
        Me.TabPage1.Controls.Add(Me.CustMobile)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.BaseCrncy)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(511, 284)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Crea nuovo"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnUpdateClient
        '
        Me.btnUpdateClient.Image = My.Resources.Resources.save_16
        Me.btnUpdateClient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdateClient.Location = New System.Drawing.Point(172, 191)
        Me.btnUpdateClient.Name = "btnUpdateClient"
        Me.btnUpdateClient.Size = New System.Drawing.Size(98, 24)
        Me.btnUpdateClient.TabIndex = 55
        Me.btnUpdateClient.Text = "Salva cliente"
        Me.btnUpdateClient.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnUpdateClient, "Encrypts and saves new client's data")
        Me.btnUpdateClient.UseVisualStyleBackColor = True
        '
        'btnCreateCode
        '
        Me.btnCreateCode.Image = My.Resources.Resources.add
        Me.btnCreateCode.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateCode.Location = New System.Drawing.Point(11, 11)
        Me.btnCreateCode.Name = "btnCreateCode"
        Me.btnCreateCode.Size = New System.Drawing.Size(87, 23)
        Me.btnCreateCode.TabIndex = 54
        Me.btnCreateCode.Text = "Crea nuovo"
        Me.btnCreateCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateCode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnCreateCode, "Creare un nuovo cliente e aggiungerne i dati necessari")
        Me.btnCreateCode.UseVisualStyleBackColor = True
        '
        'CustPhone
        '
        Me.CustPhone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CustPhone.Enabled = False
        Me.CustPhone.Location = New System.Drawing.Point(81, 114)
        Me.CustPhone.Name = "CustPhone"
        Me.CustPhone.Size = New System.Drawing.Size(210, 20)
        Me.CustPhone.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.CustPhone, "Any format is valid (with or without area code)")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnQuestionnaire)
        Me.GroupBox1.Controls.Add(Me.ComboCRP)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Location = New System.Drawing.Point(304, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(171, 121)
        Me.GroupBox1.TabIndex = 53
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Risk profiling"
        '
        'BtnQuestionnaire
        '
        Me.BtnQuestionnaire.Enabled = False
        Me.BtnQuestionnaire.Image = My.Resources.Resources.questionnaire_24
        Me.BtnQuestionnaire.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnQuestionnaire.Location = New System.Drawing.Point(6, 19)
        Me.BtnQuestionnaire.Name = "BtnQuestionnaire"
        Me.BtnQuestionnaire.Size = New System.Drawing.Size(104, 40)
        Me.BtnQuestionnaire.TabIndex = 54
        Me.BtnQuestionnaire.Text = "Avvia questionario"
        Me.BtnQuestionnaire.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnQuestionnaire.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip2.SetToolTip(Me.BtnQuestionnaire, "Before starting questionnaire you must create a new" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "customer and fill ""name"" and ""surname"" fi" &
        "elds")
        Me.BtnQuestionnaire.UseVisualStyleBackColor = True
        '
        'ComboCRP
        '
        Me.ComboCRP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ComboCRP.Enabled = False
        Me.ComboCRP.FormattingEnabled = True
        Me.ComboCRP.Location = New System.Drawing.Point(6, 85)
        Me.ComboCRP.Name = "ComboCRP"
        Me.ComboCRP.Size = New System.Drawing.Size(157, 21)
        Me.ComboCRP.TabIndex = 45
        Me.ToolTip2.SetToolTip(Me.ComboCRP, "Choose your customer risk profile. This will be used to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "determine if an asset allocation is or is " &
        "not suitable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to your client profile.")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 68)
        Me.Label10.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Imposta profilo di rischio"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnAnnulla
        '
        Me.BtnAnnulla.Image = My.Resources.Resources.delete_16
        Me.BtnAnnulla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAnnulla.Location = New System.Drawing.Point(80, 191)
        Me.BtnAnnulla.Name = "BtnAnnulla"
        Me.BtnAnnulla.Size = New System.Drawing.Size(86, 24)
        Me.BtnAnnulla.TabIndex = 50
        Me.BtnAnnulla.Text = "Reimposta"
        Me.BtnAnnulla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnAnnulla, "Cancels all of the above entered data")
        Me.BtnAnnulla.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 42)
        Me.Label5.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Nome"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CustMail
        '
        Me.CustMail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CustMail.Enabled = False
        Me.CustMail.Location = New System.Drawing.Point(81, 89)
        Me.CustMail.Name = "CustMail"
        Me.CustMail.Size = New System.Drawing.Size(210, 20)
        Me.CustMail.TabIndex = 40
        '
        'CustCode
        '
        Me.CustCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CustCode.Enabled = False
        Me.CustCode.Location = New System.Drawing.Point(103, 13)
        Me.CustCode.Name = "CustCode"
        Me.CustCode.Size = New System.Drawing.Size(46, 20)
        Me.CustCode.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.CustCode, "Unique identifier automatically assigned")
        '
        'CustSurname
        '
        Me.CustSurname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CustSurname.Enabled = False
        Me.CustSurname.Location = New System.Drawing.Point(81, 64)
        Me.CustSurname.Name = "CustSurname"
        Me.CustSurname.Size = New System.Drawing.Size(210, 20)
        Me.CustSurname.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.CustSurname, "client surname (mandatory)")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 67)
        Me.Label6.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Cognome"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CustName
        '
        Me.CustName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CustName.Enabled = False
        Me.CustName.Location = New System.Drawing.Point(81, 39)
        Me.CustName.Name = "CustName"
        Me.CustName.Size = New System.Drawing.Size(210, 20)
        Me.CustName.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.CustName, "client name (mandatory)")
        '
        'CustMobile
        '
        Me.CustMobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CustMobile.Enabled = False
        Me.CustMobile.Location = New System.Drawing.Point(81, 139)
        Me.CustMobile.Name = "CustMobile"
        Me.CustMobile.Size = New System.Drawing.Size(210, 20)
        Me.CustMobile.TabIndex = 42
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 92)
        Me.Label8.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "E-mail"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 167)
        Me.Label11.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 13)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Valuta base"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 117)
        Me.Label7.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Telefono"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 142)
        Me.Label9.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Cellulare"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BaseCrncy
        '
        Me.BaseCrncy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BaseCrncy.Enabled = False
        Me.BaseCrncy.FormattingEnabled = True
        Me.BaseCrncy.Items.AddRange(New Object() {"EUR", "USD", "GBP", "CHF", "JPY", "AUD", "BRL", "CAD", "DKK", "HKD", "INR", "KRW", "NOK", "RUB", "SEK", "SGD", "TRY", "TWD", "ZAR"})
        Me.BaseCrncy.Location = New System.Drawing.Point(81, 164)
        Me.BaseCrncy.Name = "BaseCrncy"
        Me.BaseCrncy.Size = New System.Drawing.Size(59, 21)
        Me.BaseCrncy.TabIndex = 44
        Me.BaseCrncy.Text = "EUR"
        Me.ToolTip2.SetToolTip(Me.BaseCrncy, resources.GetString("BaseCrncy.ToolTip"))
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.SrcProfile)
        Me.TabPage3.Controls.Add(Me.btnDeleteClient)
        Me.TabPage3.Controls.Add(Me.BtnSaveChanges)
        Me.TabPage3.Controls.Add(Me.BtnEditMode)
        Me.TabPage3.Controls.Add(Me.GridResults)
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Controls.Add(Me.SrcFX)
        Me.TabPage3.Controls.Add(Me.TextToFind)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Controls.Add(Me.CodeToFind)
        Me.TabPage3.Controls.Add(Me.Label26)
        Me.TabPage3.Controls.Add(Me.SrcCode)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.SrcMobile)
        Me.TabPage3.Controls.Add(Me.SrcPhone)
        Me.TabPage3.Controls.Add(Me.SrcEmail)
        Me.TabPage3.Controls.Add(Me.SrcSurname)
        Me.TabPage3.Controls.Add(Me.SrcName)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.BtnText)
        Me.TabPage3.Controls.Add(Me.BtnCode)
        Me.TabPage3.ImageIndex = 3
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(511, 284)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Ricerca cliente"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'SrcProfile
        '
        Me.SrcProfile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SrcProfile.Enabled = False
        Me.SrcProfile.FormattingEnabled = True
        Me.SrcProfile.Location = New System.Drawing.Point(101, 224)
        Me.SrcProfile.Name = "SrcProfile"
        Me.SrcProfile.Size = New System.Drawing.Size(157, 21)
        Me.SrcProfile.TabIndex = 83
        Me.ToolTip2.SetToolTip(Me.SrcProfile, "Choose your customer risk profile. This will be used to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "determine if an asset allocation is or is " &
        "not suitable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to your client profile.")
        '
        'btnDeleteClient
        '
        Me.btnDeleteClient.Image = My.Resources.Resources.delete_16
        Me.btnDeleteClient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteClient.Location = New System.Drawing.Point(325, 227)
        Me.btnDeleteClient.Name = "btnDeleteClient"
        Me.btnDeleteClient.Size = New System.Drawing.Size(158, 28)
        Me.btnDeleteClient.TabIndex = 82
        Me.btnDeleteClient.Text = "Elimina cliente selezionato"
        Me.btnDeleteClient.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDeleteClient.UseVisualStyleBackColor = True
        '
        'BtnSaveChanges
        '
        Me.BtnSaveChanges.Image = My.Resources.Resources.save_16
        Me.BtnSaveChanges.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveChanges.Location = New System.Drawing.Point(418, 198)
        Me.BtnSaveChanges.Name = "BtnSaveChanges"
        Me.BtnSaveChanges.Size = New System.Drawing.Size(65, 28)
        Me.BtnSaveChanges.TabIndex = 81
        Me.BtnSaveChanges.Text = "Salva"
        Me.BtnSaveChanges.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSaveChanges.UseVisualStyleBackColor = True
        '
        'BtnEditMode
        '
        Me.BtnEditMode.Image = My.Resources.Resources.pencil_16
        Me.BtnEditMode.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnEditMode.Location = New System.Drawing.Point(325, 198)
        Me.BtnEditMode.Name = "BtnEditMode"
        Me.BtnEditMode.Size = New System.Drawing.Size(94, 28)
        Me.BtnEditMode.TabIndex = 80
        Me.BtnEditMode.Text = "Modifica dati"
        Me.BtnEditMode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnEditMode.UseVisualStyleBackColor = True
        '
        'GridResults
        '
        Me.GridResults.AllowUserToAddRows = False
        Me.GridResults.AllowUserToOrderColumns = True
        Me.GridResults.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.GridResults.ColumnHeadersHeight = 21
        Me.GridResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10})
        Me.GridResults.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.GridResults.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GridResults.Location = New System.Drawing.Point(317, 56)
        Me.GridResults.MultiSelect = False
        Me.GridResults.Name = "GridResults"
        Me.GridResults.RowHeadersVisible = False
        Me.GridResults.RowHeadersWidth = 25
        Me.GridResults.Size = New System.Drawing.Size(186, 140)
        Me.GridResults.TabIndex = 79
        Me.GridResults.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Code"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 40
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 90
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Surname"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 120
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "e-mail"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Phone"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Visible = False
        Me.DataGridViewTextBoxColumn7.Width = 70
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Mobile"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 70
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Risk profile"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Visible = False
        Me.DataGridViewTextBoxColumn9.Width = 60
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Base Crncy"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Visible = False
        Me.DataGridViewTextBoxColumn10.Width = 60
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(320, 38)
        Me.Label28.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(155, 13)
        Me.Label28.TabIndex = 78
        Me.Label28.Text = "RISULTATO DELLA RICERCA"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SrcFX
        '
        Me.SrcFX.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SrcFX.Enabled = False
        Me.SrcFX.Location = New System.Drawing.Point(101, 248)
        Me.SrcFX.Name = "SrcFX"
        Me.SrcFX.Size = New System.Drawing.Size(46, 20)
        Me.SrcFX.TabIndex = 76
        Me.ToolTip1.SetToolTip(Me.SrcFX, "Unique identifier automatically assigned")
        '
        'TextToFind
        '
        Me.TextToFind.BackColor = System.Drawing.Color.Beige
        Me.TextToFind.Location = New System.Drawing.Point(101, 34)
        Me.TextToFind.Name = "TextToFind"
        Me.TextToFind.Size = New System.Drawing.Size(97, 20)
        Me.TextToFind.TabIndex = 74
        Me.ToolTip1.SetToolTip(Me.TextToFind, "Enter text to be found in both ""Name""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and/or ""Surname"" fields")
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(15, 37)
        Me.Label27.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 13)
        Me.Label27.TabIndex = 73
        Me.Label27.Text = "Testo da cercare"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CodeToFind
        '
        Me.CodeToFind.BackColor = System.Drawing.Color.Beige
        Me.CodeToFind.Location = New System.Drawing.Point(152, 10)
        Me.CodeToFind.Name = "CodeToFind"
        Me.CodeToFind.Size = New System.Drawing.Size(46, 20)
        Me.CodeToFind.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.CodeToFind, "Enter client code to search")
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(66, 13)
        Me.Label26.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 13)
        Me.Label26.TabIndex = 70
        Me.Label26.Text = "Codice cliente"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SrcCode
        '
        Me.SrcCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SrcCode.Enabled = False
        Me.SrcCode.Location = New System.Drawing.Point(101, 80)
        Me.SrcCode.Name = "SrcCode"
        Me.SrcCode.Size = New System.Drawing.Size(46, 20)
        Me.SrcCode.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.SrcCode, "Unique identifier automatically assigned")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(15, 83)
        Me.Label16.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 13)
        Me.Label16.TabIndex = 67
        Me.Label16.Text = "Codice cliente"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(15, 251)
        Me.Label19.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 13)
        Me.Label19.TabIndex = 64
        Me.Label19.Text = "Valuta base"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SrcMobile
        '
        Me.SrcMobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SrcMobile.Enabled = False
        Me.SrcMobile.Location = New System.Drawing.Point(101, 200)
        Me.SrcMobile.Name = "SrcMobile"
        Me.SrcMobile.Size = New System.Drawing.Size(210, 20)
        Me.SrcMobile.TabIndex = 63
        '
        'SrcPhone
        '
        Me.SrcPhone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SrcPhone.Enabled = False
        Me.SrcPhone.Location = New System.Drawing.Point(101, 176)
        Me.SrcPhone.Name = "SrcPhone"
        Me.SrcPhone.Size = New System.Drawing.Size(210, 20)
        Me.SrcPhone.TabIndex = 62
        Me.ToolTip1.SetToolTip(Me.SrcPhone, "Any format is valid (with or without area code)")
        '
        'SrcEmail
        '
        Me.SrcEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SrcEmail.Enabled = False
        Me.SrcEmail.Location = New System.Drawing.Point(101, 152)
        Me.SrcEmail.Name = "SrcEmail"
        Me.SrcEmail.Size = New System.Drawing.Size(210, 20)
        Me.SrcEmail.TabIndex = 61
        '
        'SrcSurname
        '
        Me.SrcSurname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SrcSurname.Enabled = False
        Me.SrcSurname.Location = New System.Drawing.Point(101, 128)
        Me.SrcSurname.Name = "SrcSurname"
        Me.SrcSurname.Size = New System.Drawing.Size(210, 20)
        Me.SrcSurname.TabIndex = 60
        '
        'SrcName
        '
        Me.SrcName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SrcName.Enabled = False
        Me.SrcName.Location = New System.Drawing.Point(101, 104)
        Me.SrcName.Name = "SrcName"
        Me.SrcName.Size = New System.Drawing.Size(210, 20)
        Me.SrcName.TabIndex = 59
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(15, 227)
        Me.Label20.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 13)
        Me.Label20.TabIndex = 58
        Me.Label20.Text = "Profilo di rischio"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(15, 203)
        Me.Label21.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 13)
        Me.Label21.TabIndex = 57
        Me.Label21.Text = "Cellulare"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 179)
        Me.Label22.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 13)
        Me.Label22.TabIndex = 56
        Me.Label22.Text = "Telefono"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(15, 155)
        Me.Label23.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 13)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "E-mail"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(15, 131)
        Me.Label24.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 13)
        Me.Label24.TabIndex = 54
        Me.Label24.Text = "Cognome"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(15, 107)
        Me.Label25.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(80, 13)
        Me.Label25.TabIndex = 53
        Me.Label25.Text = "Nome"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnText
        '
        Me.BtnText.Image = My.Resources.Resources.Search_Male_User161
        Me.BtnText.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnText.Location = New System.Drawing.Point(204, 32)
        Me.BtnText.Name = "BtnText"
        Me.BtnText.Size = New System.Drawing.Size(107, 24)
        Me.BtnText.TabIndex = 72
        Me.BtnText.Text = "Cerca per testo"
        Me.BtnText.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip2.SetToolTip(Me.BtnText, "Cerca il testo digitato nei campi ""nome"" e ""cognome"" e" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "restituisce un elenco di massimo 30 risult" &
        "ati")
        Me.BtnText.UseVisualStyleBackColor = True
        '
        'BtnCode
        '
        Me.BtnCode.Image = My.Resources.Resources.Search_Male_User161
        Me.BtnCode.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnCode.Location = New System.Drawing.Point(204, 8)
        Me.BtnCode.Name = "BtnCode"
        Me.BtnCode.Size = New System.Drawing.Size(107, 24)
        Me.BtnCode.TabIndex = 69
        Me.BtnCode.Text = "Cerca x codice"
        Me.BtnCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.BtnCode, "Cerca un cliente in base al codice")
        Me.BtnCode.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblLoading)
        Me.TabPage2.Controls.Add(Me.TabControl2)
        Me.TabPage2.Controls.Add(Me.txtCurrentCode)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.btnCockpit)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(511, 284)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Cruscotto cliente"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblLoading
        '
        Me.lblLoading.AutoSize = True
        Me.lblLoading.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoading.ForeColor = System.Drawing.Color.Red
        Me.lblLoading.Location = New System.Drawing.Point(297, 10)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(89, 13)
        Me.lblLoading.TabIndex = 76
        Me.lblLoading.Text = "loading data..."
        Me.lblLoading.Visible = False
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl2.Location = New System.Drawing.Point(3, 31)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(505, 250)
        Me.TabControl2.TabIndex = 74
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.CCcrncy)
        Me.TabPage5.Controls.Add(Me.CCprofile)
        Me.TabPage5.Controls.Add(Me.Label3)
        Me.TabPage5.Controls.Add(Me.CCmobile)
        Me.TabPage5.Controls.Add(Me.CCphone)
        Me.TabPage5.Controls.Add(Me.CCemail)
        Me.TabPage5.Controls.Add(Me.CCsurname)
        Me.TabPage5.Controls.Add(Me.CCname)
        Me.TabPage5.Controls.Add(Me.Label4)
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Controls.Add(Me.Label13)
        Me.TabPage5.Controls.Add(Me.Label14)
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(497, 224)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Dati anagrafici"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'CCcrncy
        '
        Me.CCcrncy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CCcrncy.Enabled = False
        Me.CCcrncy.Location = New System.Drawing.Point(96, 172)
        Me.CCcrncy.Name = "CCcrncy"
        Me.CCcrncy.Size = New System.Drawing.Size(46, 20)
        Me.CCcrncy.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.CCcrncy, "Unique identifier automatically assigned")
        '
        'CCprofile
        '
        Me.CCprofile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CCprofile.Enabled = False
        Me.CCprofile.Location = New System.Drawing.Point(96, 148)
        Me.CCprofile.Name = "CCprofile"
        Me.CCprofile.Size = New System.Drawing.Size(117, 20)
        Me.CCprofile.TabIndex = 89
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 175)
        Me.Label3.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 88
        Me.Label3.Text = "Valuta di base"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CCmobile
        '
        Me.CCmobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CCmobile.Enabled = False
        Me.CCmobile.Location = New System.Drawing.Point(96, 124)
        Me.CCmobile.Name = "CCmobile"
        Me.CCmobile.Size = New System.Drawing.Size(210, 20)
        Me.CCmobile.TabIndex = 87
        '
        'CCphone
        '
        Me.CCphone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CCphone.Enabled = False
        Me.CCphone.Location = New System.Drawing.Point(96, 100)
        Me.CCphone.Name = "CCphone"
        Me.CCphone.Size = New System.Drawing.Size(210, 20)
        Me.CCphone.TabIndex = 86
        Me.ToolTip1.SetToolTip(Me.CCphone, "Any format is valid (with or without area code)")
        '
        'CCemail
        '
        Me.CCemail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CCemail.Enabled = False
        Me.CCemail.Location = New System.Drawing.Point(96, 76)
        Me.CCemail.Name = "CCemail"
        Me.CCemail.Size = New System.Drawing.Size(210, 20)
        Me.CCemail.TabIndex = 85
        '
        'CCsurname
        '
        Me.CCsurname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CCsurname.Enabled = False
        Me.CCsurname.Location = New System.Drawing.Point(96, 52)
        Me.CCsurname.Name = "CCsurname"
        Me.CCsurname.Size = New System.Drawing.Size(210, 20)
        Me.CCsurname.TabIndex = 84
        '
        'CCname
        '
        Me.CCname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CCname.Enabled = False
        Me.CCname.Location = New System.Drawing.Point(96, 28)
        Me.CCname.Name = "CCname"
        Me.CCname.Size = New System.Drawing.Size(210, 20)
        Me.CCname.TabIndex = 83
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 151)
        Me.Label4.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 82
        Me.Label4.Text = "Profilo di rischio"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 127)
        Me.Label12.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 13)
        Me.Label12.TabIndex = 81
        Me.Label12.Text = "Cellulare"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 103)
        Me.Label13.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.TabIndex = 80
        Me.Label13.Text = "Telefono"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 79)
        Me.Label14.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 13)
        Me.Label14.TabIndex = 79
        Me.Label14.Text = "E-mail"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 55)
        Me.Label15.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 13)
        Me.Label15.TabIndex = 78
        Me.Label15.Text = "Cognome"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 31)
        Me.Label17.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 13)
        Me.Label17.TabIndex = 77
        Me.Label17.Text = "Nome"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label37)
        Me.TabPage6.Controls.Add(Me.ComboPrevisioni)
        Me.TabPage6.Controls.Add(Me.chk_m2m)
        Me.TabPage6.Controls.Add(Me.iGridPortfolios)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(497, 224)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Portafogli"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'chk_m2m
        '
        Me.chk_m2m.AutoSize = True
        Me.chk_m2m.Location = New System.Drawing.Point(5, 143)
        Me.chk_m2m.Name = "chk_m2m"
        Me.chk_m2m.Size = New System.Drawing.Size(216, 17)
        Me.chk_m2m.TabIndex = 6
        Me.chk_m2m.Text = "Aggiorna i prezzi sotto copertura Internet"
        Me.chk_m2m.UseVisualStyleBackColor = True
        '
        'iGridPortfolios
        '
        Me.iGridPortfolios.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.Office2007
        Me.iGridPortfolios.Dock = System.Windows.Forms.DockStyle.Top
        Me.iGridPortfolios.Header.Height = 16
        Me.iGridPortfolios.Location = New System.Drawing.Point(3, 3)
        Me.iGridPortfolios.Name = "iGridPortfolios"
        Me.iGridPortfolios.Size = New System.Drawing.Size(491, 137)
        Me.iGridPortfolios.TabIndex = 5
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.TabControl3)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(497, 224)
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = "Profilo di rischio"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        Me.TabControl3.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.TabControl3.Controls.Add(Me.TabPage4)
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Font = New System.Drawing.Font("Lucida Sans Unicode", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl3.Location = New System.Drawing.Point(0, 0)
        Me.TabControl3.Multiline = True
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(497, 224)
        Me.TabControl3.TabIndex = 16
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.lblDate)
        Me.TabPage4.Controls.Add(Me.Label33)
        Me.TabPage4.Controls.Add(Me.iGridAnswers)
        Me.TabPage4.Controls.Add(Me.GroupBox2)
        Me.TabPage4.Controls.Add(Me.lblTtlScore)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.Label31)
        Me.TabPage4.Controls.Add(Me.lblLastCrp)
        Me.TabPage4.Location = New System.Drawing.Point(27, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(466, 216)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Profilo attuale"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(269, 10)
        Me.Label18.MinimumSize = New System.Drawing.Size(188, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(188, 13)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "RISPOSTE DEL CLIENTE"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.Color.White
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(97, 42)
        Me.lblDate.MinimumSize = New System.Drawing.Size(30, 15)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 15)
        Me.lblDate.TabIndex = 20
        Me.lblDate.Text = "115"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(7, 42)
        Me.Label33.MinimumSize = New System.Drawing.Size(90, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(90, 13)
        Me.Label33.TabIndex = 19
        Me.Label33.Text = "Data:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'iGridAnswers
        '
        Me.iGridAnswers.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.iGridAnswers.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.iGridAnswers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.iGridAnswers.Header.Height = 16
        Me.iGridAnswers.Location = New System.Drawing.Point(266, 26)
        Me.iGridAnswers.Name = "iGridAnswers"
        Me.iGridAnswers.Size = New System.Drawing.Size(195, 182)
        Me.iGridAnswers.TabIndex = 18
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblCrpCa)
        Me.GroupBox2.Controls.Add(Me.lblScoreCa)
        Me.GroupBox2.Controls.Add(Me.lblCrpTo)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.lblScoreTo)
        Me.GroupBox2.Controls.Add(Me.lblScoreCo)
        Me.GroupBox2.Controls.Add(Me.lblCrpCo)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(10, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(245, 141)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Componenti del profilo"
        '
        'lblCrpCa
        '
        Me.lblCrpCa.AutoSize = True
        Me.lblCrpCa.BackColor = System.Drawing.Color.White
        Me.lblCrpCa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrpCa.Location = New System.Drawing.Point(102, 100)
        Me.lblCrpCa.MinimumSize = New System.Drawing.Size(120, 15)
        Me.lblCrpCa.Name = "lblCrpCa"
        Me.lblCrpCa.Size = New System.Drawing.Size(120, 15)
        Me.lblCrpCa.TabIndex = 14
        Me.lblCrpCa.Text = "P4 - low to medium risk"
        Me.lblCrpCa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblScoreCa
        '
        Me.lblScoreCa.AutoSize = True
        Me.lblScoreCa.BackColor = System.Drawing.Color.White
        Me.lblScoreCa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScoreCa.Location = New System.Drawing.Point(101, 118)
        Me.lblScoreCa.MinimumSize = New System.Drawing.Size(30, 15)
        Me.lblScoreCa.Name = "lblScoreCa"
        Me.lblScoreCa.Size = New System.Drawing.Size(30, 15)
        Me.lblScoreCa.TabIndex = 16
        Me.lblScoreCa.Text = "115"
        Me.lblScoreCa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCrpTo
        '
        Me.lblCrpTo.AutoSize = True
        Me.lblCrpTo.BackColor = System.Drawing.Color.White
        Me.lblCrpTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrpTo.Location = New System.Drawing.Point(102, 22)
        Me.lblCrpTo.MinimumSize = New System.Drawing.Size(120, 15)
        Me.lblCrpTo.Name = "lblCrpTo"
        Me.lblCrpTo.Size = New System.Drawing.Size(120, 15)
        Me.lblCrpTo.TabIndex = 6
        Me.lblCrpTo.Text = "P4 - low to medium risk"
        Me.lblCrpTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(10, 101)
        Me.Label35.MinimumSize = New System.Drawing.Size(92, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(92, 13)
        Me.Label35.TabIndex = 13
        Me.Label35.Text = "Risk capacity:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(9, 40)
        Me.Label32.MinimumSize = New System.Drawing.Size(92, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(92, 13)
        Me.Label32.TabIndex = 7
        Me.Label32.Text = "Score:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(9, 118)
        Me.Label36.MinimumSize = New System.Drawing.Size(92, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(92, 13)
        Me.Label36.TabIndex = 15
        Me.Label36.Text = "Score:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(10, 23)
        Me.Label30.MinimumSize = New System.Drawing.Size(92, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(92, 13)
        Me.Label30.TabIndex = 5
        Me.Label30.Text = "Risk tolerance:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblScoreTo
        '
        Me.lblScoreTo.AutoSize = True
        Me.lblScoreTo.BackColor = System.Drawing.Color.White
        Me.lblScoreTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScoreTo.Location = New System.Drawing.Point(101, 40)
        Me.lblScoreTo.MinimumSize = New System.Drawing.Size(30, 15)
        Me.lblScoreTo.Name = "lblScoreTo"
        Me.lblScoreTo.Size = New System.Drawing.Size(30, 15)
        Me.lblScoreTo.TabIndex = 8
        Me.lblScoreTo.Text = "115"
        Me.lblScoreTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblScoreCo
        '
        Me.lblScoreCo.AutoSize = True
        Me.lblScoreCo.BackColor = System.Drawing.Color.White
        Me.lblScoreCo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScoreCo.Location = New System.Drawing.Point(101, 81)
        Me.lblScoreCo.MinimumSize = New System.Drawing.Size(30, 15)
        Me.lblScoreCo.Name = "lblScoreCo"
        Me.lblScoreCo.Size = New System.Drawing.Size(30, 15)
        Me.lblScoreCo.TabIndex = 12
        Me.lblScoreCo.Text = "115"
        Me.lblScoreCo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCrpCo
        '
        Me.lblCrpCo.AutoSize = True
        Me.lblCrpCo.BackColor = System.Drawing.Color.White
        Me.lblCrpCo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrpCo.Location = New System.Drawing.Point(102, 63)
        Me.lblCrpCo.MinimumSize = New System.Drawing.Size(120, 15)
        Me.lblCrpCo.Name = "lblCrpCo"
        Me.lblCrpCo.Size = New System.Drawing.Size(120, 15)
        Me.lblCrpCo.TabIndex = 10
        Me.lblCrpCo.Text = "P4 - low to medium risk"
        Me.lblCrpCo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(10, 64)
        Me.Label39.MinimumSize = New System.Drawing.Size(92, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(92, 13)
        Me.Label39.TabIndex = 9
        Me.Label39.Text = "Competence:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(9, 81)
        Me.Label40.MinimumSize = New System.Drawing.Size(92, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(92, 13)
        Me.Label40.TabIndex = 11
        Me.Label40.Text = "Score:"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTtlScore
        '
        Me.lblTtlScore.AutoSize = True
        Me.lblTtlScore.BackColor = System.Drawing.Color.White
        Me.lblTtlScore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTtlScore.Location = New System.Drawing.Point(97, 24)
        Me.lblTtlScore.MinimumSize = New System.Drawing.Size(30, 15)
        Me.lblTtlScore.Name = "lblTtlScore"
        Me.lblTtlScore.Size = New System.Drawing.Size(30, 15)
        Me.lblTtlScore.TabIndex = 4
        Me.lblTtlScore.Text = "115"
        Me.lblTtlScore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(7, 7)
        Me.Label29.MinimumSize = New System.Drawing.Size(90, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Profilo di rischio:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(7, 24)
        Me.Label31.MinimumSize = New System.Drawing.Size(90, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(90, 13)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "Punteggio:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLastCrp
        '
        Me.lblLastCrp.AutoSize = True
        Me.lblLastCrp.BackColor = System.Drawing.Color.White
        Me.lblLastCrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastCrp.Location = New System.Drawing.Point(98, 6)
        Me.lblLastCrp.MinimumSize = New System.Drawing.Size(120, 15)
        Me.lblLastCrp.Name = "lblLastCrp"
        Me.lblLastCrp.Size = New System.Drawing.Size(138, 15)
        Me.lblLastCrp.TabIndex = 2
        Me.lblLastCrp.Text = "P4 - low to medium risk"
        Me.lblLastCrp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Label34)
        Me.TabPage8.Controls.Add(Me.iGridOld)
        Me.TabPage8.Location = New System.Drawing.Point(27, 4)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(466, 216)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Vecchi profili"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(6, 7)
        Me.Label34.MinimumSize = New System.Drawing.Size(188, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(252, 13)
        Me.Label34.TabIndex = 22
        Me.Label34.Text = "OLD STORED RISK PROFILE QUESTIONNAIRES"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iGridOld
        '
        Me.iGridOld.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle1
        Me.iGridOld.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle1
        Me.iGridOld.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.iGridOld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.iGridOld.Header.Height = 16
        Me.iGridOld.Location = New System.Drawing.Point(3, 25)
        Me.iGridOld.Name = "iGridOld"
        Me.iGridOld.Size = New System.Drawing.Size(460, 188)
        Me.iGridOld.TabIndex = 0
        '
        'txtCurrentCode
        '
        Me.txtCurrentCode.BackColor = System.Drawing.Color.Beige
        Me.txtCurrentCode.Location = New System.Drawing.Point(127, 6)
        Me.txtCurrentCode.Name = "txtCurrentCode"
        Me.txtCurrentCode.Size = New System.Drawing.Size(46, 20)
        Me.txtCurrentCode.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.txtCurrentCode, "Enter client code to search")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 13)
        Me.Label2.TabIndex = 72
        Me.Label2.Text = "Inserisci codice cliente"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCockpit
        '
        Me.btnCockpit.Image = CType(resources.GetObject("btnCockpit.Image"), System.Drawing.Image)
        Me.btnCockpit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCockpit.Location = New System.Drawing.Point(178, 4)
        Me.btnCockpit.Name = "btnCockpit"
        Me.btnCockpit.Size = New System.Drawing.Size(113, 24)
        Me.btnCockpit.TabIndex = 75
        Me.btnCockpit.Text = "Carica dati cliente"
        Me.btnCockpit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCockpit, "Carica tutti i dati del cliente corrispondente al codice inserito")
        Me.btnCockpit.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.iGridListaClienti)
        Me.TabPage9.ImageIndex = 2
        Me.TabPage9.Location = New System.Drawing.Point(4, 26)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(511, 284)
        Me.TabPage9.TabIndex = 3
        Me.TabPage9.Text = "Elenco clienti"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'iGridListaClienti
        '
        Me.iGridListaClienti.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle2
        Me.iGridListaClienti.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle2
        Me.iGridListaClienti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridListaClienti.Header.Height = 16
        Me.iGridListaClienti.Location = New System.Drawing.Point(0, 0)
        Me.iGridListaClienti.Name = "iGridListaClienti"
        Me.iGridListaClienti.Size = New System.Drawing.Size(511, 284)
        Me.iGridListaClienti.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Client new_32.png")
        Me.ImageList1.Images.SetKeyName(1, "cockpit_32.png")
        Me.ImageList1.Images.SetKeyName(2, "Client_32.png")
        Me.ImageList1.Images.SetKeyName(3, "Search-Male-User16.png")
        '
        'SaveFileCldb
        '
        Me.SaveFileCldb.FileName = "Customers.cldb"
        Me.SaveFileCldb.Filter = "Client database file (*.cldb)|*.cldb"
        Me.SaveFileCldb.OverwritePrompt = False
        '
        'OpenFileCldb
        '
        Me.OpenFileCldb.DefaultExt = "cldb"
        Me.OpenFileCldb.FileName = "Customers.cldb"
        Me.OpenFileCldb.Filter = "Clisent database (*.cldb)|*.cldb"
        Me.OpenFileCldb.InitialDirectory = "c:\"
        Me.OpenFileCldb.Title = "Select a valid client database file"
        '
        'ToolTip2
        '
        Me.ToolTip2.AutoPopDelay = 8000
        Me.ToolTip2.BackColor = System.Drawing.Color.LemonChiffon
        Me.ToolTip2.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.ToolTip2.InitialDelay = 500
        Me.ToolTip2.IsBalloon = True
        Me.ToolTip2.ReshowDelay = 100
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(19, 173)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(88, 13)
        Me.Label37.TabIndex = 254
        Me.Label37.Text = "Rendimenti attesi"
        '
        'ComboPrevisioni
        '
        Me.ComboPrevisioni.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboPrevisioni.FormattingEnabled = True
        Me.ComboPrevisioni.Items.AddRange(New Object() {"Quantalys", "Quantalys + consensus", "Long Term", "Long Term + consensus", "Trend following (nonsolofondi.it)"})
        Me.ComboPrevisioni.Location = New System.Drawing.Point(113, 170)
        Me.ComboPrevisioni.Name = "ComboPrevisioni"
        Me.ComboPrevisioni.Size = New System.Drawing.Size(160, 21)
        Me.ComboPrevisioni.TabIndex = 253
        Me.ComboPrevisioni.Text = "Quantalys + consensus"
        Me.ToolTip1.SetToolTip(Me.ComboPrevisioni, "Scegliere il set di rendimenti da impiegare per l'ottimizzazione")
        '
        'ManageCustomers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(519, 378)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ManageCustomers"
        Me.Text = "Gestione clienti"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.GridResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.iGridPortfolios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.iGridAnswers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        CType(Me.iGridOld, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.iGridListaClienti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
