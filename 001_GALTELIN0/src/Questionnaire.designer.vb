Partial Class Questionnaire
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Quiz = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.box = New System.Windows.Forms.GroupBox()
        Me.Q1 = New System.Windows.Forms.TextBox()
        Me.A1_1 = New System.Windows.Forms.RadioButton()
        Me.A1_2 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Q2 = New System.Windows.Forms.TextBox()
        Me.A2_7 = New System.Windows.Forms.RadioButton()
        Me.A2_1 = New System.Windows.Forms.RadioButton()
        Me.A2_6 = New System.Windows.Forms.RadioButton()
        Me.A2_2 = New System.Windows.Forms.RadioButton()
        Me.A2_5 = New System.Windows.Forms.RadioButton()
        Me.A2_3 = New System.Windows.Forms.RadioButton()
        Me.A2_4 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Q3 = New System.Windows.Forms.TextBox()
        Me.A3_7 = New System.Windows.Forms.RadioButton()
        Me.A3_1 = New System.Windows.Forms.RadioButton()
        Me.A3_6 = New System.Windows.Forms.RadioButton()
        Me.A3_2 = New System.Windows.Forms.RadioButton()
        Me.A3_5 = New System.Windows.Forms.RadioButton()
        Me.A3_3 = New System.Windows.Forms.RadioButton()
        Me.A3_4 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Q4 = New System.Windows.Forms.TextBox()
        Me.A4_7 = New System.Windows.Forms.RadioButton()
        Me.A4_1 = New System.Windows.Forms.RadioButton()
        Me.A4_6 = New System.Windows.Forms.RadioButton()
        Me.A4_2 = New System.Windows.Forms.RadioButton()
        Me.A4_5 = New System.Windows.Forms.RadioButton()
        Me.A4_3 = New System.Windows.Forms.RadioButton()
        Me.A4_4 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Q5 = New System.Windows.Forms.TextBox()
        Me.A5_7 = New System.Windows.Forms.RadioButton()
        Me.A5_1 = New System.Windows.Forms.RadioButton()
        Me.A5_6 = New System.Windows.Forms.RadioButton()
        Me.A5_2 = New System.Windows.Forms.RadioButton()
        Me.A5_5 = New System.Windows.Forms.RadioButton()
        Me.A5_3 = New System.Windows.Forms.RadioButton()
        Me.A5_4 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Q6 = New System.Windows.Forms.TextBox()
        Me.A6_3 = New System.Windows.Forms.RadioButton()
        Me.A6_1 = New System.Windows.Forms.RadioButton()
        Me.A6_2 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Q7 = New System.Windows.Forms.TextBox()
        Me.A7_7 = New System.Windows.Forms.RadioButton()
        Me.A7_1 = New System.Windows.Forms.RadioButton()
        Me.A7_6 = New System.Windows.Forms.RadioButton()
        Me.A7_2 = New System.Windows.Forms.RadioButton()
        Me.A7_5 = New System.Windows.Forms.RadioButton()
        Me.A7_3 = New System.Windows.Forms.RadioButton()
        Me.A7_4 = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Q8 = New System.Windows.Forms.TextBox()
        Me.A8_7 = New System.Windows.Forms.RadioButton()
        Me.A8_1 = New System.Windows.Forms.RadioButton()
        Me.A8_6 = New System.Windows.Forms.RadioButton()
        Me.A8_2 = New System.Windows.Forms.RadioButton()
        Me.A8_5 = New System.Windows.Forms.RadioButton()
        Me.A8_3 = New System.Windows.Forms.RadioButton()
        Me.A8_4 = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Q9 = New System.Windows.Forms.TextBox()
        Me.A9_3 = New System.Windows.Forms.RadioButton()
        Me.A9_1 = New System.Windows.Forms.RadioButton()
        Me.A9_2 = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Q10 = New System.Windows.Forms.TextBox()
        Me.A10_3 = New System.Windows.Forms.RadioButton()
        Me.A10_1 = New System.Windows.Forms.RadioButton()
        Me.A10_2 = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Q11 = New System.Windows.Forms.TextBox()
        Me.A11_1 = New System.Windows.Forms.RadioButton()
        Me.A11_2 = New System.Windows.Forms.RadioButton()
        Me.A11_3 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Q12 = New System.Windows.Forms.TextBox()
        Me.A12_7 = New System.Windows.Forms.RadioButton()
        Me.A12_1 = New System.Windows.Forms.RadioButton()
        Me.A12_6 = New System.Windows.Forms.RadioButton()
        Me.A12_2 = New System.Windows.Forms.RadioButton()
        Me.A12_5 = New System.Windows.Forms.RadioButton()
        Me.A12_3 = New System.Windows.Forms.RadioButton()
        Me.A12_4 = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Q13 = New System.Windows.Forms.TextBox()
        Me.A13_3 = New System.Windows.Forms.RadioButton()
        Me.A13_1 = New System.Windows.Forms.RadioButton()
        Me.A13_2 = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Q14 = New System.Windows.Forms.TextBox()
        Me.A14_7 = New System.Windows.Forms.RadioButton()
        Me.A14_1 = New System.Windows.Forms.RadioButton()
        Me.A14_6 = New System.Windows.Forms.RadioButton()
        Me.A14_2 = New System.Windows.Forms.RadioButton()
        Me.A14_5 = New System.Windows.Forms.RadioButton()
        Me.A14_3 = New System.Windows.Forms.RadioButton()
        Me.A14_4 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Q15 = New System.Windows.Forms.TextBox()
        Me.A15_7 = New System.Windows.Forms.RadioButton()
        Me.A15_1 = New System.Windows.Forms.RadioButton()
        Me.A15_6 = New System.Windows.Forms.RadioButton()
        Me.A15_2 = New System.Windows.Forms.RadioButton()
        Me.A15_5 = New System.Windows.Forms.RadioButton()
        Me.A15_3 = New System.Windows.Forms.RadioButton()
        Me.A15_4 = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Q16 = New System.Windows.Forms.TextBox()
        Me.A16_7 = New System.Windows.Forms.RadioButton()
        Me.A16_1 = New System.Windows.Forms.RadioButton()
        Me.A16_6 = New System.Windows.Forms.RadioButton()
        Me.A16_2 = New System.Windows.Forms.RadioButton()
        Me.A16_5 = New System.Windows.Forms.RadioButton()
        Me.A16_3 = New System.Windows.Forms.RadioButton()
        Me.A16_4 = New System.Windows.Forms.RadioButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Q17 = New System.Windows.Forms.TextBox()
        Me.A17_7 = New System.Windows.Forms.RadioButton()
        Me.A17_1 = New System.Windows.Forms.RadioButton()
        Me.A17_6 = New System.Windows.Forms.RadioButton()
        Me.A17_2 = New System.Windows.Forms.RadioButton()
        Me.A17_5 = New System.Windows.Forms.RadioButton()
        Me.A17_3 = New System.Windows.Forms.RadioButton()
        Me.A17_4 = New System.Windows.Forms.RadioButton()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Q18 = New System.Windows.Forms.TextBox()
        Me.A18_7 = New System.Windows.Forms.RadioButton()
        Me.A18_1 = New System.Windows.Forms.RadioButton()
        Me.A18_6 = New System.Windows.Forms.RadioButton()
        Me.A18_2 = New System.Windows.Forms.RadioButton()
        Me.A18_5 = New System.Windows.Forms.RadioButton()
        Me.A18_3 = New System.Windows.Forms.RadioButton()
        Me.A18_4 = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Q19 = New System.Windows.Forms.TextBox()
        Me.A19_7 = New System.Windows.Forms.RadioButton()
        Me.A19_1 = New System.Windows.Forms.RadioButton()
        Me.A19_6 = New System.Windows.Forms.RadioButton()
        Me.A19_2 = New System.Windows.Forms.RadioButton()
        Me.A19_5 = New System.Windows.Forms.RadioButton()
        Me.A19_3 = New System.Windows.Forms.RadioButton()
        Me.A19_4 = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.TabPage20 = New System.Windows.Forms.TabPage()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Q20 = New System.Windows.Forms.TextBox()
        Me.A20_7 = New System.Windows.Forms.RadioButton()
        Me.A20_1 = New System.Windows.Forms.RadioButton()
        Me.A20_6 = New System.Windows.Forms.RadioButton()
        Me.A20_2 = New System.Windows.Forms.RadioButton()
        Me.A20_5 = New System.Windows.Forms.RadioButton()
        Me.A20_3 = New System.Windows.Forms.RadioButton()
        Me.A20_4 = New System.Windows.Forms.RadioButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.TabPage21 = New System.Windows.Forms.TabPage()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Q21 = New System.Windows.Forms.TextBox()
        Me.A21_7 = New System.Windows.Forms.RadioButton()
        Me.A21_1 = New System.Windows.Forms.RadioButton()
        Me.A21_6 = New System.Windows.Forms.RadioButton()
        Me.A21_2 = New System.Windows.Forms.RadioButton()
        Me.A21_5 = New System.Windows.Forms.RadioButton()
        Me.A21_3 = New System.Windows.Forms.RadioButton()
        Me.A21_4 = New System.Windows.Forms.RadioButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.TabPage22 = New System.Windows.Forms.TabPage()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.Q22 = New System.Windows.Forms.TextBox()
        Me.A22_7 = New System.Windows.Forms.RadioButton()
        Me.A22_1 = New System.Windows.Forms.RadioButton()
        Me.A22_6 = New System.Windows.Forms.RadioButton()
        Me.A22_2 = New System.Windows.Forms.RadioButton()
        Me.A22_5 = New System.Windows.Forms.RadioButton()
        Me.A22_3 = New System.Windows.Forms.RadioButton()
        Me.A22_4 = New System.Windows.Forms.RadioButton()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.TabPage23 = New System.Windows.Forms.TabPage()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.Q23 = New System.Windows.Forms.TextBox()
        Me.A23_3 = New System.Windows.Forms.RadioButton()
        Me.A23_1 = New System.Windows.Forms.RadioButton()
        Me.A23_2 = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.TabPage24 = New System.Windows.Forms.TabPage()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.Q24 = New System.Windows.Forms.TextBox()
        Me.A24_7 = New System.Windows.Forms.RadioButton()
        Me.A24_1 = New System.Windows.Forms.RadioButton()
        Me.A24_6 = New System.Windows.Forms.RadioButton()
        Me.A24_2 = New System.Windows.Forms.RadioButton()
        Me.A24_5 = New System.Windows.Forms.RadioButton()
        Me.A24_3 = New System.Windows.Forms.RadioButton()
        Me.A24_4 = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.TabPage25 = New System.Windows.Forms.TabPage()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.A25_4 = New System.Windows.Forms.RadioButton()
        Me.Q25 = New System.Windows.Forms.TextBox()
        Me.A25_3 = New System.Windows.Forms.RadioButton()
        Me.A25_1 = New System.Windows.Forms.RadioButton()
        Me.A25_2 = New System.Windows.Forms.RadioButton()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.TabPage26 = New System.Windows.Forms.TabPage()
        Me.lblCOwgh = New System.Windows.Forms.Label()
        Me.lblCOprofile = New System.Windows.Forms.Label()
        Me.lblCOscore = New System.Windows.Forms.Label()
        Me.lblRCwgh = New System.Windows.Forms.Label()
        Me.lblRCprofile = New System.Windows.Forms.Label()
        Me.lblRCscore = New System.Windows.Forms.Label()
        Me.lblRTwgh = New System.Windows.Forms.Label()
        Me.lblRTprofile = New System.Windows.Forms.Label()
        Me.lblRTscore = New System.Windows.Forms.Label()
        Me.lblProfile = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClient = New System.Windows.Forms.Button()
        Me.btnEvaluate = New System.Windows.Forms.Button()
        Me.ComboLanguage = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ProgressTtl = New System.Windows.Forms.ProgressBar()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Quiz.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.box.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.TabPage19.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.TabPage20.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.TabPage21.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TabPage22.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.TabPage23.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.TabPage24.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.TabPage25.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.TabPage26.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Quiz
        '
        Me.Quiz.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.Quiz.Controls.Add(Me.TabPage1)
        Me.Quiz.Controls.Add(Me.TabPage2)
        Me.Quiz.Controls.Add(Me.TabPage3)
        Me.Quiz.Controls.Add(Me.TabPage4)
        Me.Quiz.Controls.Add(Me.TabPage5)
        Me.Quiz.Controls.Add(Me.TabPage6)
        Me.Quiz.Controls.Add(Me.TabPage7)
        Me.Quiz.Controls.Add(Me.TabPage8)
        Me.Quiz.Controls.Add(Me.TabPage9)
        Me.Quiz.Controls.Add(Me.TabPage10)
        Me.Quiz.Controls.Add(Me.TabPage11)
        Me.Quiz.Controls.Add(Me.TabPage12)
        Me.Quiz.Controls.Add(Me.TabPage13)
        Me.Quiz.Controls.Add(Me.TabPage14)
        Me.Quiz.Controls.Add(Me.TabPage15)
        Me.Quiz.Controls.Add(Me.TabPage16)
        Me.Quiz.Controls.Add(Me.TabPage17)
        Me.Quiz.Controls.Add(Me.TabPage18)
        Me.Quiz.Controls.Add(Me.TabPage19)
        Me.Quiz.Controls.Add(Me.TabPage20)
        Me.Quiz.Controls.Add(Me.TabPage21)
        Me.Quiz.Controls.Add(Me.TabPage22)
        Me.Quiz.Controls.Add(Me.TabPage23)
        Me.Quiz.Controls.Add(Me.TabPage24)
        Me.Quiz.Controls.Add(Me.TabPage25)
        Me.Quiz.Controls.Add(Me.TabPage26)
        Me.Quiz.Enabled = False
        Me.Quiz.Location = New System.Drawing.Point(0, 56)
        Me.Quiz.Multiline = True
        Me.Quiz.Name = "Quiz"
        Me.Quiz.SelectedIndex = 0
        Me.Quiz.Size = New System.Drawing.Size(566, 417)
        Me.Quiz.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.box)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 73)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(558, 340)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Q1"
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(280, 300)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(38, 33)
        Me.Button1.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.Button1, "Domanda successiva")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'box
        '
        Me.box.Controls.Add(Me.Q1)
        Me.box.Controls.Add(Me.A1_1)
        Me.box.Controls.Add(Me.A1_2)
        Me.box.Location = New System.Drawing.Point(24, 55)
        Me.box.Name = "box"
        Me.box.Size = New System.Drawing.Size(514, 77)
        Me.box.TabIndex = 13
        Me.box.TabStop = False
        '
        'Q1
        '
        Me.Q1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q1.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q1.Location = New System.Drawing.Point(6, 19)
        Me.Q1.Multiline = True
        Me.Q1.Name = "Q1"
        Me.Q1.Size = New System.Drawing.Size(347, 47)
        Me.Q1.TabIndex = 1
        Me.Q1.Text = "Posso accettare perdite temporanee nel mio portafoglio in quanto ne ricerco l'app" &
    "rezzamento a medio termine"
        '
        'A1_1
        '
        Me.A1_1.AutoSize = True
        Me.A1_1.Checked = True
        Me.A1_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A1_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A1_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A1_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A1_1.Location = New System.Drawing.Point(365, 19)
        Me.A1_1.Name = "A1_1"
        Me.A1_1.Size = New System.Drawing.Size(36, 20)
        Me.A1_1.TabIndex = 2
        Me.A1_1.TabStop = True
        Me.A1_1.Text = "Sì"
        Me.A1_1.UseVisualStyleBackColor = True
        '
        'A1_2
        '
        Me.A1_2.AutoSize = True
        Me.A1_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A1_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A1_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A1_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A1_2.Location = New System.Drawing.Point(365, 37)
        Me.A1_2.Name = "A1_2"
        Me.A1_2.Size = New System.Drawing.Size(41, 20)
        Me.A1_2.TabIndex = 3
        Me.A1_2.TabStop = True
        Me.A1_2.Text = "No"
        Me.A1_2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label1.Location = New System.Drawing.Point(21, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 22)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Question 1"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 73)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(558, 340)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Q2"
        '
        'Button3
        '
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(230, 300)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(38, 33)
        Me.Button3.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.Button3, "Domanda precedente")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(280, 300)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(38, 33)
        Me.Button4.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.Button4, "Domanda successiva")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Q2)
        Me.GroupBox1.Controls.Add(Me.A2_7)
        Me.GroupBox1.Controls.Add(Me.A2_1)
        Me.GroupBox1.Controls.Add(Me.A2_6)
        Me.GroupBox1.Controls.Add(Me.A2_2)
        Me.GroupBox1.Controls.Add(Me.A2_5)
        Me.GroupBox1.Controls.Add(Me.A2_3)
        Me.GroupBox1.Controls.Add(Me.A2_4)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        '
        'Q2
        '
        Me.Q2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q2.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q2.Location = New System.Drawing.Point(6, 19)
        Me.Q2.Multiline = True
        Me.Q2.Name = "Q2"
        Me.Q2.Size = New System.Drawing.Size(347, 129)
        Me.Q2.TabIndex = 1
        Me.Q2.Text = "Gli investimenti finanziari possono portare a grandi profitti o ingenti perdite e " &
    "tutto ciò non mi turba affatto"
        '
        'A2_7
        '
        Me.A2_7.AutoSize = True
        Me.A2_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A2_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A2_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A2_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A2_7.Location = New System.Drawing.Point(365, 128)
        Me.A2_7.Name = "A2_7"
        Me.A2_7.Size = New System.Drawing.Size(122, 20)
        Me.A2_7.TabIndex = 8
        Me.A2_7.TabStop = True
        Me.A2_7.Text = "Forte disaccordo"
        Me.A2_7.UseVisualStyleBackColor = True
        '
        'A2_1
        '
        Me.A2_1.AutoSize = True
        Me.A2_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A2_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A2_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A2_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A2_1.Location = New System.Drawing.Point(365, 19)
        Me.A2_1.Name = "A2_1"
        Me.A2_1.Size = New System.Drawing.Size(118, 20)
        Me.A2_1.TabIndex = 2
        Me.A2_1.Text = "Molto d'accordo"
        Me.A2_1.UseVisualStyleBackColor = True
        '
        'A2_6
        '
        Me.A2_6.AutoSize = True
        Me.A2_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A2_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A2_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A2_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A2_6.Location = New System.Drawing.Point(365, 110)
        Me.A2_6.Name = "A2_6"
        Me.A2_6.Size = New System.Drawing.Size(103, 20)
        Me.A2_6.TabIndex = 7
        Me.A2_6.TabStop = True
        Me.A2_6.Text = "In disaccordo"
        Me.A2_6.UseVisualStyleBackColor = True
        '
        'A2_2
        '
        Me.A2_2.AutoSize = True
        Me.A2_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A2_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A2_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A2_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A2_2.Location = New System.Drawing.Point(365, 37)
        Me.A2_2.Name = "A2_2"
        Me.A2_2.Size = New System.Drawing.Size(83, 20)
        Me.A2_2.TabIndex = 3
        Me.A2_2.TabStop = True
        Me.A2_2.Text = "D'accordo"
        Me.A2_2.UseVisualStyleBackColor = True
        '
        'A2_5
        '
        Me.A2_5.AutoSize = True
        Me.A2_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A2_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A2_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A2_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A2_5.Location = New System.Drawing.Point(365, 91)
        Me.A2_5.Name = "A2_5"
        Me.A2_5.Size = New System.Drawing.Size(135, 20)
        Me.A2_5.TabIndex = 6
        Me.A2_5.TabStop = True
        Me.A2_5.Text = "Leggero disaccordo"
        Me.A2_5.UseVisualStyleBackColor = True
        '
        'A2_3
        '
        Me.A2_3.AutoSize = True
        Me.A2_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A2_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A2_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A2_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A2_3.Location = New System.Drawing.Point(365, 56)
        Me.A2_3.Name = "A2_3"
        Me.A2_3.Size = New System.Drawing.Size(133, 20)
        Me.A2_3.TabIndex = 4
        Me.A2_3.TabStop = True
        Me.A2_3.Text = "In leggero accordo"
        Me.A2_3.UseVisualStyleBackColor = True
        '
        'A2_4
        '
        Me.A2_4.AutoSize = True
        Me.A2_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A2_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A2_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A2_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A2_4.Location = New System.Drawing.Point(365, 74)
        Me.A2_4.Name = "A2_4"
        Me.A2_4.Size = New System.Drawing.Size(73, 20)
        Me.A2_4.TabIndex = 5
        Me.A2_4.TabStop = True
        Me.A2_4.Text = "Indeciso"
        Me.A2_4.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 22)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Question 2"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.Button8)
        Me.TabPage3.Location = New System.Drawing.Point(4, 73)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(558, 340)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Q3"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Q3)
        Me.GroupBox3.Controls.Add(Me.A3_7)
        Me.GroupBox3.Controls.Add(Me.A3_1)
        Me.GroupBox3.Controls.Add(Me.A3_6)
        Me.GroupBox3.Controls.Add(Me.A3_2)
        Me.GroupBox3.Controls.Add(Me.A3_5)
        Me.GroupBox3.Controls.Add(Me.A3_3)
        Me.GroupBox3.Controls.Add(Me.A3_4)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        '
        'Q3
        '
        Me.Q3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q3.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q3.Location = New System.Drawing.Point(6, 19)
        Me.Q3.Multiline = True
        Me.Q3.Name = "Q3"
        Me.Q3.Size = New System.Drawing.Size(347, 129)
        Me.Q3.TabIndex = 1
        Me.Q3.Text = "Il mio obiettivo principale è massimizzare il rendimento piuttosto che contenere " &
    "il rischio"
        '
        'A3_7
        '
        Me.A3_7.AutoSize = True
        Me.A3_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A3_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A3_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A3_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A3_7.Location = New System.Drawing.Point(365, 128)
        Me.A3_7.Name = "A3_7"
        Me.A3_7.Size = New System.Drawing.Size(122, 20)
        Me.A3_7.TabIndex = 8
        Me.A3_7.TabStop = True
        Me.A3_7.Text = "Forte disaccordo"
        Me.A3_7.UseVisualStyleBackColor = True
        '
        'A3_1
        '
        Me.A3_1.AutoSize = True
        Me.A3_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A3_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A3_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A3_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A3_1.Location = New System.Drawing.Point(365, 19)
        Me.A3_1.Name = "A3_1"
        Me.A3_1.Size = New System.Drawing.Size(118, 20)
        Me.A3_1.TabIndex = 2
        Me.A3_1.TabStop = True
        Me.A3_1.Text = "Molto d'accordo"
        Me.A3_1.UseVisualStyleBackColor = True
        '
        'A3_6
        '
        Me.A3_6.AutoSize = True
        Me.A3_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A3_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A3_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A3_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A3_6.Location = New System.Drawing.Point(365, 110)
        Me.A3_6.Name = "A3_6"
        Me.A3_6.Size = New System.Drawing.Size(103, 20)
        Me.A3_6.TabIndex = 7
        Me.A3_6.TabStop = True
        Me.A3_6.Text = "In disaccordo"
        Me.A3_6.UseVisualStyleBackColor = True
        '
        'A3_2
        '
        Me.A3_2.AutoSize = True
        Me.A3_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A3_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A3_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A3_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A3_2.Location = New System.Drawing.Point(365, 37)
        Me.A3_2.Name = "A3_2"
        Me.A3_2.Size = New System.Drawing.Size(83, 20)
        Me.A3_2.TabIndex = 3
        Me.A3_2.TabStop = True
        Me.A3_2.Text = "D'accordo"
        Me.A3_2.UseVisualStyleBackColor = True
        '
        'A3_5
        '
        Me.A3_5.AutoSize = True
        Me.A3_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A3_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A3_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A3_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A3_5.Location = New System.Drawing.Point(365, 91)
        Me.A3_5.Name = "A3_5"
        Me.A3_5.Size = New System.Drawing.Size(135, 20)
        Me.A3_5.TabIndex = 6
        Me.A3_5.TabStop = True
        Me.A3_5.Text = "Leggero disaccordo"
        Me.A3_5.UseVisualStyleBackColor = True
        '
        'A3_3
        '
        Me.A3_3.AutoSize = True
        Me.A3_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A3_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A3_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A3_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A3_3.Location = New System.Drawing.Point(365, 56)
        Me.A3_3.Name = "A3_3"
        Me.A3_3.Size = New System.Drawing.Size(133, 20)
        Me.A3_3.TabIndex = 4
        Me.A3_3.TabStop = True
        Me.A3_3.Text = "In leggero accordo"
        Me.A3_3.UseVisualStyleBackColor = True
        '
        'A3_4
        '
        Me.A3_4.AutoSize = True
        Me.A3_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A3_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A3_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A3_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A3_4.Location = New System.Drawing.Point(365, 74)
        Me.A3_4.Name = "A3_4"
        Me.A3_4.Size = New System.Drawing.Size(73, 20)
        Me.A3_4.TabIndex = 5
        Me.A3_4.TabStop = True
        Me.A3_4.Text = "Indeciso"
        Me.A3_4.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 22)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Question 3"
        '
        'Button7
        '
        Me.Button7.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Location = New System.Drawing.Point(230, 300)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(38, 33)
        Me.Button7.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.Button7, "Domanda precedente")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button8.FlatAppearance.BorderSize = 0
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Location = New System.Drawing.Point(280, 300)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(38, 33)
        Me.Button8.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.Button8, "Domanda successiva")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Controls.Add(Me.Label5)
        Me.TabPage4.Controls.Add(Me.Button9)
        Me.TabPage4.Controls.Add(Me.Button10)
        Me.TabPage4.Location = New System.Drawing.Point(4, 73)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(558, 340)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Q4"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Q4)
        Me.GroupBox4.Controls.Add(Me.A4_7)
        Me.GroupBox4.Controls.Add(Me.A4_1)
        Me.GroupBox4.Controls.Add(Me.A4_6)
        Me.GroupBox4.Controls.Add(Me.A4_2)
        Me.GroupBox4.Controls.Add(Me.A4_5)
        Me.GroupBox4.Controls.Add(Me.A4_3)
        Me.GroupBox4.Controls.Add(Me.A4_4)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox4.TabIndex = 25
        Me.GroupBox4.TabStop = False
        '
        'Q4
        '
        Me.Q4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q4.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q4.Location = New System.Drawing.Point(6, 19)
        Me.Q4.Multiline = True
        Me.Q4.Name = "Q4"
        Me.Q4.Size = New System.Drawing.Size(347, 129)
        Me.Q4.TabIndex = 1
        Me.Q4.Text = "In caso di performance negative non riesco a fare a meno di provare ansia"
        '
        'A4_7
        '
        Me.A4_7.AutoSize = True
        Me.A4_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A4_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A4_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A4_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A4_7.Location = New System.Drawing.Point(365, 128)
        Me.A4_7.Name = "A4_7"
        Me.A4_7.Size = New System.Drawing.Size(122, 20)
        Me.A4_7.TabIndex = 8
        Me.A4_7.TabStop = True
        Me.A4_7.Text = "Forte disaccordo"
        Me.A4_7.UseVisualStyleBackColor = True
        '
        'A4_1
        '
        Me.A4_1.AutoSize = True
        Me.A4_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A4_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A4_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A4_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A4_1.Location = New System.Drawing.Point(365, 19)
        Me.A4_1.Name = "A4_1"
        Me.A4_1.Size = New System.Drawing.Size(118, 20)
        Me.A4_1.TabIndex = 2
        Me.A4_1.TabStop = True
        Me.A4_1.Text = "Molto d'accordo"
        Me.A4_1.UseVisualStyleBackColor = True
        '
        'A4_6
        '
        Me.A4_6.AutoSize = True
        Me.A4_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A4_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A4_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A4_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A4_6.Location = New System.Drawing.Point(365, 110)
        Me.A4_6.Name = "A4_6"
        Me.A4_6.Size = New System.Drawing.Size(103, 20)
        Me.A4_6.TabIndex = 7
        Me.A4_6.TabStop = True
        Me.A4_6.Text = "In disaccordo"
        Me.A4_6.UseVisualStyleBackColor = True
        '
        'A4_2
        '
        Me.A4_2.AutoSize = True
        Me.A4_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A4_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A4_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A4_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A4_2.Location = New System.Drawing.Point(365, 37)
        Me.A4_2.Name = "A4_2"
        Me.A4_2.Size = New System.Drawing.Size(83, 20)
        Me.A4_2.TabIndex = 3
        Me.A4_2.TabStop = True
        Me.A4_2.Text = "D'accordo"
        Me.A4_2.UseVisualStyleBackColor = True
        '
        'A4_5
        '
        Me.A4_5.AutoSize = True
        Me.A4_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A4_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A4_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A4_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A4_5.Location = New System.Drawing.Point(365, 91)
        Me.A4_5.Name = "A4_5"
        Me.A4_5.Size = New System.Drawing.Size(135, 20)
        Me.A4_5.TabIndex = 6
        Me.A4_5.TabStop = True
        Me.A4_5.Text = "Leggero disaccordo"
        Me.A4_5.UseVisualStyleBackColor = True
        '
        'A4_3
        '
        Me.A4_3.AutoSize = True
        Me.A4_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A4_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A4_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A4_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A4_3.Location = New System.Drawing.Point(365, 56)
        Me.A4_3.Name = "A4_3"
        Me.A4_3.Size = New System.Drawing.Size(133, 20)
        Me.A4_3.TabIndex = 4
        Me.A4_3.TabStop = True
        Me.A4_3.Text = "In leggero accordo"
        Me.A4_3.UseVisualStyleBackColor = True
        '
        'A4_4
        '
        Me.A4_4.AutoSize = True
        Me.A4_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A4_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A4_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A4_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A4_4.Location = New System.Drawing.Point(365, 74)
        Me.A4_4.Name = "A4_4"
        Me.A4_4.Size = New System.Drawing.Size(73, 20)
        Me.A4_4.TabIndex = 5
        Me.A4_4.TabStop = True
        Me.A4_4.Text = "Indeciso"
        Me.A4_4.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label5.Location = New System.Drawing.Point(3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 22)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Question 4"
        '
        'Button9
        '
        Me.Button9.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button9.FlatAppearance.BorderSize = 0
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Location = New System.Drawing.Point(230, 300)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(38, 33)
        Me.Button9.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button9, "Domanda precedente")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button10.FlatAppearance.BorderSize = 0
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Location = New System.Drawing.Point(280, 300)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(38, 33)
        Me.Button10.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button10, "Domanda successiva")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.White
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Controls.Add(Me.Label6)
        Me.TabPage5.Controls.Add(Me.Button11)
        Me.TabPage5.Controls.Add(Me.Button12)
        Me.TabPage5.Location = New System.Drawing.Point(4, 73)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(558, 340)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Q5"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Q5)
        Me.GroupBox5.Controls.Add(Me.A5_7)
        Me.GroupBox5.Controls.Add(Me.A5_1)
        Me.GroupBox5.Controls.Add(Me.A5_6)
        Me.GroupBox5.Controls.Add(Me.A5_2)
        Me.GroupBox5.Controls.Add(Me.A5_5)
        Me.GroupBox5.Controls.Add(Me.A5_3)
        Me.GroupBox5.Controls.Add(Me.A5_4)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox5.TabIndex = 26
        Me.GroupBox5.TabStop = False
        '
        'Q5
        '
        Me.Q5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q5.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q5.Location = New System.Drawing.Point(6, 19)
        Me.Q5.Multiline = True
        Me.Q5.Name = "Q5"
        Me.Q5.Size = New System.Drawing.Size(347, 129)
        Me.Q5.TabIndex = 1
        Me.Q5.Text = "Alla parola 'rischio' associo sempre la parola 'opportunità'"
        '
        'A5_7
        '
        Me.A5_7.AutoSize = True
        Me.A5_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A5_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A5_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A5_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A5_7.Location = New System.Drawing.Point(365, 128)
        Me.A5_7.Name = "A5_7"
        Me.A5_7.Size = New System.Drawing.Size(122, 20)
        Me.A5_7.TabIndex = 8
        Me.A5_7.TabStop = True
        Me.A5_7.Text = "Forte disaccordo"
        Me.A5_7.UseVisualStyleBackColor = True
        '
        'A5_1
        '
        Me.A5_1.AutoSize = True
        Me.A5_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A5_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A5_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A5_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A5_1.Location = New System.Drawing.Point(365, 19)
        Me.A5_1.Name = "A5_1"
        Me.A5_1.Size = New System.Drawing.Size(118, 20)
        Me.A5_1.TabIndex = 2
        Me.A5_1.TabStop = True
        Me.A5_1.Text = "Molto d'accordo"
        Me.A5_1.UseVisualStyleBackColor = True
        '
        'A5_6
        '
        Me.A5_6.AutoSize = True
        Me.A5_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A5_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A5_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A5_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A5_6.Location = New System.Drawing.Point(365, 110)
        Me.A5_6.Name = "A5_6"
        Me.A5_6.Size = New System.Drawing.Size(103, 20)
        Me.A5_6.TabIndex = 7
        Me.A5_6.TabStop = True
        Me.A5_6.Text = "In disaccordo"
        Me.A5_6.UseVisualStyleBackColor = True
        '
        'A5_2
        '
        Me.A5_2.AutoSize = True
        Me.A5_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A5_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A5_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A5_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A5_2.Location = New System.Drawing.Point(365, 37)
        Me.A5_2.Name = "A5_2"
        Me.A5_2.Size = New System.Drawing.Size(83, 20)
        Me.A5_2.TabIndex = 3
        Me.A5_2.TabStop = True
        Me.A5_2.Text = "D'accordo"
        Me.A5_2.UseVisualStyleBackColor = True
        '
        'A5_5
        '
        Me.A5_5.AutoSize = True
        Me.A5_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A5_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A5_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A5_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A5_5.Location = New System.Drawing.Point(365, 91)
        Me.A5_5.Name = "A5_5"
        Me.A5_5.Size = New System.Drawing.Size(135, 20)
        Me.A5_5.TabIndex = 6
        Me.A5_5.TabStop = True
        Me.A5_5.Text = "Leggero disaccordo"
        Me.A5_5.UseVisualStyleBackColor = True
        '
        'A5_3
        '
        Me.A5_3.AutoSize = True
        Me.A5_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A5_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A5_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A5_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A5_3.Location = New System.Drawing.Point(365, 56)
        Me.A5_3.Name = "A5_3"
        Me.A5_3.Size = New System.Drawing.Size(133, 20)
        Me.A5_3.TabIndex = 4
        Me.A5_3.TabStop = True
        Me.A5_3.Text = "In leggero accordo"
        Me.A5_3.UseVisualStyleBackColor = True
        '
        'A5_4
        '
        Me.A5_4.AutoSize = True
        Me.A5_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A5_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A5_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A5_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A5_4.Location = New System.Drawing.Point(365, 74)
        Me.A5_4.Name = "A5_4"
        Me.A5_4.Size = New System.Drawing.Size(73, 20)
        Me.A5_4.TabIndex = 5
        Me.A5_4.TabStop = True
        Me.A5_4.Text = "Indeciso"
        Me.A5_4.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 22)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Question 5"
        '
        'Button11
        '
        Me.Button11.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button11.FlatAppearance.BorderSize = 0
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Location = New System.Drawing.Point(230, 300)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(38, 33)
        Me.Button11.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button11, "Domanda precedente")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button12.FlatAppearance.BorderSize = 0
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Location = New System.Drawing.Point(280, 300)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(38, 33)
        Me.Button12.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button12, "Domanda successiva")
        Me.Button12.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.Controls.Add(Me.GroupBox6)
        Me.TabPage6.Controls.Add(Me.Label7)
        Me.TabPage6.Controls.Add(Me.Button13)
        Call Me.InitializeComponentPart2()
        Call Me.InitializeComponentPart3()
        Call Me.InitializeComponentPart4()
    End Sub
End Class
