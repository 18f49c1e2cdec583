Partial Class Questionnaire
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Questionnaire))
        Me.TabPage15.Size = New System.Drawing.Size(558, 340)
        Me.TabPage15.TabIndex = 14
        Me.TabPage15.Text = "Q15"
        Me.GroupBox14.Controls.Add(Me.Q15)
        Me.GroupBox14.Controls.Add(Me.A15_7)
        Me.GroupBox14.Controls.Add(Me.A15_1)
        Me.GroupBox14.Controls.Add(Me.A15_6)
        Me.GroupBox14.Controls.Add(Me.A15_2)
        Me.GroupBox14.Controls.Add(Me.A15_5)
        Me.GroupBox14.Controls.Add(Me.A15_3)
        Me.GroupBox14.Controls.Add(Me.A15_4)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox14.TabIndex = 34
        Me.GroupBox14.TabStop = False
        '
        'Q15
        '
        Me.Q15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q15.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q15.Location = New System.Drawing.Point(6, 19)
        Me.Q15.Multiline = True
        Me.Q15.Name = "Q15"
        Me.Q15.Size = New System.Drawing.Size(347, 129)
        Me.Q15.TabIndex = 1
        Me.Q15.Text = resources.GetString("Q15.Text")
        '
        'A15_7
        '
        Me.A15_7.AutoSize = True
        Me.A15_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A15_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A15_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A15_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A15_7.Location = New System.Drawing.Point(365, 128)
        Me.A15_7.Name = "A15_7"
        Me.A15_7.Size = New System.Drawing.Size(122, 20)
        Me.A15_7.TabIndex = 8
        Me.A15_7.TabStop = True
        Me.A15_7.Text = "Forte disaccordo"
        Me.A15_7.UseVisualStyleBackColor = True
        '
        'A15_1
        '
        Me.A15_1.AutoSize = True
        Me.A15_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A15_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A15_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A15_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A15_1.Location = New System.Drawing.Point(365, 19)
        Me.A15_1.Name = "A15_1"
        Me.A15_1.Size = New System.Drawing.Size(118, 20)
        Me.A15_1.TabIndex = 2
        Me.A15_1.TabStop = True
        Me.A15_1.Text = "Molto d'accordo"
        Me.A15_1.UseVisualStyleBackColor = True
        '
        'A15_6
        '
        Me.A15_6.AutoSize = True
        Me.A15_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.A15_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A15_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A15_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A15_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A15_6.Location = New System.Drawing.Point(365, 110)
        Me.A15_6.Name = "A15_6"
        Me.A15_6.Size = New System.Drawing.Size(103, 20)
        Me.A15_6.TabIndex = 7
        Me.A15_6.TabStop = True
        Me.A15_6.Text = "In disaccordo"
        Me.A15_6.UseVisualStyleBackColor = True
        '
        'A15_2
        '
        Me.A15_2.AutoSize = True
        Me.A15_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A15_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A15_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A15_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A15_2.Location = New System.Drawing.Point(365, 37)
        Me.A15_2.Name = "A15_2"
        Me.A15_2.Size = New System.Drawing.Size(83, 20)
        Me.A15_2.TabIndex = 3
        Me.A15_2.TabStop = True
        Me.A15_2.Text = "D'accordo"
        Me.A15_2.UseVisualStyleBackColor = True
        '
        'A15_5
        '
        Me.A15_5.AutoSize = True
        Me.A15_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A15_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A15_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A15_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A15_5.Location = New System.Drawing.Point(365, 91)
        Me.A15_5.Name = "A15_5"
        Me.A15_5.Size = New System.Drawing.Size(135, 20)
        Me.A15_5.TabIndex = 6
        Me.A15_5.TabStop = True
        Me.A15_5.Text = "Leggero disaccordo"
        Me.A15_5.UseVisualStyleBackColor = True
        '
        'A15_3
        '
        Me.A15_3.AutoSize = True
        Me.A15_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A15_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A15_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A15_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A15_3.Location = New System.Drawing.Point(365, 56)
        Me.A15_3.Name = "A15_3"
        Me.A15_3.Size = New System.Drawing.Size(133, 20)
        Me.A15_3.TabIndex = 4
        Me.A15_3.TabStop = True
        Me.A15_3.Text = "In leggero accordo"
        Me.A15_3.UseVisualStyleBackColor = True
        '
        'A15_4
        '
        Me.A15_4.AutoSize = True
        Me.A15_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A15_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A15_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A15_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A15_4.Location = New System.Drawing.Point(365, 74)
        Me.A15_4.Name = "A15_4"
        Me.A15_4.Size = New System.Drawing.Size(73, 20)
        Me.A15_4.TabIndex = 5
        Me.A15_4.TabStop = True
        Me.A15_4.Text = "Indeciso"
        Me.A15_4.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label15.Location = New System.Drawing.Point(3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(101, 22)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Question 15"
        '
        'Button29
        '
        Me.Button29.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button29.FlatAppearance.BorderSize = 0
        Me.Button29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button29.Location = New System.Drawing.Point(230, 300)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(38, 33)
        Me.Button29.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button29, "Domanda precedente")
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button30.FlatAppearance.BorderSize = 0
        Me.Button30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button30.Location = New System.Drawing.Point(280, 300)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(38, 33)
        Me.Button30.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button30, "Domanda successiva")
        Me.Button30.UseVisualStyleBackColor = True
        '
        'TabPage16
        '
        Me.TabPage16.BackColor = System.Drawing.Color.White
        Me.TabPage16.Controls.Add(Me.GroupBox15)
        Me.TabPage16.Controls.Add(Me.Label16)
        Me.TabPage16.Controls.Add(Me.Button31)
        Me.TabPage16.Controls.Add(Me.Button32)
        Me.TabPage16.Location = New System.Drawing.Point(4, 73)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(558, 340)
        Me.TabPage16.TabIndex = 15
        Me.TabPage16.Text = "Q16"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Q16)
        Me.GroupBox15.Controls.Add(Me.A16_7)
        Me.GroupBox15.Controls.Add(Me.A16_1)
        Me.GroupBox15.Controls.Add(Me.A16_6)
        Me.GroupBox15.Controls.Add(Me.A16_2)
        Me.GroupBox15.Controls.Add(Me.A16_5)
        Me.GroupBox15.Controls.Add(Me.A16_3)
        Me.GroupBox15.Controls.Add(Me.A16_4)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox15.TabIndex = 35
        Me.GroupBox15.TabStop = False
        '
        'Q16
        '
        Me.Q16.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q16.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q16.Location = New System.Drawing.Point(6, 19)
        Me.Q16.Multiline = True
        Me.Q16.Name = "Q16"
        Me.Q16.Size = New System.Drawing.Size(347, 129)
        Me.Q16.TabIndex = 1
        Me.Q16.Text = "Presto attenzione alla liquidità degli investimenti e spesso investo parte del m" &
    "io patrimonio in strumenti velocemente liquidabili in caso di inattese esigenze " &
    "di cassa"
        '
        'A16_7
        '
        Me.A16_7.AutoSize = True
        Me.A16_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A16_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A16_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A16_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A16_7.Location = New System.Drawing.Point(365, 128)
        Me.A16_7.Name = "A16_7"
        Me.A16_7.Size = New System.Drawing.Size(122, 20)
        Me.A16_7.TabIndex = 8
        Me.A16_7.TabStop = True
        Me.A16_7.Text = "Forte disaccordo"
        Me.A16_7.UseVisualStyleBackColor = True
        '
        'A16_1
        '
        Me.A16_1.AutoSize = True
        Me.A16_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A16_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A16_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A16_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A16_1.Location = New System.Drawing.Point(365, 19)
        Me.A16_1.Name = "A16_1"
        Me.A16_1.Size = New System.Drawing.Size(118, 20)
        Me.A16_1.TabIndex = 2
        Me.A16_1.TabStop = True
        Me.A16_1.Text = "Molto d'accordo"
        Me.A16_1.UseVisualStyleBackColor = True
        '
        'A16_6
        '
        Me.A16_6.AutoSize = True
        Me.A16_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A16_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A16_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A16_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A16_6.Location = New System.Drawing.Point(365, 110)
        Me.A16_6.Name = "A16_6"
        Me.A16_6.Size = New System.Drawing.Size(103, 20)
        Me.A16_6.TabIndex = 7
        Me.A16_6.TabStop = True
        Me.A16_6.Text = "In disaccordo"
        Me.A16_6.UseVisualStyleBackColor = True
        '
        'A16_2
        '
        Me.A16_2.AutoSize = True
        Me.A16_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A16_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A16_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A16_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A16_2.Location = New System.Drawing.Point(365, 37)
        Me.A16_2.Name = "A16_2"
        Me.A16_2.Size = New System.Drawing.Size(83, 20)
        Me.A16_2.TabIndex = 3
        Me.A16_2.TabStop = True
        Me.A16_2.Text = "D'accordo"
        Me.A16_2.UseVisualStyleBackColor = True
        '
        'A16_5
        '
        Me.A16_5.AutoSize = True
        Me.A16_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A16_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A16_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A16_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A16_5.Location = New System.Drawing.Point(365, 91)
        Me.A16_5.Name = "A16_5"
        Me.A16_5.Size = New System.Drawing.Size(135, 20)
        Me.A16_5.TabIndex = 6
        Me.A16_5.TabStop = True
        Me.A16_5.Text = "Leggero disaccordo"
        Me.A16_5.UseVisualStyleBackColor = True
        '
        'A16_3
        '
        Me.A16_3.AutoSize = True
        Me.A16_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A16_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A16_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A16_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A16_3.Location = New System.Drawing.Point(365, 56)
        Me.A16_3.Name = "A16_3"
        Me.A16_3.Size = New System.Drawing.Size(133, 20)
        Me.A16_3.TabIndex = 4
        Me.A16_3.TabStop = True
        Me.A16_3.Text = "In leggero accordo"
        Me.A16_3.UseVisualStyleBackColor = True
        '
        'A16_4
        '
        Me.A16_4.AutoSize = True
        Me.A16_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A16_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A16_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A16_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A16_4.Location = New System.Drawing.Point(365, 74)
        Me.A16_4.Name = "A16_4"
        Me.A16_4.Size = New System.Drawing.Size(73, 20)
        Me.A16_4.TabIndex = 5
        Me.A16_4.TabStop = True
        Me.A16_4.Text = "Indeciso"
        Me.A16_4.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label16.Location = New System.Drawing.Point(3, 3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(101, 22)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "Question 16"
        '
        'Button31
        '
        Me.Button31.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button31.FlatAppearance.BorderSize = 0
        Me.Button31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button31.Location = New System.Drawing.Point(230, 300)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(38, 33)
        Me.Button31.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button31, "Domanda precedente")
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button32.FlatAppearance.BorderSize = 0
        Me.Button32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button32.Location = New System.Drawing.Point(280, 300)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(38, 33)
        Me.Button32.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button32, "Domanda successiva")
        Me.Button32.UseVisualStyleBackColor = True
        '
        'TabPage17
        '
        Me.TabPage17.BackColor = System.Drawing.Color.White
        Me.TabPage17.Controls.Add(Me.GroupBox16)
        Me.TabPage17.Controls.Add(Me.Label17)
        Me.TabPage17.Controls.Add(Me.Button33)
        Me.TabPage17.Controls.Add(Me.Button34)
        Me.TabPage17.Location = New System.Drawing.Point(4, 73)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Size = New System.Drawing.Size(558, 340)
        Me.TabPage17.TabIndex = 16
        Me.TabPage17.Text = "Q17"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Q17)
        Me.GroupBox16.Controls.Add(Me.A17_7)
        Me.GroupBox16.Controls.Add(Me.A17_1)
        Me.GroupBox16.Controls.Add(Me.A17_6)
        Me.GroupBox16.Controls.Add(Me.A17_2)
        Me.GroupBox16.Controls.Add(Me.A17_5)
        Me.GroupBox16.Controls.Add(Me.A17_3)
        Me.GroupBox16.Controls.Add(Me.A17_4)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox16.TabIndex = 36
        Me.GroupBox16.TabStop = False
        '
        'Q17
        '
        Me.Q17.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q17.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q17.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q17.Location = New System.Drawing.Point(6, 19)
        Me.Q17.Multiline = True
        Me.Q17.Name = "Q17"
        Me.Q17.Size = New System.Drawing.Size(347, 129)
        Me.Q17.TabIndex = 1
        Me.Q17.Text = "Posso investire anche in fondi con breve track record se ciò mi permette di acce" &
    "dere a gestori capaci di produrre rendimenti superiori alla media"
        '
        'A17_7
        '
        Me.A17_7.AutoSize = True
        Me.A17_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A17_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A17_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A17_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A17_7.Location = New System.Drawing.Point(365, 128)
        Me.A17_7.Name = "A17_7"
        Me.A17_7.Size = New System.Drawing.Size(122, 20)
        Me.A17_7.TabIndex = 8
        Me.A17_7.TabStop = True
        Me.A17_7.Text = "Forte disaccordo"
        Me.A17_7.UseVisualStyleBackColor = True
        '
        'A17_1
        '
        Me.A17_1.AutoSize = True
        Me.A17_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A17_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A17_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A17_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A17_1.Location = New System.Drawing.Point(365, 19)
        Me.A17_1.Name = "A17_1"
        Me.A17_1.Size = New System.Drawing.Size(118, 20)
        Me.A17_1.TabIndex = 2
        Me.A17_1.TabStop = True
        Me.A17_1.Text = "Molto d'accordo"
        Me.A17_1.UseVisualStyleBackColor = True
        '
        'A17_6
        '
        Me.A17_6.AutoSize = True
        Me.A17_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A17_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A17_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A17_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A17_6.Location = New System.Drawing.Point(365, 110)
        Me.A17_6.Name = "A17_6"
        Me.A17_6.Size = New System.Drawing.Size(103, 20)
        Me.A17_6.TabIndex = 7
        Me.A17_6.TabStop = True
        Me.A17_6.Text = "In disaccordo"
        Me.A17_6.UseVisualStyleBackColor = True
        '
        'A17_2
        '
        Me.A17_2.AutoSize = True
        Me.A17_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A17_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A17_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A17_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A17_2.Location = New System.Drawing.Point(365, 37)
        Me.A17_2.Name = "A17_2"
        Me.A17_2.Size = New System.Drawing.Size(83, 20)
        Me.A17_2.TabIndex = 3
        Me.A17_2.TabStop = True
        Me.A17_2.Text = "D'accordo"
        Me.A17_2.UseVisualStyleBackColor = True
        '
        'A17_5
        '
        Me.A17_5.AutoSize = True
        Me.A17_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A17_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A17_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A17_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A17_5.Location = New System.Drawing.Point(365, 91)
        Me.A17_5.Name = "A17_5"
        Me.A17_5.Size = New System.Drawing.Size(135, 20)
        Me.A17_5.TabIndex = 6
        Me.A17_5.TabStop = True
        Me.A17_5.Text = "Leggero disaccordo"
        Me.A17_5.UseVisualStyleBackColor = True
        '
        'A17_3
        '
        Me.A17_3.AutoSize = True
        Me.A17_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A17_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A17_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A17_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A17_3.Location = New System.Drawing.Point(365, 56)
        Me.A17_3.Name = "A17_3"
        Me.A17_3.Size = New System.Drawing.Size(133, 20)
        Me.A17_3.TabIndex = 4
        Me.A17_3.TabStop = True
        Me.A17_3.Text = "In leggero accordo"
        Me.A17_3.UseVisualStyleBackColor = True
        '
        'A17_4
        '
        Me.A17_4.AutoSize = True
        Me.A17_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A17_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A17_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A17_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A17_4.Location = New System.Drawing.Point(365, 74)
        Me.A17_4.Name = "A17_4"
        Me.A17_4.Size = New System.Drawing.Size(73, 20)
        Me.A17_4.TabIndex = 5
        Me.A17_4.TabStop = True
        Me.A17_4.Text = "Indeciso"
        Me.A17_4.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label17.Location = New System.Drawing.Point(3, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(101, 22)
        Me.Label17.TabIndex = 31
        Me.Label17.Text = "Question 17"
        '
        'Button33
        '
        Me.Button33.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button33.FlatAppearance.BorderSize = 0
        Me.Button33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button33.Location = New System.Drawing.Point(230, 300)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(38, 33)
        Me.Button33.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button33, "Domanda precedente")
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button34.FlatAppearance.BorderSize = 0
        Me.Button34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button34.Location = New System.Drawing.Point(280, 300)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(38, 33)
        Me.Button34.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button34, "Domanda successiva")
        Me.Button34.UseVisualStyleBackColor = True
        '
        'TabPage18
        '
        Me.TabPage18.BackColor = System.Drawing.Color.White
        Me.TabPage18.Controls.Add(Me.GroupBox17)
        Me.TabPage18.Controls.Add(Me.Label18)
        Me.TabPage18.Controls.Add(Me.Button35)
        Me.TabPage18.Controls.Add(Me.Button36)
        Me.TabPage18.Location = New System.Drawing.Point(4, 73)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Size = New System.Drawing.Size(558, 340)
        Me.TabPage18.TabIndex = 17
        Me.TabPage18.Text = "Q18"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Q18)
        Me.GroupBox17.Controls.Add(Me.A18_7)
        Me.GroupBox17.Controls.Add(Me.A18_1)
        Me.GroupBox17.Controls.Add(Me.A18_6)
        Me.GroupBox17.Controls.Add(Me.A18_2)
        Me.GroupBox17.Controls.Add(Me.A18_5)
        Me.GroupBox17.Controls.Add(Me.A18_3)
        Me.GroupBox17.Controls.Add(Me.A18_4)
        Me.GroupBox17.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox17.TabIndex = 37
        Me.GroupBox17.TabStop = False
        '
        'Q18
        '
        Me.Q18.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q18.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q18.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q18.Location = New System.Drawing.Point(6, 19)
        Me.Q18.Multiline = True
        Me.Q18.Name = "Q18"
        Me.Q18.Size = New System.Drawing.Size(347, 129)
        Me.Q18.TabIndex = 1
        Me.Q18.Text = "Posso essere disposto ad investire in nuove attività imprenditoriali"
        '
        'A18_7
        '
        Me.A18_7.AutoSize = True
        Me.A18_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A18_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A18_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A18_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A18_7.Location = New System.Drawing.Point(365, 128)
        Me.A18_7.Name = "A18_7"
        Me.A18_7.Size = New System.Drawing.Size(122, 20)
        Me.A18_7.TabIndex = 8
        Me.A18_7.TabStop = True
        Me.A18_7.Text = "Forte disaccordo"
        Me.A18_7.UseVisualStyleBackColor = True
        '
        'A18_1
        '
        Me.A18_1.AutoSize = True
        Me.A18_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A18_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A18_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A18_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A18_1.Location = New System.Drawing.Point(365, 19)
        Me.A18_1.Name = "A18_1"
        Me.A18_1.Size = New System.Drawing.Size(118, 20)
        Me.A18_1.TabIndex = 2
        Me.A18_1.TabStop = True
        Me.A18_1.Text = "Molto d'accordo"
        Me.A18_1.UseVisualStyleBackColor = True
        '
        'A18_6
        '
        Me.A18_6.AutoSize = True
        Me.A18_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A18_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A18_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A18_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A18_6.Location = New System.Drawing.Point(365, 110)
        Me.A18_6.Name = "A18_6"
        Me.A18_6.Size = New System.Drawing.Size(103, 20)
        Me.A18_6.TabIndex = 7
        Me.A18_6.TabStop = True
        Me.A18_6.Text = "In disaccordo"
        Me.A18_6.UseVisualStyleBackColor = True
        '
        'A18_2
        '
        Me.A18_2.AutoSize = True
        Me.A18_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A18_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A18_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A18_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A18_2.Location = New System.Drawing.Point(365, 37)
        Me.A18_2.Name = "A18_2"
        Me.A18_2.Size = New System.Drawing.Size(83, 20)
        Me.A18_2.TabIndex = 3
        Me.A18_2.TabStop = True
        Me.A18_2.Text = "D'accordo"
        Me.A18_2.UseVisualStyleBackColor = True
        '
        'A18_5
        '
        Me.A18_5.AutoSize = True
        Me.A18_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A18_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A18_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A18_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A18_5.Location = New System.Drawing.Point(365, 91)
        Me.A18_5.Name = "A18_5"
        Me.A18_5.Size = New System.Drawing.Size(135, 20)
        Me.A18_5.TabIndex = 6
        Me.A18_5.TabStop = True
        Me.A18_5.Text = "Leggero disaccordo"
        Me.A18_5.UseVisualStyleBackColor = True
        '
        'A18_3
        '
        Me.A18_3.AutoSize = True
        Me.A18_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A18_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A18_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A18_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A18_3.Location = New System.Drawing.Point(365, 56)
        Me.A18_3.Name = "A18_3"
        Me.A18_3.Size = New System.Drawing.Size(133, 20)
        Me.A18_3.TabIndex = 4
        Me.A18_3.TabStop = True
        Me.A18_3.Text = "In leggero accordo"
        Me.A18_3.UseVisualStyleBackColor = True
        '
        'A18_4
        '
        Me.A18_4.AutoSize = True
        Me.A18_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A18_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A18_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A18_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A18_4.Location = New System.Drawing.Point(365, 74)
        Me.A18_4.Name = "A18_4"
        Me.A18_4.Size = New System.Drawing.Size(73, 20)
        Me.A18_4.TabIndex = 5
        Me.A18_4.TabStop = True
        Me.A18_4.Text = "Indeciso"
        Me.A18_4.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label18.Location = New System.Drawing.Point(3, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(101, 22)
        Me.Label18.TabIndex = 31
        Me.Label18.Text = "Question 18"
        '
        'Button35
        '
        Me.Button35.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button35.FlatAppearance.BorderSize = 0
        Me.Button35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button35.Location = New System.Drawing.Point(230, 300)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(38, 33)
        Me.Button35.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button35, "Domanda precedente")
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Button36
        '
        Me.Button36.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button36.FlatAppearance.BorderSize = 0
        Me.Button36.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button36.Location = New System.Drawing.Point(280, 300)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(38, 33)
        Me.Button36.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button36, "Domanda successiva")
        Me.Button36.UseVisualStyleBackColor = True
        '
        'TabPage19
        '
        Me.TabPage19.BackColor = System.Drawing.Color.White
        Me.TabPage19.Controls.Add(Me.GroupBox18)
        Me.TabPage19.Controls.Add(Me.Label19)
        Me.TabPage19.Controls.Add(Me.Button37)
        Me.TabPage19.Controls.Add(Me.Button38)
        Me.TabPage19.Location = New System.Drawing.Point(4, 73)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Size = New System.Drawing.Size(558, 340)
        Me.TabPage19.TabIndex = 18
        Me.TabPage19.Text = "Q19"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Q19)
        Me.GroupBox18.Controls.Add(Me.A19_7)
        Me.GroupBox18.Controls.Add(Me.A19_1)
        Me.GroupBox18.Controls.Add(Me.A19_6)
        Me.GroupBox18.Controls.Add(Me.A19_2)
        Me.GroupBox18.Controls.Add(Me.A19_5)
        Me.GroupBox18.Controls.Add(Me.A19_3)
        Me.GroupBox18.Controls.Add(Me.A19_4)
        Me.GroupBox18.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox18.TabIndex = 38
        Me.GroupBox18.TabStop = False
        '
        'Q19
        '
        Me.Q19.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q19.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q19.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q19.Location = New System.Drawing.Point(6, 19)
        Me.Q19.Multiline = True
        Me.Q19.Name = "Q19"
        Me.Q19.Size = New System.Drawing.Size(347, 129)
        Me.Q19.TabIndex = 1
        Me.Q19.Text = "Il linguaggio degli investimenti finanziari mi risulta chiaro"
        '
        'A19_7
        '
        Me.A19_7.AutoSize = True
        Me.A19_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A19_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A19_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A19_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A19_7.Location = New System.Drawing.Point(365, 128)
        Me.A19_7.Name = "A19_7"
        Me.A19_7.Size = New System.Drawing.Size(122, 20)
        Me.A19_7.TabIndex = 8
        Me.A19_7.TabStop = True
        Me.A19_7.Text = "Forte disaccordo"
        Me.A19_7.UseVisualStyleBackColor = True
        '
        'A19_1
        '
        Me.A19_1.AutoSize = True
        Me.A19_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A19_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A19_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A19_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A19_1.Location = New System.Drawing.Point(365, 19)
        Me.A19_1.Name = "A19_1"
        Me.A19_1.Size = New System.Drawing.Size(118, 20)
        Me.A19_1.TabIndex = 2
        Me.A19_1.TabStop = True
        Me.A19_1.Text = "Molto d'accordo"
        Me.A19_1.UseVisualStyleBackColor = True
        '
        'A19_6
        '
        Me.A19_6.AutoSize = True
        Me.A19_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A19_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A19_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A19_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A19_6.Location = New System.Drawing.Point(365, 110)
        Me.A19_6.Name = "A19_6"
        Me.A19_6.Size = New System.Drawing.Size(103, 20)
        Me.A19_6.TabIndex = 7
        Me.A19_6.TabStop = True
        Me.A19_6.Text = "In disaccordo"
        Me.A19_6.UseVisualStyleBackColor = True
        '
        'A19_2
        '
        Me.A19_2.AutoSize = True
        Me.A19_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A19_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A19_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A19_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A19_2.Location = New System.Drawing.Point(365, 37)
        Me.A19_2.Name = "A19_2"
        Me.A19_2.Size = New System.Drawing.Size(83, 20)
        Me.A19_2.TabIndex = 3
        Me.A19_2.TabStop = True
        Me.A19_2.Text = "D'accordo"
        Me.A19_2.UseVisualStyleBackColor = True
        '
        'A19_5
        '
        Me.A19_5.AutoSize = True
        Me.A19_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A19_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A19_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A19_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A19_5.Location = New System.Drawing.Point(365, 91)
        Me.A19_5.Name = "A19_5"
        Me.A19_5.Size = New System.Drawing.Size(135, 20)
        Me.A19_5.TabIndex = 6
        Me.A19_5.TabStop = True
        Me.A19_5.Text = "Leggero disaccordo"
        Me.A19_5.UseVisualStyleBackColor = True
        '
        'A19_3
        '
        Me.A19_3.AutoSize = True
        Me.A19_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A19_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A19_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A19_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A19_3.Location = New System.Drawing.Point(365, 56)
        Me.A19_3.Name = "A19_3"
        Me.A19_3.Size = New System.Drawing.Size(133, 20)
        Me.A19_3.TabIndex = 4
        Me.A19_3.TabStop = True
        Me.A19_3.Text = "In leggero accordo"
        Me.A19_3.UseVisualStyleBackColor = True
        '
        'A19_4
        '
        Me.A19_4.AutoSize = True
        Me.A19_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A19_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A19_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A19_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A19_4.Location = New System.Drawing.Point(365, 74)
        Me.A19_4.Name = "A19_4"
        Me.A19_4.Size = New System.Drawing.Size(73, 20)
        Me.A19_4.TabIndex = 5
        Me.A19_4.TabStop = True
        Me.A19_4.Text = "Indeciso"
        Me.A19_4.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label19.Location = New System.Drawing.Point(3, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(101, 22)
        Me.Label19.TabIndex = 31
        Me.Label19.Text = "Question 19"
        '
        'Button37
        '
        Me.Button37.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button37.FlatAppearance.BorderSize = 0
        Me.Button37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button37.Location = New System.Drawing.Point(230, 300)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(38, 33)
        Me.Button37.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button37, "Domanda precedente")
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button38.FlatAppearance.BorderSize = 0
        Me.Button38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button38.Location = New System.Drawing.Point(280, 300)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(38, 33)
        Me.Button38.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button38, "Domanda successiva")
        Me.Button38.UseVisualStyleBackColor = True
        '
        'TabPage20
        '
        Me.TabPage20.BackColor = System.Drawing.Color.White
        Me.TabPage20.Controls.Add(Me.GroupBox19)
        Me.TabPage20.Controls.Add(Me.Label20)
        Me.TabPage20.Controls.Add(Me.Button39)
        Me.TabPage20.Controls.Add(Me.Button40)
        Me.TabPage20.Location = New System.Drawing.Point(4, 73)
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.Size = New System.Drawing.Size(558, 340)
        Me.TabPage20.TabIndex = 19
        Me.TabPage20.Text = "Q20"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Q20)
        Me.GroupBox19.Controls.Add(Me.A20_7)
        Me.GroupBox19.Controls.Add(Me.A20_1)
        Me.GroupBox19.Controls.Add(Me.A20_6)
        Me.GroupBox19.Controls.Add(Me.A20_2)
        Me.GroupBox19.Controls.Add(Me.A20_5)
        Me.GroupBox19.Controls.Add(Me.A20_3)
        Me.GroupBox19.Controls.Add(Me.A20_4)
        Me.GroupBox19.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox19.TabIndex = 39
        Me.GroupBox19.TabStop = False
        '
        'Q20
        '
        Me.Q20.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q20.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q20.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q20.Location = New System.Drawing.Point(6, 19)
        Me.Q20.Multiline = True
        Me.Q20.Name = "Q20"
        Me.Q20.Size = New System.Drawing.Size(347, 129)
        Me.Q20.TabIndex = 1
        Me.Q20.Text = "Ritengo di saper prendere decisioni di investimento autonomamente"
        '
        'A20_7
        '
        Me.A20_7.AutoSize = True
        Me.A20_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A20_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A20_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A20_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A20_7.Location = New System.Drawing.Point(365, 128)
        Me.A20_7.Name = "A20_7"
        Me.A20_7.Size = New System.Drawing.Size(122, 20)
        Me.A20_7.TabIndex = 8
        Me.A20_7.TabStop = True
        Me.A20_7.Text = "Forte disaccordo"
        Me.A20_7.UseVisualStyleBackColor = True
        '
        'A20_1
        '
        Me.A20_1.AutoSize = True
        Me.A20_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A20_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A20_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A20_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A20_1.Location = New System.Drawing.Point(365, 19)
        Me.A20_1.Name = "A20_1"
        Me.A20_1.Size = New System.Drawing.Size(118, 20)
        Me.A20_1.TabIndex = 2
        Me.A20_1.TabStop = True
        Me.A20_1.Text = "Molto d'accordo"
        Me.A20_1.UseVisualStyleBackColor = True
        '
        'A20_6
        '
        Me.A20_6.AutoSize = True
        Me.A20_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A20_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A20_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A20_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A20_6.Location = New System.Drawing.Point(365, 110)
        Me.A20_6.Name = "A20_6"
        Me.A20_6.Size = New System.Drawing.Size(103, 20)
        Me.A20_6.TabIndex = 7
        Me.A20_6.TabStop = True
        Me.A20_6.Text = "In disaccordo"
        Me.A20_6.UseVisualStyleBackColor = True
        '
        'A20_2
        '
        Me.A20_2.AutoSize = True
        Me.A20_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A20_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A20_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A20_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A20_2.Location = New System.Drawing.Point(365, 37)
        Me.A20_2.Name = "A20_2"
        Me.A20_2.Size = New System.Drawing.Size(83, 20)
        Me.A20_2.TabIndex = 3
        Me.A20_2.TabStop = True
        Me.A20_2.Text = "D'accordo"
        Me.A20_2.UseVisualStyleBackColor = True
        '
        'A20_5
        '
        Me.A20_5.AutoSize = True
        Me.A20_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A20_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A20_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A20_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A20_5.Location = New System.Drawing.Point(365, 91)
        Me.A20_5.Name = "A20_5"
        Me.A20_5.Size = New System.Drawing.Size(135, 20)
        Me.A20_5.TabIndex = 6
        Me.A20_5.TabStop = True
        Me.A20_5.Text = "Leggero disaccordo"
        Me.A20_5.UseVisualStyleBackColor = True
        '
        'A20_3
        '
        Me.A20_3.AutoSize = True
        Me.A20_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A20_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A20_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A20_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A20_3.Location = New System.Drawing.Point(365, 56)
        Me.A20_3.Name = "A20_3"
        Me.A20_3.Size = New System.Drawing.Size(133, 20)
        Me.A20_3.TabIndex = 4
        Me.A20_3.TabStop = True
        Me.A20_3.Text = "In leggero accordo"
        Me.A20_3.UseVisualStyleBackColor = True
        '
        'A20_4
        '
        Me.A20_4.AutoSize = True
        Me.A20_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A20_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A20_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A20_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A20_4.Location = New System.Drawing.Point(365, 74)
        Me.A20_4.Name = "A20_4"
        Me.A20_4.Size = New System.Drawing.Size(73, 20)
        Me.A20_4.TabIndex = 5
        Me.A20_4.TabStop = True
        Me.A20_4.Text = "Indeciso"
        Me.A20_4.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label20.Location = New System.Drawing.Point(3, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(101, 22)
        Me.Label20.TabIndex = 31
        Me.Label20.Text = "Question 20"
        '
        'Button39
        '
        Me.Button39.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button39.FlatAppearance.BorderSize = 0
        Me.Button39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button39.Location = New System.Drawing.Point(230, 300)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(38, 33)
        Me.Button39.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button39, "Domanda precedente")
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button40.FlatAppearance.BorderSize = 0
        Me.Button40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button40.Location = New System.Drawing.Point(280, 300)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(38, 33)
        Me.Button40.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button40, "Domanda successiva")
        Me.Button40.UseVisualStyleBackColor = True
        '
        'TabPage21
        '
        Me.TabPage21.BackColor = System.Drawing.Color.White
        Me.TabPage21.Controls.Add(Me.GroupBox20)
        Me.TabPage21.Controls.Add(Me.Label21)
        Me.TabPage21.Controls.Add(Me.Button41)
        Me.TabPage21.Controls.Add(Me.Button42)
        Me.TabPage21.Location = New System.Drawing.Point(4, 73)
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.Size = New System.Drawing.Size(558, 340)
        Me.TabPage21.TabIndex = 20
        Me.TabPage21.Text = "Q21"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Q21)
        Me.GroupBox20.Controls.Add(Me.A21_7)
        Me.GroupBox20.Controls.Add(Me.A21_1)
        Me.GroupBox20.Controls.Add(Me.A21_6)
        Me.GroupBox20.Controls.Add(Me.A21_2)
        Me.GroupBox20.Controls.Add(Me.A21_5)
        Me.GroupBox20.Controls.Add(Me.A21_3)
        Me.GroupBox20.Controls.Add(Me.A21_4)
        Me.GroupBox20.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox20.TabIndex = 40
        Me.GroupBox20.TabStop = False
        '
        'Q21
        '
        Me.Q21.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q21.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q21.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q21.Location = New System.Drawing.Point(6, 19)
        Me.Q21.Multiline = True
        Me.Q21.Name = "Q21"
        Me.Q21.Size = New System.Drawing.Size(347, 129)
        Me.Q21.TabIndex = 1
        Me.Q21.Text = resources.GetString("Q21.Text")
        '
        'A21_7
        '
        Me.A21_7.AutoSize = True
        Me.A21_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A21_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A21_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A21_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A21_7.Location = New System.Drawing.Point(365, 128)
        Me.A21_7.Name = "A21_7"
        Me.A21_7.Size = New System.Drawing.Size(103, 20)
        Me.A21_7.TabIndex = 8
        Me.A21_7.TabStop = True
        Me.A21_7.Text = "Tra 83 e 100"
        Me.A21_7.UseVisualStyleBackColor = True
        '
        'A21_1
        '
        Me.A21_1.AutoSize = True
        Me.A21_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A21_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A21_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A21_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A21_1.Location = New System.Drawing.Point(365, 19)
        Me.A21_1.Name = "A21_1"
        Me.A21_1.Size = New System.Drawing.Size(89, 20)
        Me.A21_1.TabIndex = 2
        Me.A21_1.TabStop = True
        Me.A21_1.Text = "Tra 0 e 14"
        Me.A21_1.UseVisualStyleBackColor = True
        '
        'A21_6
        '
        Me.A21_6.AutoSize = True
        Me.A21_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A21_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A21_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A21_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A21_6.Location = New System.Drawing.Point(365, 110)
        Me.A21_6.Name = "A21_6"
        Me.A21_6.Size = New System.Drawing.Size(96, 20)
        Me.A21_6.TabIndex = 7
        Me.A21_6.TabStop = True
        Me.A21_6.Text = "Tra 70 e 82"
        Me.A21_6.UseVisualStyleBackColor = True
        '
        'A21_2
        '
        Me.A21_2.AutoSize = True
        Me.A21_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A21_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A21_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A21_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A21_2.Location = New System.Drawing.Point(365, 37)
        Me.A21_2.Name = "A21_2"
        Me.A21_2.Size = New System.Drawing.Size(96, 20)
        Me.A21_2.TabIndex = 3
        Me.A21_2.TabStop = True
        Me.A21_2.Text = "Tra 15 e 28"
        Me.A21_2.UseVisualStyleBackColor = True
        '
        'A21_5
        '
        Me.A21_5.AutoSize = True
        Me.A21_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A21_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A21_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A21_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A21_5.Location = New System.Drawing.Point(365, 91)
        Me.A21_5.Name = "A21_5"
        Me.A21_5.Size = New System.Drawing.Size(96, 20)
        Me.A21_5.TabIndex = 6
        Me.A21_5.TabStop = True
        Me.A21_5.Text = "Tra 57 e 69"
        Me.A21_5.UseVisualStyleBackColor = True
        '
        'A21_3
        '
        Me.A21_3.AutoSize = True
        Me.A21_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A21_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A21_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A21_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A21_3.Location = New System.Drawing.Point(365, 56)
        Me.A21_3.Name = "A21_3"
        Me.A21_3.Size = New System.Drawing.Size(96, 20)
        Me.A21_3.TabIndex = 4
        Me.A21_3.TabStop = True
        Me.A21_3.Text = "Tra 29 e 42"
        Me.A21_3.UseVisualStyleBackColor = True
        '
        'A21_4
        '
        Me.A21_4.AutoSize = True
        Me.A21_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A21_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A21_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A21_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A21_4.Location = New System.Drawing.Point(365, 74)
        Me.A21_4.Name = "A21_4"
        Me.A21_4.Size = New System.Drawing.Size(96, 20)
        Me.A21_4.TabIndex = 5
        Me.A21_4.TabStop = True
        Me.A21_4.Text = "Tra 43 e 56"
        Me.A21_4.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label21.Location = New System.Drawing.Point(3, 3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(101, 22)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "Question 21"
        '
        'Button41
        '
        Me.Button41.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button41.FlatAppearance.BorderSize = 0
        Me.Button41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button41.Location = New System.Drawing.Point(230, 300)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(38, 33)
        Me.Button41.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button41, "Domanda precedente")
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button42.FlatAppearance.BorderSize = 0
        Me.Button42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button42.Location = New System.Drawing.Point(280, 300)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(38, 33)
        Me.Button42.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button42, "Domanda successiva")
        Me.Button42.UseVisualStyleBackColor = True
        '
        'TabPage22
        '
        Me.TabPage22.BackColor = System.Drawing.Color.White
        Me.TabPage22.Controls.Add(Me.GroupBox21)
        Me.TabPage22.Controls.Add(Me.Label22)
        Me.TabPage22.Controls.Add(Me.Button43)
        Me.TabPage22.Controls.Add(Me.Button44)
        Me.TabPage22.Location = New System.Drawing.Point(4, 73)
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.Size = New System.Drawing.Size(558, 340)
        Me.TabPage22.TabIndex = 21
        Me.TabPage22.Text = "Q22"
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Q22)
        Me.GroupBox21.Controls.Add(Me.A22_7)
        Me.GroupBox21.Controls.Add(Me.A22_1)
        Me.GroupBox21.Controls.Add(Me.A22_6)
        Me.GroupBox21.Controls.Add(Me.A22_2)
        Me.GroupBox21.Controls.Add(Me.A22_5)
        Me.GroupBox21.Controls.Add(Me.A22_3)
        Me.GroupBox21.Controls.Add(Me.A22_4)
        Me.GroupBox21.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox21.TabIndex = 40
        Me.GroupBox21.TabStop = False
        '
        'Q22
        '
        Me.Q22.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q22.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q22.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q22.Location = New System.Drawing.Point(6, 19)
        Me.Q22.Multiline = True
        Me.Q22.Name = "Q22"
        Me.Q22.Size = New System.Drawing.Size(347, 129)
        Me.Q22.TabIndex = 1
        Me.Q22.Text = "Reputo che la mia attuale fonte di reddito sia sicura (non a rischio)"
        '
        'A22_7
        '
        Me.A22_7.AutoSize = True
        Me.A22_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A22_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A22_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
