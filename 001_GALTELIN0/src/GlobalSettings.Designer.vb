<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GlobalSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GlobalSettings))
        Me.MkdbPath = New System.Windows.Forms.TextBox()
        Me.MkrpPath = New System.Windows.Forms.TextBox()
        Me.AmrpPath = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckP1 = New System.Windows.Forms.CheckBox()
        Me.CheckP2 = New System.Windows.Forms.CheckBox()
        Me.CheckP4 = New System.Windows.Forms.CheckBox()
        Me.CheckP3 = New System.Windows.Forms.CheckBox()
        Me.CheckP7 = New System.Windows.Forms.CheckBox()
        Me.CheckP6 = New System.Windows.Forms.CheckBox()
        Me.CheckP5 = New System.Windows.Forms.CheckBox()
        Me.CheckMktRsk5 = New System.Windows.Forms.CheckBox()
        Me.CheckMktRsk4 = New System.Windows.Forms.CheckBox()
        Me.CheckMktRsk3 = New System.Windows.Forms.CheckBox()
        Me.CheckMktRsk2 = New System.Windows.Forms.CheckBox()
        Me.CheckMktRsk1 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ClrpPath = New System.Windows.Forms.TextBox()
        Me.DefaultMkdbFile = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DefaultMkrpFile = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DefaultAmrpFile = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DefaultClrpFile = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SecurityKey = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DefaultCldbFile = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CldbPath = New System.Windows.Forms.TextBox()
        Me.DefaultEfrvFile = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.EfrvPath = New System.Windows.Forms.TextBox()
        Me.DefaultRfctFile = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.RfctPath = New System.Windows.Forms.TextBox()
        Me.DefaultOptpFile = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.OptpPath = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtContactRole = New System.Windows.Forms.TextBox()
        Me.txtContactName = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtContactMail = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtContactPhone = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtContactCompany = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtDisclaimer1 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtDisclaimer2 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtDisclaimer4 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtDisclaimer3 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtDisclaimer6 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtDisclaimer5 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtSelectedPortfolio = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtOtherPortfolios = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DefaultCptfFile = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.CptfPath = New System.Windows.Forms.TextBox()
        Me.DefaultEfaaFile = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.efaaPath = New System.Windows.Forms.TextBox()
        Me.DefaultFnduFile = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.fnduPath = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.DefaultProfilesDbFile = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.DefaultFxDbFile = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.DefaultFndbFile = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.DefaultStgsFile = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.fxdbPath = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.fndbPath = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.stgsPath = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.DefaultFolder = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.ttlWgh = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.COwgh = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.RCwgh = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RTwgh = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.txtApiKey = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtFreeTrial = New System.Windows.Forms.TextBox()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnSaveSettings = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MkdbPath
        '
        Me.MkdbPath.Location = New System.Drawing.Point(82, 16)
        Me.MkdbPath.Name = "MkdbPath"
        Me.MkdbPath.Size = New System.Drawing.Size(251, 20)
        Me.MkdbPath.TabIndex = 1
        '
        'MkrpPath
        '
        Me.MkrpPath.Location = New System.Drawing.Point(82, 39)
        Me.MkrpPath.Name = "MkrpPath"
        Me.MkrpPath.Size = New System.Drawing.Size(251, 20)
        Me.MkrpPath.TabIndex = 3
        '
        'AmrpPath
        '
        Me.AmrpPath.Location = New System.Drawing.Point(82, 62)
        Me.AmrpPath.Name = "AmrpPath"
        Me.AmrpPath.Size = New System.Drawing.Size(251, 20)
        Me.AmrpPath.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Active Client Risk Profiles"
        '
        'CheckP1
        '
        Me.CheckP1.AutoSize = True
        Me.CheckP1.Checked = True
        Me.CheckP1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckP1.Location = New System.Drawing.Point(10, 50)
        Me.CheckP1.Name = "CheckP1"
        Me.CheckP1.Size = New System.Drawing.Size(106, 17)
        Me.CheckP1.TabIndex = 7
        Me.CheckP1.Text = "P1 - very low risk"
        Me.CheckP1.UseVisualStyleBackColor = True
        '
        'CheckP2
        '
        Me.CheckP2.AutoSize = True
        Me.CheckP2.Checked = True
        Me.CheckP2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckP2.Location = New System.Drawing.Point(10, 73)
        Me.CheckP2.Name = "CheckP2"
        Me.CheckP2.Size = New System.Drawing.Size(83, 17)
        Me.CheckP2.TabIndex = 8
        Me.CheckP2.Text = "P2 - low risk"
        Me.CheckP2.UseVisualStyleBackColor = True
        '
        'CheckP4
        '
        Me.CheckP4.AutoSize = True
        Me.CheckP4.Checked = True
        Me.CheckP4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckP4.Location = New System.Drawing.Point(10, 119)
        Me.CheckP4.Name = "CheckP4"
        Me.CheckP4.Size = New System.Drawing.Size(103, 17)
        Me.CheckP4.TabIndex = 10
        Me.CheckP4.Text = "P4 - medium risk"
        Me.CheckP4.UseVisualStyleBackColor = True
        '
        'CheckP3
        '
        Me.CheckP3.AutoSize = True
        Me.CheckP3.Checked = True
        Me.CheckP3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckP3.Location = New System.Drawing.Point(10, 96)
        Me.CheckP3.Name = "CheckP3"
        Me.CheckP3.Size = New System.Drawing.Size(124, 17)
        Me.CheckP3.TabIndex = 9
        Me.CheckP3.Text = "P3 - low/medium risk"
        Me.CheckP3.UseVisualStyleBackColor = True
        '
        'CheckP7
        '
        Me.CheckP7.AutoSize = True
        Me.CheckP7.Checked = True
        Me.CheckP7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckP7.Location = New System.Drawing.Point(10, 188)
        Me.CheckP7.Name = "CheckP7"
        Me.CheckP7.Size = New System.Drawing.Size(110, 17)
        Me.CheckP7.TabIndex = 13
        Me.CheckP7.Text = "P7 - very high risk"
        Me.CheckP7.UseVisualStyleBackColor = True
        '
        'CheckP6
        '
        Me.CheckP6.AutoSize = True
        Me.CheckP6.Checked = True
        Me.CheckP6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckP6.Location = New System.Drawing.Point(10, 165)
        Me.CheckP6.Name = "CheckP6"
        Me.CheckP6.Size = New System.Drawing.Size(87, 17)
        Me.CheckP6.TabIndex = 12
        Me.CheckP6.Text = "P6 - high risk"
        Me.CheckP6.UseVisualStyleBackColor = True
        '
        'CheckP5
        '
        Me.CheckP5.AutoSize = True
        Me.CheckP5.Checked = True
        Me.CheckP5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckP5.Location = New System.Drawing.Point(10, 142)
        Me.CheckP5.Name = "CheckP5"
        Me.CheckP5.Size = New System.Drawing.Size(128, 17)
        Me.CheckP5.TabIndex = 11
        Me.CheckP5.Text = "P5 - medium/high risk"
        Me.CheckP5.UseVisualStyleBackColor = True
        '
        'CheckMktRsk5
        '
        Me.CheckMktRsk5.AutoSize = True
        Me.CheckMktRsk5.Checked = True
        Me.CheckMktRsk5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckMktRsk5.Location = New System.Drawing.Point(197, 142)
        Me.CheckMktRsk5.Name = "CheckMktRsk5"
        Me.CheckMktRsk5.Size = New System.Drawing.Size(70, 17)
        Me.CheckMktRsk5.TabIndex = 19
        Me.CheckMktRsk5.Text = "Very high"
        Me.CheckMktRsk5.UseVisualStyleBackColor = True
        '
        'CheckMktRsk4
        '
        Me.CheckMktRsk4.AutoSize = True
        Me.CheckMktRsk4.Checked = True
        Me.CheckMktRsk4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckMktRsk4.Location = New System.Drawing.Point(197, 119)
        Me.CheckMktRsk4.Name = "CheckMktRsk4"
        Me.CheckMktRsk4.Size = New System.Drawing.Size(48, 17)
        Me.CheckMktRsk4.TabIndex = 18
        Me.CheckMktRsk4.Text = "High"
        Me.CheckMktRsk4.UseVisualStyleBackColor = True
        '
        'CheckMktRsk3
        '
        Me.CheckMktRsk3.AutoSize = True
        Me.CheckMktRsk3.Checked = True
        Me.CheckMktRsk3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckMktRsk3.Location = New System.Drawing.Point(197, 96)
        Me.CheckMktRsk3.Name = "CheckMktRsk3"
        Me.CheckMktRsk3.Size = New System.Drawing.Size(63, 17)
        Me.CheckMktRsk3.TabIndex = 17
        Me.CheckMktRsk3.Text = "Medium"
        Me.CheckMktRsk3.UseVisualStyleBackColor = True
        '
        'CheckMktRsk2
        '
        Me.CheckMktRsk2.AutoSize = True
        Me.CheckMktRsk2.Checked = True
        Me.CheckMktRsk2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckMktRsk2.Location = New System.Drawing.Point(197, 73)
        Me.CheckMktRsk2.Name = "CheckMktRsk2"
        Me.CheckMktRsk2.Size = New System.Drawing.Size(46, 17)
        Me.CheckMktRsk2.TabIndex = 16
        Me.CheckMktRsk2.Text = "Low"
        Me.CheckMktRsk2.UseVisualStyleBackColor = True
        '
        'CheckMktRsk1
        '
        Me.CheckMktRsk1.AutoSize = True
        Me.CheckMktRsk1.Checked = True
        Me.CheckMktRsk1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckMktRsk1.Location = New System.Drawing.Point(197, 50)
        Me.CheckMktRsk1.Name = "CheckMktRsk1"
        Me.CheckMktRsk1.Size = New System.Drawing.Size(66, 17)
        Me.CheckMktRsk1.TabIndex = 15
        Me.CheckMktRsk1.Text = "Very low"
        Me.CheckMktRsk1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(168, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(134, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Active Market Risk Profiles"
        '
        'ClrpPath
        '
        Me.ClrpPath.Location = New System.Drawing.Point(82, 85)
        Me.ClrpPath.Name = "ClrpPath"
        Me.ClrpPath.Size = New System.Drawing.Size(251, 20)
        Me.ClrpPath.TabIndex = 21
        '
        'DefaultMkdbFile
        '
        Me.DefaultMkdbFile.Location = New System.Drawing.Point(190, 16)
        Me.DefaultMkdbFile.Name = "DefaultMkdbFile"
        Me.DefaultMkdbFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultMkdbFile.TabIndex = 23
        Me.DefaultMkdbFile.Text = "Markets.mkdb"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(141, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Market database file (.mkdb)"
        '
        'DefaultMkrpFile
        '
        Me.DefaultMkrpFile.Location = New System.Drawing.Point(190, 39)
        Me.DefaultMkrpFile.Name = "DefaultMkrpFile"
        Me.DefaultMkrpFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultMkrpFile.TabIndex = 25
        Me.DefaultMkrpFile.Text = "MarketRisk.mkrp"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(125, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Market risk profile (.mkrp)"
        '
        'DefaultAmrpFile
        '
        Me.DefaultAmrpFile.Location = New System.Drawing.Point(190, 62)
        Me.DefaultAmrpFile.Name = "DefaultAmrpFile"
        Me.DefaultAmrpFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultAmrpFile.TabIndex = 27
        Me.DefaultAmrpFile.Text = "AutoMarketRisk.amrp"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(174, 13)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Automatic market risk profile (.amrp)"
        '
        'DefaultClrpFile
        '
        Me.DefaultClrpFile.Location = New System.Drawing.Point(190, 85)
        Me.DefaultClrpFile.Name = "DefaultClrpFile"
        Me.DefaultClrpFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultClrpFile.TabIndex = 29
        Me.DefaultClrpFile.Text = "CrpSettings.clrp"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 13)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Client risk profile (.clrp)"
        '
        'SecurityKey
        '
        Me.SecurityKey.Location = New System.Drawing.Point(162, 348)
        Me.SecurityKey.Name = "SecurityKey"
        Me.SecurityKey.Size = New System.Drawing.Size(44, 20)
        Me.SecurityKey.TabIndex = 31
        Me.SecurityKey.Text = "2442"
        Me.SecurityKey.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 351)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(155, 13)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Security key for client database"
        '
        'DefaultCldbFile
        '
        Me.DefaultCldbFile.Location = New System.Drawing.Point(190, 108)
        Me.DefaultCldbFile.Name = "DefaultCldbFile"
        Me.DefaultCldbFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultCldbFile.TabIndex = 35
        Me.DefaultCldbFile.Text = "Customers.cldb"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 111)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 13)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Client database (.cldb)"
        '
        'CldbPath
        '
        Me.CldbPath.Location = New System.Drawing.Point(82, 107)
        Me.CldbPath.Name = "CldbPath"
        Me.CldbPath.Size = New System.Drawing.Size(251, 20)
        Me.CldbPath.TabIndex = 33
        '
        'DefaultEfrvFile
        '
        Me.DefaultEfrvFile.Location = New System.Drawing.Point(190, 131)
        Me.DefaultEfrvFile.Name = "DefaultEfrvFile"
        Me.DefaultEfrvFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultEfrvFile.TabIndex = 39
        Me.DefaultEfrvFile.Text = "Parameters.efrv"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 134)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(154, 13)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "EF returns and volatilities (.efrv)"
        '
        'EfrvPath
        '
        Me.EfrvPath.Location = New System.Drawing.Point(82, 130)
        Me.EfrvPath.Name = "EfrvPath"
        Me.EfrvPath.Size = New System.Drawing.Size(251, 20)
        Me.EfrvPath.TabIndex = 37
        '
        'DefaultRfctFile
        '
        Me.DefaultRfctFile.Location = New System.Drawing.Point(190, 154)
        Me.DefaultRfctFile.Name = "DefaultRfctFile"
        Me.DefaultRfctFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultRfctFile.TabIndex = 43
        Me.DefaultRfctFile.Text = "Correlations.rfct"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 157)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(136, 13)
        Me.Label16.TabIndex = 42
        Me.Label16.Text = "Expected correlations (.rfct)"
        '
        'RfctPath
        '
        Me.RfctPath.Location = New System.Drawing.Point(82, 153)
        Me.RfctPath.Name = "RfctPath"
        Me.RfctPath.Size = New System.Drawing.Size(251, 20)
        Me.RfctPath.TabIndex = 41
        '
        'DefaultOptpFile
        '
        Me.DefaultOptpFile.Location = New System.Drawing.Point(190, 177)
        Me.DefaultOptpFile.Name = "DefaultOptpFile"
        Me.DefaultOptpFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultOptpFile.TabIndex = 52
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 180)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(134, 13)
        Me.Label18.TabIndex = 51
        Me.Label18.Text = "Saved optimizations (.optp)"
        '
        'OptpPath
        '
        Me.OptpPath.Location = New System.Drawing.Point(82, 176)
        Me.OptpPath.Name = "OptpPath"
        Me.OptpPath.Size = New System.Drawing.Size(251, 20)
        Me.OptpPath.TabIndex = 50
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(13, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(163, 13)
        Me.Label20.TabIndex = 53
        Me.Label20.Text = "Asset Allocation Report's settings"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(13, 43)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(57, 13)
        Me.Label21.TabIndex = 54
        Me.Label21.Text = "Your Role:"
        '
        'txtContactRole
        '
        Me.txtContactRole.Location = New System.Drawing.Point(97, 40)
        Me.txtContactRole.Name = "txtContactRole"
        Me.txtContactRole.Size = New System.Drawing.Size(230, 20)
        Me.txtContactRole.TabIndex = 55
        Me.txtContactRole.Text = "Financial Advisor"
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(97, 61)
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(230, 20)
        Me.txtContactName.TabIndex = 57
        Me.txtContactName.Text = "Your name here"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(13, 64)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(61, 13)
        Me.Label22.TabIndex = 56
        Me.Label22.Text = "Your name:"
        '
        'txtContactMail
        '
        Me.txtContactMail.Location = New System.Drawing.Point(97, 103)
        Me.txtContactMail.Name = "txtContactMail"
        Me.txtContactMail.Size = New System.Drawing.Size(230, 20)
        Me.txtContactMail.TabIndex = 61
        Me.txtContactMail.Text = "yourname@yourcompany.com"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(13, 106)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(59, 13)
        Me.Label23.TabIndex = 60
        Me.Label23.Text = "Your email:"
        '
        'txtContactPhone
        '
        Me.txtContactPhone.Location = New System.Drawing.Point(97, 82)
        Me.txtContactPhone.Name = "txtContactPhone"
        Me.txtContactPhone.Size = New System.Drawing.Size(230, 20)
        Me.txtContactPhone.TabIndex = 59
        Me.txtContactPhone.Text = "your phone number here"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(13, 85)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(65, 13)
        Me.Label24.TabIndex = 58
        Me.Label24.Text = "Your phone:"
        '
        'txtContactCompany
        '
        Me.txtContactCompany.Location = New System.Drawing.Point(97, 124)
        Me.txtContactCompany.Name = "txtContactCompany"
        Me.txtContactCompany.Size = New System.Drawing.Size(230, 20)
        Me.txtContactCompany.TabIndex = 63
        Me.txtContactCompany.Text = "Company Name"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(13, 127)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(78, 13)
        Me.Label25.TabIndex = 62
        Me.Label25.Text = "Your company:"
        '
        'txtDisclaimer1
        '
        Me.txtDisclaimer1.Location = New System.Drawing.Point(50, 37)
        Me.txtDisclaimer1.Multiline = True
        Me.txtDisclaimer1.Name = "txtDisclaimer1"
        Me.txtDisclaimer1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDisclaimer1.Size = New System.Drawing.Size(310, 50)
        Me.txtDisclaimer1.TabIndex = 65
        Me.txtDisclaimer1.Text = "This is a forward-looking report  based upon forecasts of financial markets' retu" & _
    "rns, volatilities and correlation coefficients. Such"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 40)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(38, 13)
        Me.Label26.TabIndex = 64
        Me.Label26.Text = "Row 1"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 13)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(55, 13)
        Me.Label27.TabIndex = 66
        Me.Label27.Text = "Disclaimer"
        '
        'txtDisclaimer2
        '
        Me.txtDisclaimer2.Location = New System.Drawing.Point(50, 94)
        Me.txtDisclaimer2.Multiline = True
        Me.txtDisclaimer2.Name = "txtDisclaimer2"
        Me.txtDisclaimer2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDisclaimer2.Size = New System.Drawing.Size(310, 50)
        Me.txtDisclaimer2.TabIndex = 68
        Me.txtDisclaimer2.Text = "forward-looking statements are subject to risks and uncertainties, which could ca" & _
    "use actual results to differ materially from those"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(7, 97)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(38, 13)
        Me.Label28.TabIndex = 67
        Me.Label28.Text = "Row 2"
        '
        'txtDisclaimer4
        '
        Me.txtDisclaimer4.Location = New System.Drawing.Point(50, 208)
        Me.txtDisclaimer4.Multiline = True
        Me.txtDisclaimer4.Name = "txtDisclaimer4"
        Me.txtDisclaimer4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDisclaimer4.Size = New System.Drawing.Size(310, 50)
        Me.txtDisclaimer4.TabIndex = 72
        Me.txtDisclaimer4.Text = "sources we consider reliable."
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(7, 211)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(38, 13)
        Me.Label29.TabIndex = 71
        Me.Label29.Text = "Row 4"
        '
        'txtDisclaimer3
        '
        Me.txtDisclaimer3.Location = New System.Drawing.Point(50, 151)
        Me.txtDisclaimer3.Multiline = True
        Me.txtDisclaimer3.Name = "txtDisclaimer3"
        Me.txtDisclaimer3.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDisclaimer3.Size = New System.Drawing.Size(310, 50)
        Me.txtDisclaimer3.TabIndex = 70
        Me.txtDisclaimer3.Text = "anticipated. Such statements are based on our beliefs as well as assumptions made" & _
    " by any information currently available to us through"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(7, 154)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(38, 13)
        Me.Label30.TabIndex = 69
        Me.Label30.Text = "Row 3"
        '
        'txtDisclaimer6
        '
        Me.txtDisclaimer6.Location = New System.Drawing.Point(50, 322)
        Me.txtDisclaimer6.Multiline = True
        Me.txtDisclaimer6.Name = "txtDisclaimer6"
        Me.txtDisclaimer6.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDisclaimer6.Size = New System.Drawing.Size(310, 50)
        Me.txtDisclaimer6.TabIndex = 76
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 325)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(38, 13)
        Me.Label31.TabIndex = 75
        Me.Label31.Text = "Row 6"
        '
        'txtDisclaimer5
        '
        Me.txtDisclaimer5.Location = New System.Drawing.Point(50, 265)
        Me.txtDisclaimer5.Multiline = True
        Me.txtDisclaimer5.Name = "txtDisclaimer5"
        Me.txtDisclaimer5.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDisclaimer5.Size = New System.Drawing.Size(310, 50)
        Me.txtDisclaimer5.TabIndex = 74
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(8, 268)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(38, 13)
        Me.Label32.TabIndex = 73
        Me.Label32.Text = "Row 5"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 168)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(125, 13)
        Me.Label33.TabIndex = 77
        Me.Label33.Text = "Portfolios in chart's report"
        '
        'txtSelectedPortfolio
        '
        Me.txtSelectedPortfolio.Location = New System.Drawing.Point(124, 185)
        Me.txtSelectedPortfolio.Name = "txtSelectedPortfolio"
        Me.txtSelectedPortfolio.Size = New System.Drawing.Size(25, 20)
        Me.txtSelectedPortfolio.TabIndex = 79
        Me.txtSelectedPortfolio.Text = "3"
        Me.txtSelectedPortfolio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(13, 188)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(112, 13)
        Me.Label34.TabIndex = 78
        Me.Label34.Text = "Selected portfolio (pts)"
        '
        'txtOtherPortfolios
        '
        Me.txtOtherPortfolios.Location = New System.Drawing.Point(124, 207)
        Me.txtOtherPortfolios.Name = "txtOtherPortfolios"
        Me.txtOtherPortfolios.Size = New System.Drawing.Size(25, 20)
        Me.txtOtherPortfolios.TabIndex = 81
        Me.txtOtherPortfolios.Text = "2"
        Me.txtOtherPortfolios.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(13, 210)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(101, 13)
        Me.Label35.TabIndex = 80
        Me.Label35.Text = "Other portfolios (pts)"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(151, 188)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(105, 13)
        Me.Label36.TabIndex = 82
        Me.Label36.Text = "if too big, set to 2 pts"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(151, 210)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(105, 13)
        Me.Label37.TabIndex = 83
        Me.Label37.Text = "if too big, set to 1 pts"
        '
        'DefaultCptfFile
        '
        Me.DefaultCptfFile.Location = New System.Drawing.Point(190, 200)
        Me.DefaultCptfFile.Name = "DefaultCptfFile"
        Me.DefaultCptfFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultCptfFile.TabIndex = 87
        Me.DefaultCptfFile.Text = "PortfolioDB.cptf"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(6, 203)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(115, 13)
        Me.Label38.TabIndex = 86
        Me.Label38.Text = "Client's portfolios (.cptf)"
        '
        'CptfPath
        '
        Me.CptfPath.Location = New System.Drawing.Point(82, 199)
        Me.CptfPath.Name = "CptfPath"
        Me.CptfPath.Size = New System.Drawing.Size(251, 20)
        Me.CptfPath.TabIndex = 85
        '
        'DefaultEfaaFile
        '
        Me.DefaultEfaaFile.Location = New System.Drawing.Point(190, 223)
        Me.DefaultEfaaFile.Name = "DefaultEfaaFile"
        Me.DefaultEfaaFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultEfaaFile.TabIndex = 91
        Me.DefaultEfaaFile.Text = "EfficientAA.efaa"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(6, 226)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(152, 13)
        Me.Label40.TabIndex = 90
        Me.Label40.Text = "Saved asset allocations (.efaa)"
        '
        'efaaPath
        '
        Me.efaaPath.Location = New System.Drawing.Point(82, 222)
        Me.efaaPath.Name = "efaaPath"
        Me.efaaPath.Size = New System.Drawing.Size(251, 20)
        Me.efaaPath.TabIndex = 89
        '
        'DefaultFnduFile
        '
        Me.DefaultFnduFile.Location = New System.Drawing.Point(190, 246)
        Me.DefaultFnduFile.Name = "DefaultFnduFile"
        Me.DefaultFnduFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultFnduFile.TabIndex = 95
        Me.DefaultFnduFile.Text = "universe.fndu"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(6, 249)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(142, 13)
        Me.Label42.TabIndex = 94
        Me.Label42.Text = "Custom fund universe (.fndu)"
        '
        'fnduPath
        '
        Me.fnduPath.Location = New System.Drawing.Point(82, 245)
        Me.fnduPath.Name = "fnduPath"
        Me.fnduPath.Size = New System.Drawing.Size(251, 20)
        Me.fnduPath.TabIndex = 93
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(377, 480)
        Me.TabControl1.TabIndex = 96
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Controls.Add(Me.btnFolder)
        Me.TabPage1.Controls.Add(Me.DefaultFolder)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(369, 454)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Files and folders"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl2.ImageList = Me.ImageList1
        Me.TabControl2.Location = New System.Drawing.Point(3, 57)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(363, 394)
        Me.TabControl2.TabIndex = 4
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.DefaultProfilesDbFile)
        Me.TabPage3.Controls.Add(Me.Label58)
        Me.TabPage3.Controls.Add(Me.DefaultFxDbFile)
        Me.TabPage3.Controls.Add(Me.Label57)
        Me.TabPage3.Controls.Add(Me.DefaultFndbFile)
        Me.TabPage3.Controls.Add(Me.Label55)
        Me.TabPage3.Controls.Add(Me.DefaultStgsFile)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.DefaultMkdbFile)
        Me.TabPage3.Controls.Add(Me.DefaultFnduFile)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Label42)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.DefaultMkrpFile)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.DefaultEfaaFile)
        Me.TabPage3.Controls.Add(Me.DefaultAmrpFile)
        Me.TabPage3.Controls.Add(Me.Label40)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.DefaultClrpFile)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.DefaultCptfFile)
        Me.TabPage3.Controls.Add(Me.DefaultCldbFile)
        Me.TabPage3.Controls.Add(Me.Label38)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.DefaultEfrvFile)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.DefaultRfctFile)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.DefaultOptpFile)
        Me.TabPage3.ImageIndex = 0
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(355, 364)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Default file names"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'DefaultProfilesDbFile
        '
        Me.DefaultProfilesDbFile.Location = New System.Drawing.Point(190, 338)
        Me.DefaultProfilesDbFile.Name = "DefaultProfilesDbFile"
        Me.DefaultProfilesDbFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultProfilesDbFile.TabIndex = 103
        Me.DefaultProfilesDbFile.Text = "SavedCrp.rpqs"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(6, 341)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(153, 13)
        Me.Label58.TabIndex = 102
        Me.Label58.Text = "Saved client risk profiles (.rpqs)"
        '
        'DefaultFxDbFile
        '
        Me.DefaultFxDbFile.Location = New System.Drawing.Point(190, 315)
        Me.DefaultFxDbFile.Name = "DefaultFxDbFile"
        Me.DefaultFxDbFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultFxDbFile.TabIndex = 101
        Me.DefaultFxDbFile.Text = "FXdatabase.fxdb"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(6, 318)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(99, 13)
        Me.Label57.TabIndex = 100
        Me.Label57.Text = "FX database (.fxdb)"
        '
        'DefaultFndbFile
        '
        Me.DefaultFndbFile.Location = New System.Drawing.Point(190, 292)
        Me.DefaultFndbFile.Name = "DefaultFndbFile"
        Me.DefaultFndbFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultFndbFile.TabIndex = 99
        Me.DefaultFndbFile.Text = "Default.fndb"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(6, 295)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(146, 13)
        Me.Label55.TabIndex = 98
        Me.Label55.Text = "Fund benchmark defs. (.fndb)"
        '
        'DefaultStgsFile
        '
        Me.DefaultStgsFile.Location = New System.Drawing.Point(190, 269)
        Me.DefaultStgsFile.Name = "DefaultStgsFile"
        Me.DefaultStgsFile.Size = New System.Drawing.Size(131, 20)
        Me.DefaultStgsFile.TabIndex = 97
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 272)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "User settings (.stgs)"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.fxdbPath)
        Me.TabPage4.Controls.Add(Me.Label59)
        Me.TabPage4.Controls.Add(Me.fndbPath)
        Me.TabPage4.Controls.Add(Me.Label56)
        Me.TabPage4.Controls.Add(Me.stgsPath)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.Label44)
        Me.TabPage4.Controls.Add(Me.fnduPath)
        Me.TabPage4.Controls.Add(Me.Label45)
        Me.TabPage4.Controls.Add(Me.Label46)
        Me.TabPage4.Controls.Add(Me.efaaPath)
        Me.TabPage4.Controls.Add(Me.Label47)
        Me.TabPage4.Controls.Add(Me.Label48)
        Me.TabPage4.Controls.Add(Me.CptfPath)
        Me.TabPage4.Controls.Add(Me.Label49)
        Me.TabPage4.Controls.Add(Me.Label50)
        Me.TabPage4.Controls.Add(Me.Label51)
        Me.TabPage4.Controls.Add(Me.Label52)
        Me.TabPage4.Controls.Add(Me.Label53)
        Me.TabPage4.Controls.Add(Me.Label54)
        Me.TabPage4.Controls.Add(Me.MkdbPath)
        Me.TabPage4.Controls.Add(Me.MkrpPath)
        Me.TabPage4.Controls.Add(Me.AmrpPath)
        Me.TabPage4.Controls.Add(Me.ClrpPath)
        Me.TabPage4.Controls.Add(Me.CldbPath)
        Me.TabPage4.Controls.Add(Me.EfrvPath)
        Me.TabPage4.Controls.Add(Me.RfctPath)
        Me.TabPage4.Controls.Add(Me.OptpPath)
        Me.TabPage4.ImageIndex = 2
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(355, 364)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Set custom folders"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'fxdbPath
        '
        Me.fxdbPath.Location = New System.Drawing.Point(82, 315)
        Me.fxdbPath.Name = "fxdbPath"
        Me.fxdbPath.Size = New System.Drawing.Size(251, 20)
        Me.fxdbPath.TabIndex = 110
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(6, 318)
        Me.Label59.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(70, 13)
        Me.Label59.TabIndex = 111
        Me.Label59.Text = "Folder .fxdb"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fndbPath
        '
        Me.fndbPath.Location = New System.Drawing.Point(82, 291)
        Me.fndbPath.Name = "fndbPath"
        Me.fndbPath.Size = New System.Drawing.Size(251, 20)
        Me.fndbPath.TabIndex = 108
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(6, 294)
        Me.Label56.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(70, 13)
        Me.Label56.TabIndex = 109
        Me.Label56.Text = "Folder .fndb"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'stgsPath
        '
        Me.stgsPath.Enabled = False
        Me.stgsPath.Location = New System.Drawing.Point(82, 268)
        Me.stgsPath.Name = "stgsPath"
        Me.stgsPath.Size = New System.Drawing.Size(251, 20)
        Me.stgsPath.TabIndex = 106
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 271)
        Me.Label2.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Folder .stgs"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(6, 19)
        Me.Label44.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(70, 13)
        Me.Label44.TabIndex = 95
        Me.Label44.Text = "Folder .mkdb"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 248)
        Me.Label45.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(70, 13)
        Me.Label45.TabIndex = 105
        Me.Label45.Text = "Folder .fndu"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(6, 42)
        Me.Label46.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(70, 13)
        Me.Label46.TabIndex = 96
        Me.Label46.Text = "Folder .mkrp"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 65)
        Me.Label47.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(70, 13)
        Me.Label47.TabIndex = 97
        Me.Label47.Text = "Folder .amrp"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 225)
        Me.Label48.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(70, 13)
        Me.Label48.TabIndex = 104
        Me.Label48.Text = "Folder .efaa"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(6, 88)
        Me.Label49.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(70, 13)
        Me.Label49.TabIndex = 98
        Me.Label49.Text = "Folder .clrp"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(6, 111)
        Me.Label50.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(70, 13)
        Me.Label50.TabIndex = 99
        Me.Label50.Text = "Folder .cldb"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(6, 202)
        Me.Label51.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(70, 13)
        Me.Label51.TabIndex = 103
        Me.Label51.Text = "Folder .cptf"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 133)
        Me.Label52.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(70, 13)
        Me.Label52.TabIndex = 100
        Me.Label52.Text = "Folder .efrv"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(6, 156)
        Me.Label53.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(70, 13)
        Me.Label53.TabIndex = 101
        Me.Label53.Text = "Folder .rfct"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(6, 179)
        Me.Label54.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(70, 13)
        Me.Label54.TabIndex = 102
        Me.Label54.Text = "Folder .optp"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "file 16.png")
        Me.ImageList1.Images.SetKeyName(1, "file 24.png")
        Me.ImageList1.Images.SetKeyName(2, "folder 16.png")
        Me.ImageList1.Images.SetKeyName(3, "folder 24.png")
        '
        'btnFolder
        '
        Me.btnFolder.Image = My.Resources.Resources.folder_24
        Me.btnFolder.Location = New System.Drawing.Point(6, 9)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(89, 42)
        Me.btnFolder.TabIndex = 3
        Me.btnFolder.Text = "Cartella di default"
        Me.btnFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'DefaultFolder
        '
        Me.DefaultFolder.Location = New System.Drawing.Point(101, 19)
        Me.DefaultFolder.Name = "DefaultFolder"
        Me.DefaultFolder.Size = New System.Drawing.Size(261, 20)
        Me.DefaultFolder.TabIndex = 2
        Me.DefaultFolder.Text = "C:\Users\analyst\Desktop\EF30"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.CheckP1)
        Me.TabPage2.Controls.Add(Me.CheckP2)
        Me.TabPage2.Controls.Add(Me.CheckP3)
        Me.TabPage2.Controls.Add(Me.CheckP4)
        Me.TabPage2.Controls.Add(Me.CheckP5)
        Me.TabPage2.Controls.Add(Me.CheckP6)
        Me.TabPage2.Controls.Add(Me.CheckP7)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.CheckMktRsk1)
        Me.TabPage2.Controls.Add(Me.CheckMktRsk2)
        Me.TabPage2.Controls.Add(Me.CheckMktRsk3)
        Me.TabPage2.Controls.Add(Me.CheckMktRsk4)
        Me.TabPage2.Controls.Add(Me.CheckMktRsk5)
        Me.TabPage2.Controls.Add(Me.SecurityKey)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.PictureBox1)
        Me.TabPage2.Controls.Add(Me.PictureBox2)
        Me.TabPage2.Controls.Add(Me.PictureBox3)
        Me.TabPage2.Controls.Add(Me.PictureBox4)
        Me.TabPage2.Controls.Add(Me.PictureBox5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(369, 454)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Risk profiling"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.ttlWgh)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.COwgh)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.RCwgh)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.RTwgh)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 218)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(181, 121)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Weights for risk profiling"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(153, 90)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(16, 13)
        Me.Label39.TabIndex = 60
        Me.Label39.Text = "%"
        '
        'ttlWgh
        '
        Me.ttlWgh.BackColor = System.Drawing.Color.LightYellow
        Me.ttlWgh.Location = New System.Drawing.Point(122, 87)
        Me.ttlWgh.Name = "ttlWgh"
        Me.ttlWgh.Size = New System.Drawing.Size(30, 20)
        Me.ttlWgh.TabIndex = 59
        Me.ttlWgh.Text = "100"
        Me.ttlWgh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(5, 90)
        Me.Label41.MinimumSize = New System.Drawing.Size(115, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(115, 13)
        Me.Label41.TabIndex = 58
        Me.Label41.Text = "Total (must be 100%)"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(153, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 13)
        Me.Label17.TabIndex = 57
        Me.Label17.Text = "%"
        '
        'COwgh
        '
        Me.COwgh.Location = New System.Drawing.Point(122, 65)
        Me.COwgh.Name = "COwgh"
        Me.COwgh.Size = New System.Drawing.Size(30, 20)
        Me.COwgh.TabIndex = 56
        Me.COwgh.Text = "20"
        Me.COwgh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(5, 68)
        Me.Label19.MinimumSize = New System.Drawing.Size(115, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(115, 13)
        Me.Label19.TabIndex = 55
        Me.Label19.Text = "Competence weight"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(153, 46)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 13)
        Me.Label13.TabIndex = 54
        Me.Label13.Text = "%"
        '
        'RCwgh
        '
        Me.RCwgh.Location = New System.Drawing.Point(122, 43)
        Me.RCwgh.Name = "RCwgh"
        Me.RCwgh.Size = New System.Drawing.Size(30, 20)
        Me.RCwgh.TabIndex = 53
        Me.RCwgh.Text = "35"
        Me.RCwgh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(5, 46)
        Me.Label15.MinimumSize = New System.Drawing.Size(115, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(115, 13)
        Me.Label15.TabIndex = 52
        Me.Label15.Text = "Risk Capacity weight"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(153, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 13)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "%"
        '
        'RTwgh
        '
        Me.RTwgh.Location = New System.Drawing.Point(122, 21)
        Me.RTwgh.Name = "RTwgh"
        Me.RTwgh.Size = New System.Drawing.Size(30, 20)
        Me.RTwgh.TabIndex = 50
        Me.RTwgh.Text = "45"
        Me.RTwgh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 24)
        Me.Label3.MinimumSize = New System.Drawing.Size(115, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Risk Tolerance weight"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(174, 50)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 44
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(174, 96)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 45
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(174, 73)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 46
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(174, 119)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 47
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(174, 141)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 48
        Me.PictureBox5.TabStop = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox2)
        Me.TabPage6.Controls.Add(Me.txtApiKey)
        Me.TabPage6.Controls.Add(Me.Label43)
        Me.TabPage6.Controls.Add(Me.txtContactName)
        Me.TabPage6.Controls.Add(Me.Label36)
        Me.TabPage6.Controls.Add(Me.txtOtherPortfolios)
        Me.TabPage6.Controls.Add(Me.Label20)
        Me.TabPage6.Controls.Add(Me.Label37)
        Me.TabPage6.Controls.Add(Me.Label21)
        Me.TabPage6.Controls.Add(Me.Label35)
        Me.TabPage6.Controls.Add(Me.Label33)
        Me.TabPage6.Controls.Add(Me.txtContactRole)
        Me.TabPage6.Controls.Add(Me.txtSelectedPortfolio)
        Me.TabPage6.Controls.Add(Me.txtContactCompany)
        Me.TabPage6.Controls.Add(Me.Label22)
        Me.TabPage6.Controls.Add(Me.Label34)
        Me.TabPage6.Controls.Add(Me.Label25)
        Me.TabPage6.Controls.Add(Me.Label23)
        Me.TabPage6.Controls.Add(Me.Label24)
        Me.TabPage6.Controls.Add(Me.txtContactPhone)
        Me.TabPage6.Controls.Add(Me.txtContactMail)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(369, 454)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "Miscellaneus"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'txtApiKey
        '
        Me.txtApiKey.Location = New System.Drawing.Point(131, 257)
        Me.txtApiKey.Name = "txtApiKey"
        Me.txtApiKey.Size = New System.Drawing.Size(125, 20)
        Me.txtApiKey.TabIndex = 85
        Me.txtApiKey.Text = "YOUR_API_KEY"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(13, 260)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(118, 13)
        Me.Label43.TabIndex = 84
        Me.Label43.Text = "Alpha Vantage API Key"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.txtFreeTrial)
        Me.TabPage5.Controls.Add(Me.txtDisclaimer6)
        Me.TabPage5.Controls.Add(Me.Label31)
        Me.TabPage5.Controls.Add(Me.txtDisclaimer5)
        Me.TabPage5.Controls.Add(Me.Label26)
        Me.TabPage5.Controls.Add(Me.Label32)
        Me.TabPage5.Controls.Add(Me.txtDisclaimer1)
        Me.TabPage5.Controls.Add(Me.txtDisclaimer4)
        Me.TabPage5.Controls.Add(Me.Label27)
        Me.TabPage5.Controls.Add(Me.Label29)
        Me.TabPage5.Controls.Add(Me.Label28)
        Me.TabPage5.Controls.Add(Me.txtDisclaimer3)
        Me.TabPage5.Controls.Add(Me.txtDisclaimer2)
        Me.TabPage5.Controls.Add(Me.Label30)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(369, 454)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Disclaimers"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'txtFreeTrial
        '
        Me.txtFreeTrial.Location = New System.Drawing.Point(50, 378)
        Me.txtFreeTrial.Name = "txtFreeTrial"
        Me.txtFreeTrial.Size = New System.Drawing.Size(37, 20)
        Me.txtFreeTrial.TabIndex = 82
        Me.txtFreeTrial.Text = "FT003"
        Me.txtFreeTrial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Image = My.Resources.Resources.save_16
        Me.btnSaveSettings.Location = New System.Drawing.Point(258, 484)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(115, 30)
        Me.btnSaveSettings.TabIndex = 5
        Me.btnSaveSettings.Text = "Salva preferenze"
        Me.btnSaveSettings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton5)
        Me.GroupBox2.Controls.Add(Me.RadioButton4)
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 294)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(203, 135)
        Me.GroupBox2.TabIndex = 86
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Rendimenti di default"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(9, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(72, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Quantalys"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(9, 42)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Quantalys + consensus"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(9, 65)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(72, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Long term"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(9, 88)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Long term + consensus"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(9, 111)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(174, 17)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "Trend following (nonsolofondi.it)"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'GlobalSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 520)
        Me.Controls.Add(Me.btnSaveSettings)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GlobalSettings"
        Me.Text = "GlobalSettings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MkdbPath As TextBox
    Friend WithEvents MkrpPath As TextBox
    Friend WithEvents AmrpPath As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents CheckP1 As CheckBox
    Friend WithEvents CheckP2 As CheckBox
    Friend WithEvents CheckP4 As CheckBox
    Friend WithEvents CheckP3 As CheckBox
    Friend WithEvents CheckP7 As CheckBox
    Friend WithEvents CheckP6 As CheckBox
    Friend WithEvents CheckP5 As CheckBox
    Friend WithEvents CheckMktRsk5 As CheckBox
    Friend WithEvents CheckMktRsk4 As CheckBox
    Friend WithEvents CheckMktRsk3 As CheckBox
    Friend WithEvents CheckMktRsk2 As CheckBox
    Friend WithEvents CheckMktRsk1 As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ClrpPath As TextBox
    Friend WithEvents DefaultMkdbFile As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents DefaultMkrpFile As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents DefaultAmrpFile As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents DefaultClrpFile As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents SecurityKey As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents DefaultCldbFile As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents CldbPath As TextBox
    Friend WithEvents DefaultEfrvFile As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents EfrvPath As TextBox
    Friend WithEvents DefaultRfctFile As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents RfctPath As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents DefaultOptpFile As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents OptpPath As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents txtContactRole As TextBox
    Friend WithEvents txtContactName As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txtContactMail As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents txtContactPhone As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents txtContactCompany As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents txtDisclaimer1 As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents txtDisclaimer2 As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents txtDisclaimer4 As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents txtDisclaimer3 As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents txtDisclaimer6 As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents txtDisclaimer5 As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents txtSelectedPortfolio As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents txtOtherPortfolios As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents DefaultCptfFile As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents CptfPath As TextBox
    Friend WithEvents DefaultEfaaFile As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents efaaPath As TextBox
    Friend WithEvents DefaultFnduFile As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents fnduPath As TextBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents btnFolder As Button
    Friend WithEvents DefaultFolder As TextBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents FolderBrowser As FolderBrowserDialog
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents Label44 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label51 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents btnSaveSettings As Button
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents DefaultStgsFile As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents stgsPath As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label39 As Label
    Friend WithEvents ttlWgh As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents COwgh As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents RCwgh As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents RTwgh As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtFreeTrial As TextBox
    Friend WithEvents txtApiKey As TextBox
    Friend WithEvents Label43 As Label
    Friend WithEvents DefaultFndbFile As TextBox
    Friend WithEvents Label55 As Label
    Friend WithEvents fndbPath As TextBox
    Friend WithEvents Label56 As Label
    Friend WithEvents DefaultFxDbFile As TextBox
    Friend WithEvents Label57 As Label
    Friend WithEvents DefaultProfilesDbFile As TextBox
    Friend WithEvents Label58 As Label
    Friend WithEvents fxdbPath As TextBox
    Friend WithEvents Label59 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
End Class
