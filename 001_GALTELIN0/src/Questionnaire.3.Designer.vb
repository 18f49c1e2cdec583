Partial Class Questionnaire
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Questionnaire))
        '
        'A22_7
        '
        Me.A22_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A22_7.Location = New System.Drawing.Point(365, 128)
        Me.A22_7.Name = "A22_7"
        Me.A22_7.Size = New System.Drawing.Size(122, 20)
        Me.A22_7.TabIndex = 8
        Me.A22_7.TabStop = True
        Me.A22_7.Text = "Forte disaccordo"
        Me.A22_7.UseVisualStyleBackColor = True
        '
        'A22_1
        '
        Me.A22_1.AutoSize = True
        Me.A22_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A22_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A22_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A22_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A22_1.Location = New System.Drawing.Point(365, 19)
        Me.A22_1.Name = "A22_1"
        Me.A22_1.Size = New System.Drawing.Size(118, 20)
        Me.A22_1.TabIndex = 2
        Me.A22_1.TabStop = True
        Me.A22_1.Text = "Molto d'accordo"
        Me.A22_1.UseVisualStyleBackColor = True
        '
        'A22_6
        '
        Me.A22_6.AutoSize = True
        Me.A22_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A22_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A22_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A22_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A22_6.Location = New System.Drawing.Point(365, 110)
        Me.A22_6.Name = "A22_6"
        Me.A22_6.Size = New System.Drawing.Size(103, 20)
        Me.A22_6.TabIndex = 7
        Me.A22_6.TabStop = True
        Me.A22_6.Text = "In disaccordo"
        Me.A22_6.UseVisualStyleBackColor = True
        '
        'A22_2
        '
        Me.A22_2.AutoSize = True
        Me.A22_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A22_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A22_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A22_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A22_2.Location = New System.Drawing.Point(365, 37)
        Me.A22_2.Name = "A22_2"
        Me.A22_2.Size = New System.Drawing.Size(83, 20)
        Me.A22_2.TabIndex = 3
        Me.A22_2.TabStop = True
        Me.A22_2.Text = "D'accordo"
        Me.A22_2.UseVisualStyleBackColor = True
        '
        'A22_5
        '
        Me.A22_5.AutoSize = True
        Me.A22_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A22_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A22_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A22_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A22_5.Location = New System.Drawing.Point(365, 91)
        Me.A22_5.Name = "A22_5"
        Me.A22_5.Size = New System.Drawing.Size(135, 20)
        Me.A22_5.TabIndex = 6
        Me.A22_5.TabStop = True
        Me.A22_5.Text = "Leggero disaccordo"
        Me.A22_5.UseVisualStyleBackColor = True
        '
        'A22_3
        '
        Me.A22_3.AutoSize = True
        Me.A22_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A22_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A22_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A22_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A22_3.Location = New System.Drawing.Point(365, 56)
        Me.A22_3.Name = "A22_3"
        Me.A22_3.Size = New System.Drawing.Size(133, 20)
        Me.A22_3.TabIndex = 4
        Me.A22_3.TabStop = True
        Me.A22_3.Text = "In leggero accordo"
        Me.A22_3.UseVisualStyleBackColor = True
        '
        'A22_4
        '
        Me.A22_4.AutoSize = True
        Me.A22_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A22_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A22_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A22_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A22_4.Location = New System.Drawing.Point(365, 74)
        Me.A22_4.Name = "A22_4"
        Me.A22_4.Size = New System.Drawing.Size(73, 20)
        Me.A22_4.TabIndex = 5
        Me.A22_4.TabStop = True
        Me.A22_4.Text = "Indeciso"
        Me.A22_4.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label22.Location = New System.Drawing.Point(3, 3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(101, 22)
        Me.Label22.TabIndex = 31
        Me.Label22.Text = "Question 22"
        '
        'Button43
        '
        Me.Button43.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button43.FlatAppearance.BorderSize = 0
        Me.Button43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button43.Location = New System.Drawing.Point(230, 300)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(38, 33)
        Me.Button43.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button43, "Domanda precedente")
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button44
        '
        Me.Button44.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button44.FlatAppearance.BorderSize = 0
        Me.Button44.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button44.Location = New System.Drawing.Point(280, 300)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(38, 33)
        Me.Button44.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button44, "Domanda successiva")
        Me.Button44.UseVisualStyleBackColor = True
        '
        'TabPage23
        '
        Me.TabPage23.BackColor = System.Drawing.Color.White
        Me.TabPage23.Controls.Add(Me.GroupBox22)
        Me.TabPage23.Controls.Add(Me.Label23)
        Me.TabPage23.Controls.Add(Me.Button45)
        Me.TabPage23.Controls.Add(Me.Button46)
        Me.TabPage23.Location = New System.Drawing.Point(4, 73)
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.Size = New System.Drawing.Size(558, 340)
        Me.TabPage23.TabIndex = 22
        Me.TabPage23.Text = "Q23"
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.Q23)
        Me.GroupBox22.Controls.Add(Me.A23_3)
        Me.GroupBox22.Controls.Add(Me.A23_1)
        Me.GroupBox22.Controls.Add(Me.A23_2)
        Me.GroupBox22.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(514, 111)
        Me.GroupBox22.TabIndex = 33
        Me.GroupBox22.TabStop = False
        '
        'Q23
        '
        Me.Q23.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q23.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q23.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q23.Location = New System.Drawing.Point(6, 19)
        Me.Q23.Multiline = True
        Me.Q23.Name = "Q23"
        Me.Q23.Size = New System.Drawing.Size(347, 69)
        Me.Q23.TabIndex = 1
        Me.Q23.Text = "Penso che le mie future fonti di reddito (stipendio, interessi, affitti, divide" &
    "ndi, pensione…) probabilmente…"
        '
        'A23_3
        '
        Me.A23_3.AutoSize = True
        Me.A23_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A23_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A23_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A23_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A23_3.Location = New System.Drawing.Point(365, 56)
        Me.A23_3.Name = "A23_3"
        Me.A23_3.Size = New System.Drawing.Size(97, 20)
        Me.A23_3.TabIndex = 7
        Me.A23_3.TabStop = True
        Me.A23_3.Text = "Scenderanno"
        Me.A23_3.UseVisualStyleBackColor = True
        '
        'A23_1
        '
        Me.A23_1.AutoSize = True
        Me.A23_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A23_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A23_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A23_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A23_1.Location = New System.Drawing.Point(365, 20)
        Me.A23_1.Name = "A23_1"
        Me.A23_1.Size = New System.Drawing.Size(95, 20)
        Me.A23_1.TabIndex = 3
        Me.A23_1.TabStop = True
        Me.A23_1.Text = "Cresceranno"
        Me.A23_1.UseVisualStyleBackColor = True
        '
        'A23_2
        '
        Me.A23_2.AutoSize = True
        Me.A23_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A23_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A23_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A23_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A23_2.Location = New System.Drawing.Point(365, 38)
        Me.A23_2.Name = "A23_2"
        Me.A23_2.Size = New System.Drawing.Size(111, 20)
        Me.A23_2.TabIndex = 5
        Me.A23_2.TabStop = True
        Me.A23_2.Text = "Saranno stabili"
        Me.A23_2.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label23.Location = New System.Drawing.Point(3, 3)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(101, 22)
        Me.Label23.TabIndex = 31
        Me.Label23.Text = "Question 23"
        '
        'Button45
        '
        Me.Button45.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button45.FlatAppearance.BorderSize = 0
        Me.Button45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button45.Location = New System.Drawing.Point(230, 300)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(38, 33)
        Me.Button45.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button45, "Domanda precedente")
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button46.FlatAppearance.BorderSize = 0
        Me.Button46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button46.Location = New System.Drawing.Point(280, 300)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(38, 33)
        Me.Button46.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button46, "Domanda successiva")
        Me.Button46.UseVisualStyleBackColor = True
        '
        'TabPage24
        '
        Me.TabPage24.BackColor = System.Drawing.Color.White
        Me.TabPage24.Controls.Add(Me.GroupBox23)
        Me.TabPage24.Controls.Add(Me.Label24)
        Me.TabPage24.Controls.Add(Me.Button2)
        Me.TabPage24.Controls.Add(Me.Button47)
        Me.TabPage24.Location = New System.Drawing.Point(4, 73)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage24.Size = New System.Drawing.Size(558, 340)
        Me.TabPage24.TabIndex = 23
        Me.TabPage24.Text = "Q24"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.Q24)
        Me.GroupBox23.Controls.Add(Me.A24_7)
        Me.GroupBox23.Controls.Add(Me.A24_1)
        Me.GroupBox23.Controls.Add(Me.A24_6)
        Me.GroupBox23.Controls.Add(Me.A24_2)
        Me.GroupBox23.Controls.Add(Me.A24_5)
        Me.GroupBox23.Controls.Add(Me.A24_3)
        Me.GroupBox23.Controls.Add(Me.A24_4)
        Me.GroupBox23.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox23.TabIndex = 42
        Me.GroupBox23.TabStop = False
        '
        'Q24
        '
        Me.Q24.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q24.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q24.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q24.Location = New System.Drawing.Point(6, 19)
        Me.Q24.Multiline = True
        Me.Q24.Name = "Q24"
        Me.Q24.Size = New System.Drawing.Size(347, 129)
        Me.Q24.TabIndex = 1
        Me.Q24.Text = "Credo di essere prossimo a raggiungere i miei obiettivi finanziari"
        '
        'A24_7
        '
        Me.A24_7.AutoSize = True
        Me.A24_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A24_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A24_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A24_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A24_7.Location = New System.Drawing.Point(365, 128)
        Me.A24_7.Name = "A24_7"
        Me.A24_7.Size = New System.Drawing.Size(122, 20)
        Me.A24_7.TabIndex = 8
        Me.A24_7.TabStop = True
        Me.A24_7.Text = "Forte disaccordo"
        Me.A24_7.UseVisualStyleBackColor = True
        '
        'A24_1
        '
        Me.A24_1.AutoSize = True
        Me.A24_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A24_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A24_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A24_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A24_1.Location = New System.Drawing.Point(365, 19)
        Me.A24_1.Name = "A24_1"
        Me.A24_1.Size = New System.Drawing.Size(118, 20)
        Me.A24_1.TabIndex = 2
        Me.A24_1.TabStop = True
        Me.A24_1.Text = "Molto d'accordo"
        Me.A24_1.UseVisualStyleBackColor = True
        '
        'A24_6
        '
        Me.A24_6.AutoSize = True
        Me.A24_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A24_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A24_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A24_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A24_6.Location = New System.Drawing.Point(365, 110)
        Me.A24_6.Name = "A24_6"
        Me.A24_6.Size = New System.Drawing.Size(103, 20)
        Me.A24_6.TabIndex = 7
        Me.A24_6.TabStop = True
        Me.A24_6.Text = "In disaccordo"
        Me.A24_6.UseVisualStyleBackColor = True
        '
        'A24_2
        '
        Me.A24_2.AutoSize = True
        Me.A24_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A24_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A24_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A24_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A24_2.Location = New System.Drawing.Point(365, 37)
        Me.A24_2.Name = "A24_2"
        Me.A24_2.Size = New System.Drawing.Size(83, 20)
        Me.A24_2.TabIndex = 3
        Me.A24_2.TabStop = True
        Me.A24_2.Text = "D'accordo"
        Me.A24_2.UseVisualStyleBackColor = True
        '
        'A24_5
        '
        Me.A24_5.AutoSize = True
        Me.A24_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A24_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A24_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A24_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A24_5.Location = New System.Drawing.Point(365, 91)
        Me.A24_5.Name = "A24_5"
        Me.A24_5.Size = New System.Drawing.Size(135, 20)
        Me.A24_5.TabIndex = 6
        Me.A24_5.TabStop = True
        Me.A24_5.Text = "Leggero disaccordo"
        Me.A24_5.UseVisualStyleBackColor = True
        '
        'A24_3
        '
        Me.A24_3.AutoSize = True
        Me.A24_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A24_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A24_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A24_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A24_3.Location = New System.Drawing.Point(365, 56)
        Me.A24_3.Name = "A24_3"
        Me.A24_3.Size = New System.Drawing.Size(133, 20)
        Me.A24_3.TabIndex = 4
        Me.A24_3.TabStop = True
        Me.A24_3.Text = "In leggero accordo"
        Me.A24_3.UseVisualStyleBackColor = True
        '
        'A24_4
        '
        Me.A24_4.AutoSize = True
        Me.A24_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A24_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A24_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A24_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A24_4.Location = New System.Drawing.Point(365, 74)
        Me.A24_4.Name = "A24_4"
        Me.A24_4.Size = New System.Drawing.Size(73, 20)
        Me.A24_4.TabIndex = 5
        Me.A24_4.TabStop = True
        Me.A24_4.Text = "Indeciso"
        Me.A24_4.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label24.Location = New System.Drawing.Point(3, 3)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(101, 22)
        Me.Label24.TabIndex = 31
        Me.Label24.Text = "Question 24"
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(230, 300)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(38, 33)
        Me.Button2.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.Button2, "Domanda precedente")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button47.FlatAppearance.BorderSize = 0
        Me.Button47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button47.Location = New System.Drawing.Point(280, 300)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(38, 33)
        Me.Button47.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.Button47, "Domanda successiva")
        Me.Button47.UseVisualStyleBackColor = True
        '
        'TabPage25
        '
        Me.TabPage25.BackColor = System.Drawing.Color.White
        Me.TabPage25.Controls.Add(Me.GroupBox24)
        Me.TabPage25.Controls.Add(Me.Label25)
        Me.TabPage25.Controls.Add(Me.Button48)
        Me.TabPage25.Location = New System.Drawing.Point(4, 73)
        Me.TabPage25.Name = "TabPage25"
        Me.TabPage25.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage25.Size = New System.Drawing.Size(558, 340)
        Me.TabPage25.TabIndex = 24
        Me.TabPage25.Text = "Q25"
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.A25_4)
        Me.GroupBox24.Controls.Add(Me.Q25)
        Me.GroupBox24.Controls.Add(Me.A25_3)
        Me.GroupBox24.Controls.Add(Me.A25_1)
        Me.GroupBox24.Controls.Add(Me.A25_2)
        Me.GroupBox24.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(514, 111)
        Me.GroupBox24.TabIndex = 34
        Me.GroupBox24.TabStop = False
        '
        'A25_4
        '
        Me.A25_4.AutoSize = True
        Me.A25_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A25_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A25_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A25_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A25_4.Location = New System.Drawing.Point(344, 74)
        Me.A25_4.Name = "A25_4"
        Me.A25_4.Size = New System.Drawing.Size(108, 20)
        Me.A25_4.TabIndex = 8
        Me.A25_4.TabStop = True
        Me.A25_4.Text = "More than 8%"
        Me.A25_4.UseVisualStyleBackColor = True
        '
        'Q25
        '
        Me.Q25.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q25.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q25.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q25.Location = New System.Drawing.Point(6, 19)
        Me.Q25.Multiline = True
        Me.Q25.Name = "Q25"
        Me.Q25.Size = New System.Drawing.Size(323, 75)
        Me.Q25.TabIndex = 1
        Me.Q25.Text = "Che perdita potrebbe accettare a fronte di una simile opportunità di profitto?"
        '
        'A25_3
        '
        Me.A25_3.AutoSize = True
        Me.A25_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A25_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A25_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A25_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A25_3.Location = New System.Drawing.Point(344, 56)
        Me.A25_3.Name = "A25_3"
        Me.A25_3.Size = New System.Drawing.Size(159, 20)
        Me.A25_3.TabIndex = 7
        Me.A25_3.TabStop = True
        Me.A25_3.Text = "6%-8% loss (or return)"
        Me.A25_3.UseVisualStyleBackColor = True
        '
        'A25_1
        '
        Me.A25_1.AutoSize = True
        Me.A25_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A25_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A25_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A25_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A25_1.Location = New System.Drawing.Point(344, 20)
        Me.A25_1.Name = "A25_1"
        Me.A25_1.Size = New System.Drawing.Size(159, 20)
        Me.A25_1.TabIndex = 3
        Me.A25_1.TabStop = True
        Me.A25_1.Text = "0%-2% loss (or return)"
        Me.A25_1.UseVisualStyleBackColor = True
        '
        'A25_2
        '
        Me.A25_2.AutoSize = True
        Me.A25_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A25_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A25_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A25_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A25_2.Location = New System.Drawing.Point(344, 38)
        Me.A25_2.Name = "A25_2"
        Me.A25_2.Size = New System.Drawing.Size(159, 20)
        Me.A25_2.TabIndex = 5
        Me.A25_2.TabStop = True
        Me.A25_2.Text = "3%-5% loss (or return)"
        Me.A25_2.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label25.Location = New System.Drawing.Point(3, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(101, 22)
        Me.Label25.TabIndex = 31
        Me.Label25.Text = "Question 25"
        '
        'Button48
        '
        Me.Button48.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button48.FlatAppearance.BorderSize = 0
        Me.Button48.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button48.Location = New System.Drawing.Point(230, 300)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(38, 33)
        Me.Button48.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.Button48, "Domanda precedente")
        Me.Button48.UseVisualStyleBackColor = True
        '
        'TabPage26
        '
        Me.TabPage26.BackColor = System.Drawing.Color.White
        Me.TabPage26.Controls.Add(Me.lblCOwgh)
        Me.TabPage26.Controls.Add(Me.lblCOprofile)
        Me.TabPage26.Controls.Add(Me.lblCOscore)
        Me.TabPage26.Controls.Add(Me.lblRCwgh)
        Me.TabPage26.Controls.Add(Me.lblRCprofile)
        Me.TabPage26.Controls.Add(Me.lblRCscore)
        Me.TabPage26.Controls.Add(Me.lblRTwgh)
        Me.TabPage26.Controls.Add(Me.lblRTprofile)
        Me.TabPage26.Controls.Add(Me.lblRTscore)
        Me.TabPage26.Controls.Add(Me.lblProfile)
        Me.TabPage26.Controls.Add(Me.Label43)
        Me.TabPage26.Controls.Add(Me.Label39)
        Me.TabPage26.Controls.Add(Me.Label40)
        Me.TabPage26.Controls.Add(Me.Label41)
        Me.TabPage26.Controls.Add(Me.Label42)
        Me.TabPage26.Controls.Add(Me.Label35)
        Me.TabPage26.Controls.Add(Me.Label36)
        Me.TabPage26.Controls.Add(Me.Label37)
        Me.TabPage26.Controls.Add(Me.Label38)
        Me.TabPage26.Controls.Add(Me.Label34)
        Me.TabPage26.Controls.Add(Me.Label33)
        Me.TabPage26.Controls.Add(Me.Label32)
        Me.TabPage26.Controls.Add(Me.Label31)
        Me.TabPage26.Location = New System.Drawing.Point(4, 73)
        Me.TabPage26.Name = "TabPage26"
        Me.TabPage26.Size = New System.Drawing.Size(558, 340)
        Me.TabPage26.TabIndex = 25
        Me.TabPage26.Text = "Risultati"
        '
        'lblCOwgh
        '
        Me.lblCOwgh.AutoSize = True
        Me.lblCOwgh.Location = New System.Drawing.Point(72, 229)
        Me.lblCOwgh.Name = "lblCOwgh"
        Me.lblCOwgh.Size = New System.Drawing.Size(44, 13)
        Me.lblCOwgh.TabIndex = 22
        Me.lblCOwgh.Text = "Weight:"
        Me.lblCOwgh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCOprofile
        '
        Me.lblCOprofile.AutoSize = True
        Me.lblCOprofile.Location = New System.Drawing.Point(72, 212)
        Me.lblCOprofile.Name = "lblCOprofile"
        Me.lblCOprofile.Size = New System.Drawing.Size(39, 13)
        Me.lblCOprofile.TabIndex = 21
        Me.lblCOprofile.Text = "Profile:"
        Me.lblCOprofile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCOscore
        '
        Me.lblCOscore.AutoSize = True
        Me.lblCOscore.Location = New System.Drawing.Point(72, 195)
        Me.lblCOscore.Name = "lblCOscore"
        Me.lblCOscore.Size = New System.Drawing.Size(38, 13)
        Me.lblCOscore.TabIndex = 20
        Me.lblCOscore.Text = "Score:"
        Me.lblCOscore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRCwgh
        '
        Me.lblRCwgh.AutoSize = True
        Me.lblRCwgh.Location = New System.Drawing.Point(72, 151)
        Me.lblRCwgh.Name = "lblRCwgh"
        Me.lblRCwgh.Size = New System.Drawing.Size(44, 13)
        Me.lblRCwgh.TabIndex = 19
        Me.lblRCwgh.Text = "Weight:"
        Me.lblRCwgh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRCprofile
        '
        Me.lblRCprofile.AutoSize = True
        Me.lblRCprofile.Location = New System.Drawing.Point(72, 134)
        Me.lblRCprofile.Name = "lblRCprofile"
        Me.lblRCprofile.Size = New System.Drawing.Size(39, 13)
        Me.lblRCprofile.TabIndex = 18
        Me.lblRCprofile.Text = "Profile:"
        Me.lblRCprofile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRCscore
        '
        Me.lblRCscore.AutoSize = True
        Me.lblRCscore.Location = New System.Drawing.Point(72, 117)
        Me.lblRCscore.Name = "lblRCscore"
        Me.lblRCscore.Size = New System.Drawing.Size(38, 13)
        Me.lblRCscore.TabIndex = 17
        Me.lblRCscore.Text = "Score:"
        Me.lblRCscore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRTwgh
        '
        Me.lblRTwgh.AutoSize = True
        Me.lblRTwgh.Location = New System.Drawing.Point(72, 72)
        Me.lblRTwgh.Name = "lblRTwgh"
        Me.lblRTwgh.Size = New System.Drawing.Size(44, 13)
        Me.lblRTwgh.TabIndex = 16
        Me.lblRTwgh.Text = "Weight:"
        Me.lblRTwgh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRTprofile
        '
        Me.lblRTprofile.AutoSize = True
        Me.lblRTprofile.Location = New System.Drawing.Point(72, 55)
        Me.lblRTprofile.Name = "lblRTprofile"
        Me.lblRTprofile.Size = New System.Drawing.Size(39, 13)
        Me.lblRTprofile.TabIndex = 15
        Me.lblRTprofile.Text = "Profile:"
        Me.lblRTprofile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRTscore
        '
        Me.lblRTscore.AutoSize = True
        Me.lblRTscore.Location = New System.Drawing.Point(72, 38)
        Me.lblRTscore.Name = "lblRTscore"
        Me.lblRTscore.Size = New System.Drawing.Size(38, 13)
        Me.lblRTscore.TabIndex = 14
        Me.lblRTscore.Text = "Score:"
        Me.lblRTscore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProfile
        '
        Me.lblProfile.AutoSize = True
        Me.lblProfile.BackColor = System.Drawing.Color.LightYellow
        Me.lblProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProfile.Location = New System.Drawing.Point(15, 282)
        Me.lblProfile.MinimumSize = New System.Drawing.Size(250, 15)
        Me.lblProfile.Name = "lblProfile"
        Me.lblProfile.Size = New System.Drawing.Size(250, 15)
        Me.lblProfile.TabIndex = 13
        Me.lblProfile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.DimGray
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(15, 260)
        Me.Label43.MinimumSize = New System.Drawing.Size(250, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(250, 13)
        Me.Label43.TabIndex = 12
        Me.Label43.Text = "PROFILO DI RISCHIO CORRISPONDENTE"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(26, 229)
        Me.Label39.MinimumSize = New System.Drawing.Size(45, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(45, 13)
        Me.Label39.TabIndex = 11
        Me.Label39.Text = "Peso:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(27, 212)
        Me.Label40.MinimumSize = New System.Drawing.Size(45, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(45, 13)
        Me.Label40.TabIndex = 10
        Me.Label40.Text = "Profilo:"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(15, 195)
        Me.Label41.MinimumSize = New System.Drawing.Size(45, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(58, 13)
        Me.Label41.TabIndex = 9
        Me.Label41.Text = "Punteggio:"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.DimGray
        Me.Label42.ForeColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(15, 174)
        Me.Label42.MinimumSize = New System.Drawing.Size(250, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(250, 13)
        Me.Label42.TabIndex = 8
        Me.Label42.Text = "CONOSCENZA"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(26, 151)
        Me.Label35.MinimumSize = New System.Drawing.Size(45, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(45, 13)
        Me.Label35.TabIndex = 7
        Me.Label35.Text = "Peso:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(27, 134)
        Me.Label36.MinimumSize = New System.Drawing.Size(45, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(45, 13)
        Me.Label36.TabIndex = 6
        Me.Label36.Text = "Profilo:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(15, 117)
        Me.Label37.MinimumSize = New System.Drawing.Size(45, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(58, 13)
        Me.Label37.TabIndex = 5
        Me.Label37.Text = "Punteggio:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.DimGray
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(15, 96)
        Me.Label38.MinimumSize = New System.Drawing.Size(250, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(250, 13)
        Me.Label38.TabIndex = 4
        Me.Label38.Text = "CAPACITA' DI RISCHIO"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(26, 72)
        Me.Label34.MinimumSize = New System.Drawing.Size(45, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(45, 13)
        Me.Label34.TabIndex = 3
        Me.Label34.Text = "Peso:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(27, 55)
        Me.Label33.MinimumSize = New System.Drawing.Size(45, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(45, 13)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Profilo:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(15, 38)
        Me.Label32.MinimumSize = New System.Drawing.Size(45, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(58, 13)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "Punteggio:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.DimGray
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(15, 17)
        Me.Label31.MinimumSize = New System.Drawing.Size(250, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(250, 13)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "TOLLERANZA AL RISCHIO"
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Image = My.Resources.Resources.save_16
        Me.btnSave.Location = New System.Drawing.Point(467, 475)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(95, 32)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Salva risultati"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnSave, "Evaluates all answers and assignes risk profile")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClient
        '
        Me.btnClient.Image = CType(resources.GetObject("btnClient.Image"), System.Drawing.Image)
        Me.btnClient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClient.Location = New System.Drawing.Point(1, 1)
        Me.btnClient.Name = "btnClient"
        Me.btnClient.Size = New System.Drawing.Size(95, 38)
        Me.btnClient.TabIndex = 7
        Me.btnClient.Text = "Scegli un cliente"
        Me.btnClient.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClient.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnClient, "Select a customer")
        Me.btnClient.UseVisualStyleBackColor = True
        '
        'btnEvaluate
        '
        Me.btnEvaluate.Image = My.Resources.Resources.Evaluate_24
        Me.btnEvaluate.Location = New System.Drawing.Point(368, 475)
        Me.btnEvaluate.Name = "btnEvaluate"
        Me.btnEvaluate.Size = New System.Drawing.Size(95, 32)
        Me.btnEvaluate.TabIndex = 4
        Me.btnEvaluate.Text = "Valutazione"
        Me.btnEvaluate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEvaluate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnEvaluate, "Evaluates all answers and assignes risk profile")
        Me.btnEvaluate.UseVisualStyleBackColor = True
        '
        'ComboLanguage
        '
        Me.ComboLanguage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboLanguage.FormattingEnabled = True
        Me.ComboLanguage.Items.AddRange(New Object() {"Italian", "English"})
        Me.ComboLanguage.Location = New System.Drawing.Point(120, 27)
        Me.ComboLanguage.Name = "ComboLanguage"
        Me.ComboLanguage.Size = New System.Drawing.Size(65, 21)
        Me.ComboLanguage.TabIndex = 6
        Me.ComboLanguage.Text = "Italian"
        Me.ComboLanguage.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(54, 2)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(91, 20)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Profilazione"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(56, 30)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(39, 13)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "Lingua"
        Me.Label27.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.lblCode)
        Me.Panel1.Controls.Add(Me.lblName)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.btnClient)
        Me.Panel1.Location = New System.Drawing.Point(226, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(338, 40)
        Me.Panel1.TabIndex = 8
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(139, 22)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(0, 13)
        Me.lblCode.TabIndex = 11
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(139, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(0, 13)
        Me.lblName.TabIndex = 10
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(102, 22)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(43, 13)
        Me.Label29.TabIndex = 9
        Me.Label29.Text = "Codice:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(102, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(38, 13)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "Nome:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(5, 475)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 13)
        Me.Label30.TabIndex = 9
        Me.Label30.Text = "Avanzamento"
        '
        'ProgressTtl
        '
        Me.ProgressTtl.Location = New System.Drawing.Point(79, 477)
        Me.ProgressTtl.Maximum = 25
        Me.ProgressTtl.Name = "ProgressTtl"
        Me.ProgressTtl.Size = New System.Drawing.Size(200, 12)
        Me.ProgressTtl.TabIndex = 10
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.questionnaire_48
        Me.PictureBox2.Location = New System.Drawing.Point(0, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'Questionnaire
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 519)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.ProgressTtl)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ComboLanguage)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.btnEvaluate)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Quiz)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Questionnaire"
        Me.Text = "Risk profiling tool"
        Me.Quiz.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.box.ResumeLayout(False)
        Me.box.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TabPage18.ResumeLayout(False)
        Me.TabPage18.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.TabPage19.ResumeLayout(False)
        Me.TabPage19.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.TabPage20.ResumeLayout(False)
        Me.TabPage20.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.TabPage21.ResumeLayout(False)
        Me.TabPage21.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.TabPage22.ResumeLayout(False)
        Me.TabPage22.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.TabPage23.ResumeLayout(False)
        Me.TabPage23.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.TabPage24.ResumeLayout(False)
        Me.TabPage24.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.TabPage25.ResumeLayout(False)
        Me.TabPage25.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.TabPage26.ResumeLayout(False)
        Me.TabPage26.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
