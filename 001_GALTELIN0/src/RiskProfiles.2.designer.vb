Partial Class RiskProfiles
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RiskProfiles))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabRiskProfiles = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Priority7 = New System.Windows.Forms.ComboBox()
        Me.Priority6 = New System.Windows.Forms.ComboBox()
        Me.Priority5 = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Priority4 = New System.Windows.Forms.ComboBox()
        Me.Priority3 = New System.Windows.Forms.ComboBox()
        Me.Priority2 = New System.Windows.Forms.ComboBox()
        Me.C7 = New System.Windows.Forms.CheckBox()
        Me.C6 = New System.Windows.Forms.CheckBox()
        Me.C5 = New System.Windows.Forms.CheckBox()
        Me.C4 = New System.Windows.Forms.CheckBox()
        Me.C3 = New System.Windows.Forms.CheckBox()
        Me.C2 = New System.Windows.Forms.CheckBox()
        Me.C1 = New System.Windows.Forms.CheckBox()
        Me.B7 = New System.Windows.Forms.CheckBox()
        Me.B6 = New System.Windows.Forms.CheckBox()
        Me.B5 = New System.Windows.Forms.CheckBox()
        Me.B4 = New System.Windows.Forms.CheckBox()
        Me.B3 = New System.Windows.Forms.CheckBox()
        Me.B2 = New System.Windows.Forms.CheckBox()
        Me.B1 = New System.Windows.Forms.CheckBox()
        Me.A7 = New System.Windows.Forms.CheckBox()
        Me.A6 = New System.Windows.Forms.CheckBox()
        Me.A5 = New System.Windows.Forms.CheckBox()
        Me.A4 = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Priority1 = New System.Windows.Forms.ComboBox()
        Me.A3 = New System.Windows.Forms.CheckBox()
        Me.A2 = New System.Windows.Forms.CheckBox()
        Me.A1 = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.DataGridAuto = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Domestic = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.FX = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.BtnSaveFile = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DataGridRisk = New System.Windows.Forms.DataGridView()
        Me.MarketCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AssetClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Crncy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Risk = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Dur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rtg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MktType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.P1 = New System.Windows.Forms.TabPage()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.VarTimeP1 = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.VarConfP1 = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.VarMaxP1 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.MaxSigmaP1 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Risk5chkP1 = New System.Windows.Forms.Label()
        Me.Risk4chkP1 = New System.Windows.Forms.Label()
        Me.Risk3chkP1 = New System.Windows.Forms.Label()
        Me.Risk2chkP1 = New System.Windows.Forms.Label()
        Me.Risk1chkP1 = New System.Windows.Forms.Label()
        Me.ChkSumP1 = New System.Windows.Forms.Label()
        Me.Risk5P1max = New System.Windows.Forms.TextBox()
        Me.Risk5P1min = New System.Windows.Forms.TextBox()
        Me.Risk4P1max = New System.Windows.Forms.TextBox()
        Me.Risk4P1min = New System.Windows.Forms.TextBox()
        Me.Risk3P1max = New System.Windows.Forms.TextBox()
        Me.Risk3P1min = New System.Windows.Forms.TextBox()
        Me.Risk2P1max = New System.Windows.Forms.TextBox()
        Me.Risk2P1min = New System.Windows.Forms.TextBox()
        Me.Risk1P1max = New System.Windows.Forms.TextBox()
        Me.Risk1P1min = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Lbl5P1 = New System.Windows.Forms.Label()
        Me.Lbl4P1 = New System.Windows.Forms.Label()
        Me.Lbl3P1 = New System.Windows.Forms.Label()
        Me.Lbl2P1 = New System.Windows.Forms.Label()
        Me.Lbl1P1 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.P2 = New System.Windows.Forms.TabPage()
        Me.BtnBack2 = New System.Windows.Forms.Button()
        Me.BtnSaveP2 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.VarTimeP2 = New System.Windows.Forms.ComboBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.VarConfP2 = New System.Windows.Forms.ComboBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.VarMaxP2 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.MaxSigmaP2 = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Risk5chkP2 = New System.Windows.Forms.Label()
        Me.Risk4chkP2 = New System.Windows.Forms.Label()
        Me.Risk3chkP2 = New System.Windows.Forms.Label()
        Me.Risk2chkP2 = New System.Windows.Forms.Label()
        Me.Risk1chkP2 = New System.Windows.Forms.Label()
        Me.ChkSumP2 = New System.Windows.Forms.Label()
        Me.Risk5P2max = New System.Windows.Forms.TextBox()
        Me.Risk5P2min = New System.Windows.Forms.TextBox()
        Me.Risk4P2max = New System.Windows.Forms.TextBox()
        Me.Risk4P2min = New System.Windows.Forms.TextBox()
        Me.Risk3P2max = New System.Windows.Forms.TextBox()
        Me.Risk3P2min = New System.Windows.Forms.TextBox()
        Me.Risk2P2max = New System.Windows.Forms.TextBox()
        Me.Risk2P2min = New System.Windows.Forms.TextBox()
        Me.Risk1P2max = New System.Windows.Forms.TextBox()
        Me.Risk1P2min = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.P3 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.VarTimeP3 = New System.Windows.Forms.ComboBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.VarConfP3 = New System.Windows.Forms.ComboBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.VarMaxP3 = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.MaxSigmaP3 = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Risk5chkP3 = New System.Windows.Forms.Label()
        Me.Risk4chkP3 = New System.Windows.Forms.Label()
        Me.Risk3chkP3 = New System.Windows.Forms.Label()
        Me.Risk2chkP3 = New System.Windows.Forms.Label()
        Me.Risk1chkP3 = New System.Windows.Forms.Label()
        Me.ChkSumP3 = New System.Windows.Forms.Label()
        Me.Risk5P3max = New System.Windows.Forms.TextBox()
        Me.Risk5P3min = New System.Windows.Forms.TextBox()
        Me.Risk4P3max = New System.Windows.Forms.TextBox()
        Me.Risk4P3min = New System.Windows.Forms.TextBox()
        Me.Risk3P3max = New System.Windows.Forms.TextBox()
        Me.Risk3P3min = New System.Windows.Forms.TextBox()
        Me.Risk2P3max = New System.Windows.Forms.TextBox()
        Me.Risk2P3min = New System.Windows.Forms.TextBox()
        Me.Risk1P3max = New System.Windows.Forms.TextBox()
        Me.Risk1P3min = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.BtnBack3 = New System.Windows.Forms.Button()
        Me.BtnSaveP3 = New System.Windows.Forms.Button()
        Me.P4 = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.VarTimeP4 = New System.Windows.Forms.ComboBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.VarConfP4 = New System.Windows.Forms.ComboBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.VarMaxP4 = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.MaxSigmaP4 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Risk5chkP4 = New System.Windows.Forms.Label()
        Me.Risk4chkP4 = New System.Windows.Forms.Label()
        Me.Risk3chkP4 = New System.Windows.Forms.Label()
        Me.Risk2chkP4 = New System.Windows.Forms.Label()
        Me.Risk1chkP4 = New System.Windows.Forms.Label()
        Me.ChkSumP4 = New System.Windows.Forms.Label()
        Me.Risk5P4max = New System.Windows.Forms.TextBox()
        Me.Risk5P4min = New System.Windows.Forms.TextBox()
        Me.Risk4P4max = New System.Windows.Forms.TextBox()
        Me.Risk4P4min = New System.Windows.Forms.TextBox()
        Me.Risk3P4max = New System.Windows.Forms.TextBox()
        Me.Risk3P4min = New System.Windows.Forms.TextBox()
        Me.Risk2P4max = New System.Windows.Forms.TextBox()
        Me.Risk2P4min = New System.Windows.Forms.TextBox()
        Me.Risk1P4max = New System.Windows.Forms.TextBox()
        Me.Risk1P4min = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.BtnBack4 = New System.Windows.Forms.Button()
        Me.BtnSaveP4 = New System.Windows.Forms.Button()
        Me.P5 = New System.Windows.Forms.TabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.VarTimeP5 = New System.Windows.Forms.ComboBox()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.VarConfP5 = New System.Windows.Forms.ComboBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.VarMaxP5 = New System.Windows.Forms.TextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.MaxSigmaP5 = New System.Windows.Forms.TextBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Risk5chkP5 = New System.Windows.Forms.Label()
        Me.Risk4chkP5 = New System.Windows.Forms.Label()
        Me.Risk3chkP5 = New System.Windows.Forms.Label()
        Me.Risk2chkP5 = New System.Windows.Forms.Label()
        Me.Risk1chkP5 = New System.Windows.Forms.Label()
        Me.ChkSumP5 = New System.Windows.Forms.Label()
        Me.Risk5P5max = New System.Windows.Forms.TextBox()
        Me.Risk5P5min = New System.Windows.Forms.TextBox()
        Me.Risk4P5max = New System.Windows.Forms.TextBox()
        Me.Risk4P5min = New System.Windows.Forms.TextBox()
        Me.Risk3P5max = New System.Windows.Forms.TextBox()
        Me.Risk3P5min = New System.Windows.Forms.TextBox()
        Me.Risk2P5max = New System.Windows.Forms.TextBox()
        Me.Risk2P5min = New System.Windows.Forms.TextBox()
        Me.Risk1P5max = New System.Windows.Forms.TextBox()
        Me.Risk1P5min = New System.Windows.Forms.TextBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.BtnBack5 = New System.Windows.Forms.Button()
        Me.BtnSaveP5 = New System.Windows.Forms.Button()
        Me.P6 = New System.Windows.Forms.TabPage()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.VarTimeP6 = New System.Windows.Forms.ComboBox()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.VarConfP6 = New System.Windows.Forms.ComboBox()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.VarMaxP6 = New System.Windows.Forms.TextBox()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.MaxSigmaP6 = New System.Windows.Forms.TextBox()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Risk5chkP6 = New System.Windows.Forms.Label()
        Me.Risk4chkP6 = New System.Windows.Forms.Label()
        Me.Risk3chkP6 = New System.Windows.Forms.Label()
        Me.Risk2chkP6 = New System.Windows.Forms.Label()
        Me.Risk1chkP6 = New System.Windows.Forms.Label()
        Me.ChkSumP6 = New System.Windows.Forms.Label()
        Me.Risk5P6max = New System.Windows.Forms.TextBox()
        Me.Risk5P6min = New System.Windows.Forms.TextBox()
        Me.Risk4P6max = New System.Windows.Forms.TextBox()
        Me.Risk4P6min = New System.Windows.Forms.TextBox()
        Me.Risk3P6max = New System.Windows.Forms.TextBox()
        Me.Risk3P6min = New System.Windows.Forms.TextBox()
        Me.Risk2P6max = New System.Windows.Forms.TextBox()
        Me.Risk2P6min = New System.Windows.Forms.TextBox()
        Me.Risk1P6max = New System.Windows.Forms.TextBox()
        Me.Risk1P6min = New System.Windows.Forms.TextBox()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.BtnBack6 = New System.Windows.Forms.Button()
        Me.BtnSaveP6 = New System.Windows.Forms.Button()
        Me.P7 = New System.Windows.Forms.TabPage()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.VarTimeP7 = New System.Windows.Forms.ComboBox()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.VarConfP7 = New System.Windows.Forms.ComboBox()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.VarMaxP7 = New System.Windows.Forms.TextBox()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.MaxSigmaP7 = New System.Windows.Forms.TextBox()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Risk5chkP7 = New System.Windows.Forms.Label()
        Me.Risk4chkP7 = New System.Windows.Forms.Label()
        Me.Risk3chkP7 = New System.Windows.Forms.Label()
        Me.Risk2chkP7 = New System.Windows.Forms.Label()
        Me.Risk1chkP7 = New System.Windows.Forms.Label()
        Me.ChkSumP7 = New System.Windows.Forms.Label()
        Me.Risk5P7max = New System.Windows.Forms.TextBox()
        Me.Risk5P7min = New System.Windows.Forms.TextBox()
        Me.Risk4P7max = New System.Windows.Forms.TextBox()
        Me.Risk4P7min = New System.Windows.Forms.TextBox()
        Me.Risk3P7max = New System.Windows.Forms.TextBox()
        Me.Risk3P7min = New System.Windows.Forms.TextBox()
        Me.Risk2P7max = New System.Windows.Forms.TextBox()
        Me.Risk2P7min = New System.Windows.Forms.TextBox()
        Me.Risk1P7max = New System.Windows.Forms.TextBox()
        Me.Risk1P7min = New System.Windows.Forms.TextBox()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.BtnBack7 = New System.Windows.Forms.Button()
        Me.BtnSaveP7 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileMkts = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileMkrp = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileAuto = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileAuto = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileClrp = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileClrp = New System.Windows.Forms.SaveFileDialog()
        Me.BtnSaveCrp = New System.Windows.Forms.Button()
        Me.BtnP7 = New System.Windows.Forms.Button()
        Me.BtnP6 = New System.Windows.Forms.Button()
        Me.BtnP5 = New System.Windows.Forms.Button()
        Me.BtnP4 = New System.Windows.Forms.Button()
        Me.BtnP3 = New System.Windows.Forms.Button()
        Me.BtnP2 = New System.Windows.Forms.Button()
        Me.BtnP1 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.BtnSaveAuto = New System.Windows.Forms.Button()
        Me.BtnBack1 = New System.Windows.Forms.Button()
        Me.BtnSaveP1 = New System.Windows.Forms.Button()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        Me.TabRiskProfiles.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.DataGridAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridRisk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.P2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.P3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.P4.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.P5.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.P6.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.P7.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(578, 58)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(56, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(212, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Impostazioni di adeguatezza"
        '
        'TabRiskProfiles
        '
        Me.TabRiskProfiles.Controls.Add(Me.TabPage1)
        Me.TabRiskProfiles.Controls.Add(Me.TabPage5)
        Me.TabRiskProfiles.Controls.Add(Me.TabPage2)
        Me.TabRiskProfiles.Controls.Add(Me.P1)
        Me.TabRiskProfiles.Controls.Add(Me.P2)
        Me.TabRiskProfiles.Controls.Add(Me.P3)
        Me.TabRiskProfiles.Controls.Add(Me.P4)
        Me.TabRiskProfiles.Controls.Add(Me.P5)
        Me.TabRiskProfiles.Controls.Add(Me.P6)
        Me.TabRiskProfiles.Controls.Add(Me.P7)
        Me.TabRiskProfiles.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabRiskProfiles.Location = New System.Drawing.Point(0, 66)
        Me.TabRiskProfiles.Name = "TabRiskProfiles"
        Me.TabRiskProfiles.SelectedIndex = 0
        Me.TabRiskProfiles.Size = New System.Drawing.Size(578, 305)
        Me.TabRiskProfiles.TabIndex = 22
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.BtnSaveCrp)
        Me.TabPage1.Controls.Add(Me.BtnP7)
        Me.TabPage1.Controls.Add(Me.BtnP6)
        Me.TabPage1.Controls.Add(Me.BtnP5)
        Me.TabPage1.Controls.Add(Me.BtnP4)
        Me.TabPage1.Controls.Add(Me.BtnP3)
        Me.TabPage1.Controls.Add(Me.BtnP2)
        Me.TabPage1.Controls.Add(Me.BtnP1)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.Priority7)
        Me.TabPage1.Controls.Add(Me.Priority6)
        Me.TabPage1.Controls.Add(Me.Priority5)
        Me.TabPage1.Controls.Add(Me.PictureBox4)
        Me.TabPage1.Controls.Add(Me.PictureBox5)
        Me.TabPage1.Controls.Add(Me.PictureBox3)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Priority4)
        Me.TabPage1.Controls.Add(Me.Priority3)
        Me.TabPage1.Controls.Add(Me.Priority2)
        Me.TabPage1.Controls.Add(Me.C7)
        Me.TabPage1.Controls.Add(Me.C6)
        Me.TabPage1.Controls.Add(Me.C5)
        Me.TabPage1.Controls.Add(Me.C4)
        Me.TabPage1.Controls.Add(Me.C3)
        Me.TabPage1.Controls.Add(Me.C2)
        Me.TabPage1.Controls.Add(Me.C1)
        Me.TabPage1.Controls.Add(Me.B7)
        Me.TabPage1.Controls.Add(Me.B6)
        Me.TabPage1.Controls.Add(Me.B5)
        Me.TabPage1.Controls.Add(Me.B4)
        Me.TabPage1.Controls.Add(Me.B3)
        Me.TabPage1.Controls.Add(Me.B2)
        Me.TabPage1.Controls.Add(Me.B1)
        Me.TabPage1.Controls.Add(Me.A7)
        Me.TabPage1.Controls.Add(Me.A6)
        Me.TabPage1.Controls.Add(Me.A5)
        Me.TabPage1.Controls.Add(Me.A4)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Priority1)
        Me.TabPage1.Controls.Add(Me.A3)
        Me.TabPage1.Controls.Add(Me.A2)
        Me.TabPage1.Controls.Add(Me.A1)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(570, 279)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Regole generali"
        Me.ToolTip2.SetToolTip(Me.TabPage1, "Set active suitability rules for every single risk profile." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Three different criteria available." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You can set more then on" &
                "e for every risk profile")
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label32.Location = New System.Drawing.Point(13, 32)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(119, 13)
        Me.Label32.TabIndex = 92
        Me.Label32.Text = "PROFILI DI RISCHIO E"
        '
        'Priority7
        '
        Me.Priority7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Priority7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Priority7.FormattingEnabled = True
        Me.Priority7.Items.AddRange(New Object() {"Most Conservative", "Less conservative"})
        Me.Priority7.Location = New System.Drawing.Point(416, 223)
        Me.Priority7.Name = "Priority7"
        Me.Priority7.Size = New System.Drawing.Size(109, 21)
        Me.Priority7.TabIndex = 91
        Me.Priority7.Text = "Most conservative"
        '
        'Priority6
        '
        Me.Priority6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Priority6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Priority6.FormattingEnabled = True
        Me.Priority6.Items.AddRange(New Object() {"Most Conservative", "Less conservative"})
        Me.Priority6.Location = New System.Drawing.Point(416, 197)
        Me.Priority6.Name = "Priority6"
        Me.Priority6.Size = New System.Drawing.Size(109, 21)
        Me.Priority6.TabIndex = 90
        Me.Priority6.Text = "Most conservative"
        '
        'Priority5
        '
        Me.Priority5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Priority5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Priority5.FormattingEnabled = True
        Me.Priority5.Items.AddRange(New Object() {"Most Conservative", "Less conservative"})
        Me.Priority5.Location = New System.Drawing.Point(416, 171)
        Me.Priority5.Name = "Priority5"
        Me.Priority5.Size = New System.Drawing.Size(109, 21)
        Me.Priority5.TabIndex = 89
        Me.Priority5.Text = "Most conservative"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Red
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(13, 225)
        Me.Label20.MinimumSize = New System.Drawing.Size(16, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(20, 17)
        Me.Label20.TabIndex = 84
        Me.Label20.Text = "P7"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label20, "Profile P7 is for clients with a very high risk appetite")
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Orange
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(13, 199)
        Me.Label21.MinimumSize = New System.Drawing.Size(16, 17)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(20, 17)
        Me.Label21.TabIndex = 83
        Me.Label21.Text = "P6"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label21, "Profile P6 is for clients with a high risk appetite")
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Moccasin
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(13, 173)
        Me.Label27.MinimumSize = New System.Drawing.Size(16, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(20, 17)
        Me.Label27.TabIndex = 82
        Me.Label27.Text = "P5"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label27, "Profile P5 is for clients with a medium to high risk appetite")
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Ivory
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(13, 147)
        Me.Label28.MinimumSize = New System.Drawing.Size(16, 17)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(20, 17)
        Me.Label28.TabIndex = 81
        Me.Label28.Text = "P4"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label28, "Profile P4 is for clients with a medium risk appetite")
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.PaleGreen
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(13, 121)
        Me.Label29.MinimumSize = New System.Drawing.Size(16, 17)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(20, 17)
        Me.Label29.TabIndex = 80
        Me.Label29.Text = "P3"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label29, "Profile P3 is for clients with a low/medium risk appetite")
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.LimeGreen
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(13, 95)
        Me.Label30.MinimumSize = New System.Drawing.Size(16, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(20, 17)
        Me.Label30.TabIndex = 79
        Me.Label30.Text = "P2"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label30, "Profile P2 is for clients with a low risk appetite")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.OliveDrab
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(13, 69)
        Me.Label2.MinimumSize = New System.Drawing.Size(16, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 17)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = "P1"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label2, "Profile P1 is for clients with a very low risk appetite")
        '
        'Priority4
        '
        Me.Priority4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Priority4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Priority4.FormattingEnabled = True
        Me.Priority4.Items.AddRange(New Object() {"Most Conservative", "Less conservative"})
        Me.Priority4.Location = New System.Drawing.Point(417, 145)
        Me.Priority4.Name = "Priority4"
        Me.Priority4.Size = New System.Drawing.Size(109, 21)
        Me.Priority4.TabIndex = 77
        Me.Priority4.Text = "Most conservative"
        '
        'Priority3
        '
        Me.Priority3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Priority3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Priority3.FormattingEnabled = True
        Me.Priority3.Items.AddRange(New Object() {"Most Conservative", "Less conservative"})
        Me.Priority3.Location = New System.Drawing.Point(417, 119)
        Me.Priority3.Name = "Priority3"
        Me.Priority3.Size = New System.Drawing.Size(109, 21)
        Me.Priority3.TabIndex = 76
        Me.Priority3.Text = "Most conservative"
        '
        'Priority2
        '
        Me.Priority2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Priority2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Priority2.FormattingEnabled = True
        Me.Priority2.Items.AddRange(New Object() {"Most Conservative", "Less conservative"})
        Me.Priority2.Location = New System.Drawing.Point(417, 93)
        Me.Priority2.Name = "Priority2"
        Me.Priority2.Size = New System.Drawing.Size(109, 21)
        Me.Priority2.TabIndex = 75
        Me.Priority2.Text = "Most conservative"
        '
        'C7
        '
        Me.C7.AutoSize = True
        Me.C7.Location = New System.Drawing.Point(372, 227)
        Me.C7.Name = "C7"
        Me.C7.Size = New System.Drawing.Size(15, 14)
        Me.C7.TabIndex = 74
        Me.C7.UseVisualStyleBackColor = True
        '
        'C6
        '
        Me.C6.AutoSize = True
        Me.C6.Location = New System.Drawing.Point(372, 201)
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.Size(15, 14)
        Me.C6.TabIndex = 73
        Me.C6.UseVisualStyleBackColor = True
        '
        'C5
        '
        Me.C5.AutoSize = True
        Me.C5.Location = New System.Drawing.Point(372, 175)
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.Size(15, 14)
        Me.C5.TabIndex = 72
        Me.C5.UseVisualStyleBackColor = True
        '
        'C4
        '
        Me.C4.AutoSize = True
        Me.C4.Location = New System.Drawing.Point(372, 149)
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.Size(15, 14)
        Me.C4.TabIndex = 71
        Me.C4.UseVisualStyleBackColor = True
        '
        'C3
        '
        Me.C3.AutoSize = True
        Me.C3.Location = New System.Drawing.Point(372, 123)
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.Size(15, 14)
        Me.C3.TabIndex = 70
        Me.C3.UseVisualStyleBackColor = True
        '
        'C2
        '
        Me.C2.AutoSize = True
        Me.C2.Location = New System.Drawing.Point(372, 97)
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.Size(15, 14)
        Me.C2.TabIndex = 69
        Me.C2.UseVisualStyleBackColor = True
        '
        'C1
        '
        Me.C1.AutoSize = True
        Me.C1.Location = New System.Drawing.Point(372, 71)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.Size(15, 14)
        Me.C1.TabIndex = 68
        Me.C1.UseVisualStyleBackColor = True
        '
        'B7
        '
        Me.B7.AutoSize = True
        Me.B7.Location = New System.Drawing.Point(302, 227)
        Me.B7.Name = "B7"
        Me.B7.Size = New System.Drawing.Size(15, 14)
        Me.B7.TabIndex = 53
        Me.B7.UseVisualStyleBackColor = True
        '
        'B6
        '
        Me.B6.AutoSize = True
        Me.B6.Location = New System.Drawing.Point(302, 201)
        Me.B6.Name = "B6"
        Me.B6.Size = New System.Drawing.Size(15, 14)
        Me.B6.TabIndex = 52
        Me.B6.UseVisualStyleBackColor = True
        '
        'B5
        '
        Me.B5.AutoSize = True
        Me.B5.Location = New System.Drawing.Point(302, 175)
        Me.B5.Name = "B5"
        Me.B5.Size = New System.Drawing.Size(15, 14)
        Me.B5.TabIndex = 51
        Me.B5.UseVisualStyleBackColor = True
        '
        'B4
        '
        Me.B4.AutoSize = True
        Me.B4.Location = New System.Drawing.Point(302, 149)
        Me.B4.Name = "B4"
        Me.B4.Size = New System.Drawing.Size(15, 14)
        Me.B4.TabIndex = 50
        Me.B4.UseVisualStyleBackColor = True
        '
        'B3
        '
        Me.B3.AutoSize = True
        Me.B3.Location = New System.Drawing.Point(302, 123)
        Me.B3.Name = "B3"
        Me.B3.Size = New System.Drawing.Size(15, 14)
        Me.B3.TabIndex = 49
        Me.B3.UseVisualStyleBackColor = True
        '
        'B2
        '
        Me.B2.AutoSize = True
        Me.B2.Location = New System.Drawing.Point(302, 97)
        Me.B2.Name = "B2"
        Me.B2.Size = New System.Drawing.Size(15, 14)
        Me.B2.TabIndex = 48
        Me.B2.UseVisualStyleBackColor = True
        '
        'B1
        '
        Me.B1.AutoSize = True
        Me.B1.Location = New System.Drawing.Point(302, 71)
        Me.B1.Name = "B1"
        Me.B1.Size = New System.Drawing.Size(15, 14)
        Me.B1.TabIndex = 47
        Me.B1.UseVisualStyleBackColor = True
        '
        'A7
        '
        Me.A7.AutoSize = True
        Me.A7.Checked = True
        Me.A7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.A7.Location = New System.Drawing.Point(234, 227)
        Me.A7.Name = "A7"
        Me.A7.Size = New System.Drawing.Size(15, 14)
        Me.A7.TabIndex = 46
        Me.A7.UseVisualStyleBackColor = True
        '
        'A6
        '
        Me.A6.AutoSize = True
        Me.A6.Checked = True
        Me.A6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.A6.Location = New System.Drawing.Point(234, 201)
        Me.A6.Name = "A6"
        Me.A6.Size = New System.Drawing.Size(15, 14)
        Me.A6.TabIndex = 45
        Me.A6.UseVisualStyleBackColor = True
        '
        'A5
        '
        Me.A5.AutoSize = True
        Me.A5.Checked = True
        Me.A5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.A5.Location = New System.Drawing.Point(234, 175)
        Me.A5.Name = "A5"
        Me.A5.Size = New System.Drawing.Size(15, 14)
        Me.A5.TabIndex = 44
        Me.A5.UseVisualStyleBackColor = True
        '
        'A4
        '
        Me.A4.AutoSize = True
        Me.A4.Checked = True
        Me.A4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.A4.Location = New System.Drawing.Point(234, 149)
        Me.A4.Name = "A4"
        Me.A4.Size = New System.Drawing.Size(15, 14)
        Me.A4.TabIndex = 43
        Me.A4.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(424, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(84, 13)
        Me.Label18.TabIndex = 42
        Me.Label18.Text = "APPLICAZIONE"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(430, 32)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 13)
        Me.Label19.TabIndex = 41
        Me.Label19.Text = "CRITERIO DI"
        '
        'Priority1
        '
        Me.Priority1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Priority1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Priority1.FormattingEnabled = True
        Me.Priority1.Items.AddRange(New Object() {"Most Conservative", "Less conservative"})
        Me.Priority1.Location = New System.Drawing.Point(417, 67)
        Me.Priority1.Name = "Priority1"
        Me.Priority1.Size = New System.Drawing.Size(109, 21)
        Me.Priority1.TabIndex = 40
        Me.Priority1.Text = "Most conservative"
        '
        'A3
        '
        Me.A3.AutoSize = True
        Me.A3.Checked = True
        Me.A3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.A3.Location = New System.Drawing.Point(234, 123)
        Me.A3.Name = "A3"
        Me.A3.Size = New System.Drawing.Size(15, 14)
        Me.A3.TabIndex = 39
        Me.A3.UseVisualStyleBackColor = True
        '
        'A2
        '
        Me.A2.AutoSize = True
        Me.A2.Checked = True
        Me.A2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.A2.Location = New System.Drawing.Point(234, 97)
        Me.A2.Name = "A2"
        Me.A2.Size = New System.Drawing.Size(15, 14)
        Me.A2.TabIndex = 38
        Me.A2.UseVisualStyleBackColor = True
        '
        'A1
        '
        Me.A1.AutoSize = True
        Me.A1.Checked = True
        Me.A1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.A1.Location = New System.Drawing.Point(234, 71)
        Me.A1.Name = "A1"
        Me.A1.Size = New System.Drawing.Size(15, 14)
        Me.A1.TabIndex = 37
        Me.A1.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(13, 46)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(144, 13)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "APPETITO PER IL RISCHIO"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(359, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "BASED"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(365, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 13)
        Me.Label15.TabIndex = 34
        Me.Label15.Text = "VAR"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(288, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "BASED"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(275, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 13)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "VOLATILITY"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(217, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 13)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "BASED"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(218, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 13)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "ASSET"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Red
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(34, 225)
        Me.Label8.MinimumSize = New System.Drawing.Size(88, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 17)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "MOLTO ALTO"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Orange
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(34, 199)
        Me.Label9.MinimumSize = New System.Drawing.Size(88, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 17)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "ALTO"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Moccasin
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(34, 173)
        Me.Label10.MinimumSize = New System.Drawing.Size(88, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 17)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "MEDIO-ALTO"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Ivory
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(34, 147)
        Me.Label5.MinimumSize = New System.Drawing.Size(88, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 17)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "MEDIO"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.PaleGreen
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(34, 121)
        Me.Label6.MinimumSize = New System.Drawing.Size(88, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 17)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "MEDIO-BASSO"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.LimeGreen
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(34, 95)
        Me.Label4.MinimumSize = New System.Drawing.Size(88, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 17)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "BASSO"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.OliveDrab
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(34, 69)
        Me.Label3.MinimumSize = New System.Drawing.Size(88, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 17)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "MOLTO BASSO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.BtnSaveAuto)
        Me.TabPage5.Controls.Add(Me.DataGridAuto)
        Me.TabPage5.Controls.Add(Me.Label31)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(570, 279)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Richi per tipo di mercato"
        Me.ToolTip2.SetToolTip(Me.TabPage5, resources.GetString("TabPage5.ToolTip"))
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'DataGridAuto
        '
        Me.DataGridAuto.AllowUserToAddRows = False
        Me.DataGridAuto.AllowUserToDeleteRows = False
        Me.DataGridAuto.AllowUserToResizeRows = False
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
