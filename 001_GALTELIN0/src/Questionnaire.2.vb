Imports EvteRio.Windows.iGridLib

Partial Public Class Questionnaire
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Questionnaire))
        Me.TabPage6.Controls.Add(Me.Button14)
        Me.TabPage6.Location = New System.Drawing.Point(4, 73)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(558, 340)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Q6"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Q6)
        Me.GroupBox6.Controls.Add(Me.A6_3)
        Me.GroupBox6.Controls.Add(Me.A6_1)
        Me.GroupBox6.Controls.Add(Me.A6_2)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(514, 111)
        Me.GroupBox6.TabIndex = 27
        Me.GroupBox6.TabStop = False
        '
        'Q6
        '
        Me.Q6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q6.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q6.Location = New System.Drawing.Point(6, 19)
        Me.Q6.Multiline = True
        Me.Q6.Name = "Q6"
        Me.Q6.Size = New System.Drawing.Size(347, 69)
        Me.Q6.TabIndex = 1
        Me.Q6.Text = "Generalmente, le obbligazioni investment grade presentano una volatilità inferiore" & _
    " alle azioni quotate su mercati regolamentati"
        '
        'A6_3
        '
        Me.A6_3.AutoSize = True
        Me.A6_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A6_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A6_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A6_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A6_3.Location = New System.Drawing.Point(365, 56)
        Me.A6_3.Name = "A6_3"
        Me.A6_3.Size = New System.Drawing.Size(103, 20)
        Me.A6_3.TabIndex = 7
        Me.A6_3.TabStop = True
        Me.A6_3.Text = "In disaccordo"
        Me.A6_3.UseVisualStyleBackColor = True
        '
        'A6_1
        '
        Me.A6_1.AutoSize = True
        Me.A6_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A6_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A6_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A6_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A6_1.Location = New System.Drawing.Point(365, 20)
        Me.A6_1.Name = "A6_1"
        Me.A6_1.Size = New System.Drawing.Size(83, 20)
        Me.A6_1.TabIndex = 3
        Me.A6_1.TabStop = True
        Me.A6_1.Text = "D'accordo"
        Me.A6_1.UseVisualStyleBackColor = True
        '
        'A6_2
        '
        Me.A6_2.AutoSize = True
        Me.A6_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A6_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A6_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A6_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A6_2.Location = New System.Drawing.Point(365, 38)
        Me.A6_2.Name = "A6_2"
        Me.A6_2.Size = New System.Drawing.Size(73, 20)
        Me.A6_2.TabIndex = 5
        Me.A6_2.TabStop = True
        Me.A6_2.Text = "Indeciso"
        Me.A6_2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label7.Location = New System.Drawing.Point(3, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 22)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Question 6"
        '
        'Button13
        '
        Me.Button13.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button13.FlatAppearance.BorderSize = 0
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Location = New System.Drawing.Point(230, 300)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(38, 33)
        Me.Button13.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button13, "Domanda precedente")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button14.FlatAppearance.BorderSize = 0
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Location = New System.Drawing.Point(280, 300)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(38, 33)
        Me.Button14.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button14, "Domanda successiva")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.White
        Me.TabPage7.Controls.Add(Me.GroupBox7)
        Me.TabPage7.Controls.Add(Me.Label8)
        Me.TabPage7.Controls.Add(Me.Button15)
        Me.TabPage7.Controls.Add(Me.Button16)
        Me.TabPage7.Location = New System.Drawing.Point(4, 73)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(558, 340)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Q7"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Q7)
        Me.GroupBox7.Controls.Add(Me.A7_7)
        Me.GroupBox7.Controls.Add(Me.A7_1)
        Me.GroupBox7.Controls.Add(Me.A7_6)
        Me.GroupBox7.Controls.Add(Me.A7_2)
        Me.GroupBox7.Controls.Add(Me.A7_5)
        Me.GroupBox7.Controls.Add(Me.A7_3)
        Me.GroupBox7.Controls.Add(Me.A7_4)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox7.TabIndex = 28
        Me.GroupBox7.TabStop = False
        '
        'Q7
        '
        Me.Q7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q7.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q7.Location = New System.Drawing.Point(6, 19)
        Me.Q7.Multiline = True
        Me.Q7.Name = "Q7"
        Me.Q7.Size = New System.Drawing.Size(347, 129)
        Me.Q7.TabIndex = 1
        Me.Q7.Text = "Posso certamente definirmi un trader esperto"
        '
        'A7_7
        '
        Me.A7_7.AutoSize = True
        Me.A7_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A7_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A7_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A7_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A7_7.Location = New System.Drawing.Point(365, 128)
        Me.A7_7.Name = "A7_7"
        Me.A7_7.Size = New System.Drawing.Size(122, 20)
        Me.A7_7.TabIndex = 8
        Me.A7_7.TabStop = True
        Me.A7_7.Text = "Forte disaccordo"
        Me.A7_7.UseVisualStyleBackColor = True
        '
        'A7_1
        '
        Me.A7_1.AutoSize = True
        Me.A7_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A7_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A7_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A7_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A7_1.Location = New System.Drawing.Point(365, 19)
        Me.A7_1.Name = "A7_1"
        Me.A7_1.Size = New System.Drawing.Size(118, 20)
        Me.A7_1.TabIndex = 2
        Me.A7_1.TabStop = True
        Me.A7_1.Text = "Molto d'accordo"
        Me.A7_1.UseVisualStyleBackColor = True
        '
        'A7_6
        '
        Me.A7_6.AutoSize = True
        Me.A7_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A7_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A7_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A7_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A7_6.Location = New System.Drawing.Point(365, 110)
        Me.A7_6.Name = "A7_6"
        Me.A7_6.Size = New System.Drawing.Size(103, 20)
        Me.A7_6.TabIndex = 7
        Me.A7_6.TabStop = True
        Me.A7_6.Text = "In disaccordo"
        Me.A7_6.UseVisualStyleBackColor = True
        '
        'A7_2
        '
        Me.A7_2.AutoSize = True
        Me.A7_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A7_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A7_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A7_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A7_2.Location = New System.Drawing.Point(365, 37)
        Me.A7_2.Name = "A7_2"
        Me.A7_2.Size = New System.Drawing.Size(83, 20)
        Me.A7_2.TabIndex = 3
        Me.A7_2.TabStop = True
        Me.A7_2.Text = "D'accordo"
        Me.A7_2.UseVisualStyleBackColor = True
        '
        'A7_5
        '
        Me.A7_5.AutoSize = True
        Me.A7_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A7_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A7_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A7_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A7_5.Location = New System.Drawing.Point(365, 91)
        Me.A7_5.Name = "A7_5"
        Me.A7_5.Size = New System.Drawing.Size(135, 20)
        Me.A7_5.TabIndex = 6
        Me.A7_5.TabStop = True
        Me.A7_5.Text = "Leggero disaccordo"
        Me.A7_5.UseVisualStyleBackColor = True
        '
        'A7_3
        '
        Me.A7_3.AutoSize = True
        Me.A7_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A7_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A7_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A7_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A7_3.Location = New System.Drawing.Point(365, 56)
        Me.A7_3.Name = "A7_3"
        Me.A7_3.Size = New System.Drawing.Size(133, 20)
        Me.A7_3.TabIndex = 4
        Me.A7_3.TabStop = True
        Me.A7_3.Text = "In leggero accordo"
        Me.A7_3.UseVisualStyleBackColor = True
        '
        'A7_4
        '
        Me.A7_4.AutoSize = True
        Me.A7_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A7_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A7_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A7_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A7_4.Location = New System.Drawing.Point(365, 74)
        Me.A7_4.Name = "A7_4"
        Me.A7_4.Size = New System.Drawing.Size(73, 20)
        Me.A7_4.TabIndex = 5
        Me.A7_4.TabStop = True
        Me.A7_4.Text = "Indeciso"
        Me.A7_4.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label8.Location = New System.Drawing.Point(3, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 22)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Question 7"
        '
        'Button15
        '
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button15.FlatAppearance.BorderSize = 0
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Location = New System.Drawing.Point(230, 300)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(38, 33)
        Me.Button15.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button15, "Domanda precedente")
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button16.FlatAppearance.BorderSize = 0
        Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button16.Location = New System.Drawing.Point(280, 300)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(38, 33)
        Me.Button16.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button16, "Domanda successiva")
        Me.Button16.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.White
        Me.TabPage8.Controls.Add(Me.GroupBox8)
        Me.TabPage8.Controls.Add(Me.Label9)
        Me.TabPage8.Controls.Add(Me.Button17)
        Me.TabPage8.Controls.Add(Me.Button18)
        Me.TabPage8.Location = New System.Drawing.Point(4, 73)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(558, 340)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Q8"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Q8)
        Me.GroupBox8.Controls.Add(Me.A8_7)
        Me.GroupBox8.Controls.Add(Me.A8_1)
        Me.GroupBox8.Controls.Add(Me.A8_6)
        Me.GroupBox8.Controls.Add(Me.A8_2)
        Me.GroupBox8.Controls.Add(Me.A8_5)
        Me.GroupBox8.Controls.Add(Me.A8_3)
        Me.GroupBox8.Controls.Add(Me.A8_4)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox8.TabIndex = 29
        Me.GroupBox8.TabStop = False
        '
        'Q8
        '
        Me.Q8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q8.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q8.Location = New System.Drawing.Point(6, 19)
        Me.Q8.Multiline = True
        Me.Q8.Name = "Q8"
        Me.Q8.Size = New System.Drawing.Size(347, 129)
        Me.Q8.TabIndex = 1
        Me.Q8.Text = "Penso che i miei obiettivi finanziari mi impongano di assumere maggiori rischi fin" & _
    "anziari"
        '
        'A8_7
        '
        Me.A8_7.AutoSize = True
        Me.A8_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A8_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A8_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A8_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A8_7.Location = New System.Drawing.Point(365, 128)
        Me.A8_7.Name = "A8_7"
        Me.A8_7.Size = New System.Drawing.Size(122, 20)
        Me.A8_7.TabIndex = 8
        Me.A8_7.TabStop = True
        Me.A8_7.Text = "Forte disaccordo"
        Me.A8_7.UseVisualStyleBackColor = True
        '
        'A8_1
        '
        Me.A8_1.AutoSize = True
        Me.A8_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A8_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A8_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A8_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A8_1.Location = New System.Drawing.Point(365, 19)
        Me.A8_1.Name = "A8_1"
        Me.A8_1.Size = New System.Drawing.Size(118, 20)
        Me.A8_1.TabIndex = 2
        Me.A8_1.TabStop = True
        Me.A8_1.Text = "Molto d'accordo"
        Me.A8_1.UseVisualStyleBackColor = True
        '
        'A8_6
        '
        Me.A8_6.AutoSize = True
        Me.A8_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A8_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A8_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A8_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A8_6.Location = New System.Drawing.Point(365, 110)
        Me.A8_6.Name = "A8_6"
        Me.A8_6.Size = New System.Drawing.Size(103, 20)
        Me.A8_6.TabIndex = 7
        Me.A8_6.TabStop = True
        Me.A8_6.Text = "In disaccordo"
        Me.A8_6.UseVisualStyleBackColor = True
        '
        'A8_2
        '
        Me.A8_2.AutoSize = True
        Me.A8_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A8_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A8_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A8_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A8_2.Location = New System.Drawing.Point(365, 37)
        Me.A8_2.Name = "A8_2"
        Me.A8_2.Size = New System.Drawing.Size(83, 20)
        Me.A8_2.TabIndex = 3
        Me.A8_2.TabStop = True
        Me.A8_2.Text = "D'accordo"
        Me.A8_2.UseVisualStyleBackColor = True
        '
        'A8_5
        '
        Me.A8_5.AutoSize = True
        Me.A8_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A8_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A8_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A8_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A8_5.Location = New System.Drawing.Point(365, 91)
        Me.A8_5.Name = "A8_5"
        Me.A8_5.Size = New System.Drawing.Size(135, 20)
        Me.A8_5.TabIndex = 6
        Me.A8_5.TabStop = True
        Me.A8_5.Text = "Leggero disaccordo"
        Me.A8_5.UseVisualStyleBackColor = True
        '
        'A8_3
        '
        Me.A8_3.AutoSize = True
        Me.A8_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A8_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A8_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A8_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A8_3.Location = New System.Drawing.Point(365, 56)
        Me.A8_3.Name = "A8_3"
        Me.A8_3.Size = New System.Drawing.Size(133, 20)
        Me.A8_3.TabIndex = 4
        Me.A8_3.TabStop = True
        Me.A8_3.Text = "In leggero accordo"
        Me.A8_3.UseVisualStyleBackColor = True
        '
        'A8_4
        '
        Me.A8_4.AutoSize = True
        Me.A8_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A8_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A8_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A8_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A8_4.Location = New System.Drawing.Point(365, 74)
        Me.A8_4.Name = "A8_4"
        Me.A8_4.Size = New System.Drawing.Size(73, 20)
        Me.A8_4.TabIndex = 5
        Me.A8_4.TabStop = True
        Me.A8_4.Text = "Indeciso"
        Me.A8_4.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label9.Location = New System.Drawing.Point(3, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 22)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Question 8"
        '
        'Button17
        '
        Me.Button17.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button17.FlatAppearance.BorderSize = 0
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button17.Location = New System.Drawing.Point(230, 300)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(38, 33)
        Me.Button17.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button17, "Domanda precedente")
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button18.FlatAppearance.BorderSize = 0
        Me.Button18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button18.Location = New System.Drawing.Point(280, 300)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(38, 33)
        Me.Button18.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button18, "Domanda successiva")
        Me.Button18.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.White
        Me.TabPage9.Controls.Add(Me.GroupBox9)
        Me.TabPage9.Controls.Add(Me.Label10)
        Me.TabPage9.Controls.Add(Me.Button19)
        Me.TabPage9.Controls.Add(Me.Button20)
        Me.TabPage9.Location = New System.Drawing.Point(4, 73)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(558, 340)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "Q9"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Q9)
        Me.GroupBox9.Controls.Add(Me.A9_3)
        Me.GroupBox9.Controls.Add(Me.A9_1)
        Me.GroupBox9.Controls.Add(Me.A9_2)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(514, 111)
        Me.GroupBox9.TabIndex = 30
        Me.GroupBox9.TabStop = False
        '
        'Q9
        '
        Me.Q9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q9.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q9.Location = New System.Drawing.Point(6, 19)
        Me.Q9.Multiline = True
        Me.Q9.Name = "Q9"
        Me.Q9.Size = New System.Drawing.Size(347, 69)
        Me.Q9.TabIndex = 1
        Me.Q9.Text = "L'acquisto di opzioni è spesso meno rischioso che la vendita di opzioni"
        '
        'A9_3
        '
        Me.A9_3.AutoSize = True
        Me.A9_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A9_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A9_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A9_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A9_3.Location = New System.Drawing.Point(365, 56)
        Me.A9_3.Name = "A9_3"
        Me.A9_3.Size = New System.Drawing.Size(103, 20)
        Me.A9_3.TabIndex = 7
        Me.A9_3.TabStop = True
        Me.A9_3.Text = "In disaccordo"
        Me.A9_3.UseVisualStyleBackColor = True
        '
        'A9_1
        '
        Me.A9_1.AutoSize = True
        Me.A9_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A9_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A9_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A9_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A9_1.Location = New System.Drawing.Point(365, 20)
        Me.A9_1.Name = "A9_1"
        Me.A9_1.Size = New System.Drawing.Size(83, 20)
        Me.A9_1.TabIndex = 3
        Me.A9_1.TabStop = True
        Me.A9_1.Text = "D'accordo"
        Me.A9_1.UseVisualStyleBackColor = True
        '
        'A9_2
        '
        Me.A9_2.AutoSize = True
        Me.A9_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A9_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A9_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A9_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A9_2.Location = New System.Drawing.Point(365, 38)
        Me.A9_2.Name = "A9_2"
        Me.A9_2.Size = New System.Drawing.Size(73, 20)
        Me.A9_2.TabIndex = 5
        Me.A9_2.TabStop = True
        Me.A9_2.Text = "Indeciso"
        Me.A9_2.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label10.Location = New System.Drawing.Point(3, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(92, 22)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Question 9"
        '
        'Button19
        '
        Me.Button19.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button19.FlatAppearance.BorderSize = 0
        Me.Button19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button19.Location = New System.Drawing.Point(230, 300)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(38, 33)
        Me.Button19.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button19, "Domanda precedente")
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button20.FlatAppearance.BorderSize = 0
        Me.Button20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button20.Location = New System.Drawing.Point(280, 300)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(38, 33)
        Me.Button20.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button20, "Domanda successiva")
        Me.Button20.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.White
        Me.TabPage10.Controls.Add(Me.GroupBox10)
        Me.TabPage10.Controls.Add(Me.Label11)
        Me.TabPage10.Controls.Add(Me.Button21)
        Me.TabPage10.Controls.Add(Me.Button22)
        Me.TabPage10.Location = New System.Drawing.Point(4, 73)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(558, 340)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "Q10"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Q10)
        Me.GroupBox10.Controls.Add(Me.A10_3)
        Me.GroupBox10.Controls.Add(Me.A10_1)
        Me.GroupBox10.Controls.Add(Me.A10_2)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(514, 111)
        Me.GroupBox10.TabIndex = 31
        Me.GroupBox10.TabStop = False
        '
        'Q10
        '
        Me.Q10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q10.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q10.Location = New System.Drawing.Point(6, 19)
        Me.Q10.Multiline = True
        Me.Q10.Name = "Q10"
        Me.Q10.Size = New System.Drawing.Size(290, 69)
        Me.Q10.TabIndex = 1
        Me.Q10.Text = "Qualora il mio portafoglio perdesse di valore nei primi 2 anni, potrei aspettare " & _
    "altri…"
        '
        'A10_3
        '
        Me.A10_3.AutoSize = True
        Me.A10_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A10_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A10_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A10_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A10_3.Location = New System.Drawing.Point(302, 70)
        Me.A10_3.Name = "A10_3"
        Me.A10_3.Size = New System.Drawing.Size(90, 20)
        Me.A10_3.TabIndex = 7
        Me.A10_3.TabStop = True
        Me.A10_3.Text = "7 o più anni"
        Me.A10_3.UseVisualStyleBackColor = True
        '
        'A10_1
        '
        Me.A10_1.AutoSize = True
        Me.A10_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A10_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A10_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A10_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A10_1.Location = New System.Drawing.Point(302, 17)
        Me.A10_1.Name = "A10_1"
        Me.A10_1.Size = New System.Drawing.Size(208, 20)
        Me.A10_1.TabIndex = 3
        Me.A10_1.TabStop = True
        Me.A10_1.Text = "1-3 anni in attesa che recuperi"
        Me.A10_1.UseVisualStyleBackColor = True
        '
        'A10_2
        '
        Me.A10_2.AutoSize = True
        Me.A10_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A10_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A10_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A10_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A10_2.Location = New System.Drawing.Point(302, 45)
        Me.A10_2.Name = "A10_2"
        Me.A10_2.Size = New System.Drawing.Size(208, 20)
        Me.A10_2.TabIndex = 5
        Me.A10_2.TabStop = True
        Me.A10_2.Text = "4-6 anni in attesa che recuperi"
        Me.A10_2.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label11.Location = New System.Drawing.Point(3, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(101, 22)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Question 10"
        '
        'Button21
        '
        Me.Button21.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button21.FlatAppearance.BorderSize = 0
        Me.Button21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button21.Location = New System.Drawing.Point(230, 300)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(38, 33)
        Me.Button21.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button21, "Domanda precedente")
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button22.FlatAppearance.BorderSize = 0
        Me.Button22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button22.Location = New System.Drawing.Point(280, 300)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(38, 33)
        Me.Button22.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button22, "Domanda successiva")
        Me.Button22.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.Color.White
        Me.TabPage11.Controls.Add(Me.Button5)
        Me.TabPage11.Controls.Add(Me.Button6)
        Me.TabPage11.Controls.Add(Me.GroupBox2)
        Me.TabPage11.Controls.Add(Me.Label3)
        Me.TabPage11.Location = New System.Drawing.Point(4, 73)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(558, 340)
        Me.TabPage11.TabIndex = 10
        Me.TabPage11.Text = "Q11"
        '
        'Button5
        '
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Location = New System.Drawing.Point(230, 300)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(38, 33)
        Me.Button5.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.Button5, "Domanda precedente")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Location = New System.Drawing.Point(280, 300)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(38, 33)
        Me.Button6.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.Button6, "Domanda successiva")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.Q11)
        Me.GroupBox2.Controls.Add(Me.A11_1)
        Me.GroupBox2.Controls.Add(Me.A11_2)
        Me.GroupBox2.Controls.Add(Me.A11_3)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(547, 270)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.RiskChart1
        Me.PictureBox1.Location = New System.Drawing.Point(134, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(287, 255)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'Q11
        '
        Me.Q11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q11.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q11.Location = New System.Drawing.Point(6, 19)
        Me.Q11.Multiline = True
        Me.Q11.Name = "Q11"
        Me.Q11.Size = New System.Drawing.Size(122, 233)
        Me.Q11.TabIndex = 1
        Me.Q11.Text = "Potendo investire €100.000 per un anno, quale dei seguenti risultati incontrereb" & _
    "be meglio le sue aspettative?"
        '
        'A11_1
        '
        Me.A11_1.AutoSize = True
        Me.A11_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A11_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A11_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A11_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A11_1.Location = New System.Drawing.Point(427, 19)
        Me.A11_1.Name = "A11_1"
        Me.A11_1.Size = New System.Drawing.Size(100, 20)
        Me.A11_1.TabIndex = 2
        Me.A11_1.TabStop = True
        Me.A11_1.Text = "Portafoglio A"
        Me.A11_1.UseVisualStyleBackColor = True
        '
        'A11_2
        '
        Me.A11_2.AutoSize = True
        Me.A11_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A11_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A11_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A11_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A11_2.Location = New System.Drawing.Point(427, 37)
        Me.A11_2.Name = "A11_2"
        Me.A11_2.Size = New System.Drawing.Size(99, 20)
        Me.A11_2.TabIndex = 3
        Me.A11_2.TabStop = True
        Me.A11_2.Text = "Portafoglio B"
        Me.A11_2.UseVisualStyleBackColor = True
        '
        'A11_3
        '
        Me.A11_3.AutoSize = True
        Me.A11_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A11_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A11_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A11_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A11_3.Location = New System.Drawing.Point(427, 56)
        Me.A11_3.Name = "A11_3"
        Me.A11_3.Size = New System.Drawing.Size(98, 20)
        Me.A11_3.TabIndex = 4
        Me.A11_3.TabStop = True
        Me.A11_3.Text = "Portafoglio C"
        Me.A11_3.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 22)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Question 11"
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.Color.White
        Me.TabPage12.Controls.Add(Me.GroupBox11)
        Me.TabPage12.Controls.Add(Me.Label12)
        Me.TabPage12.Controls.Add(Me.Button23)
        Me.TabPage12.Controls.Add(Me.Button24)
        Me.TabPage12.Location = New System.Drawing.Point(4, 73)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(558, 340)
        Me.TabPage12.TabIndex = 11
        Me.TabPage12.Text = "Q12"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Q12)
        Me.GroupBox11.Controls.Add(Me.A12_7)
        Me.GroupBox11.Controls.Add(Me.A12_1)
        Me.GroupBox11.Controls.Add(Me.A12_6)
        Me.GroupBox11.Controls.Add(Me.A12_2)
        Me.GroupBox11.Controls.Add(Me.A12_5)
        Me.GroupBox11.Controls.Add(Me.A12_3)
        Me.GroupBox11.Controls.Add(Me.A12_4)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(514, 163)
        Me.GroupBox11.TabIndex = 32
        Me.GroupBox11.TabStop = False
        '
        'Q12
        '
        Me.Q12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q12.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q12.Location = New System.Drawing.Point(6, 19)
        Me.Q12.Multiline = True
        Me.Q12.Name = "Q12"
        Me.Q12.Size = New System.Drawing.Size(347, 129)
        Me.Q12.TabIndex = 1
        Me.Q12.Text = resources.GetString("Q12.Text")
        '
        'A12_7
        '
        Me.A12_7.AutoSize = True
        Me.A12_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A12_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A12_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A12_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A12_7.Location = New System.Drawing.Point(365, 128)
        Me.A12_7.Name = "A12_7"
        Me.A12_7.Size = New System.Drawing.Size(122, 20)
        Me.A12_7.TabIndex = 8
        Me.A12_7.TabStop = True
        Me.A12_7.Text = "Forte disaccordo"
        Me.A12_7.UseVisualStyleBackColor = True
        '
        'A12_1
        '
        Me.A12_1.AutoSize = True
        Me.A12_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A12_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A12_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A12_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A12_1.Location = New System.Drawing.Point(365, 19)
        Me.A12_1.Name = "A12_1"
        Me.A12_1.Size = New System.Drawing.Size(118, 20)
        Me.A12_1.TabIndex = 2
        Me.A12_1.TabStop = True
        Me.A12_1.Text = "Molto d'accordo"
        Me.A12_1.UseVisualStyleBackColor = True
        '
        'A12_6
        '
        Me.A12_6.AutoSize = True
        Me.A12_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A12_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A12_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A12_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A12_6.Location = New System.Drawing.Point(365, 110)
        Me.A12_6.Name = "A12_6"
        Me.A12_6.Size = New System.Drawing.Size(96, 20)
        Me.A12_6.TabIndex = 7
        Me.A12_6.TabStop = True
        Me.A12_6.Text = "In isaccordo"
        Me.A12_6.UseVisualStyleBackColor = True
        '
        'A12_2
        '
        Me.A12_2.AutoSize = True
        Me.A12_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A12_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A12_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A12_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A12_2.Location = New System.Drawing.Point(365, 37)
        Me.A12_2.Name = "A12_2"
        Me.A12_2.Size = New System.Drawing.Size(83, 20)
        Me.A12_2.TabIndex = 3
        Me.A12_2.TabStop = True
        Me.A12_2.Text = "D'accordo"
        Me.A12_2.UseVisualStyleBackColor = True
        '
        'A12_5
        '
        Me.A12_5.AutoSize = True
        Me.A12_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A12_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A12_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A12_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A12_5.Location = New System.Drawing.Point(365, 91)
        Me.A12_5.Name = "A12_5"
        Me.A12_5.Size = New System.Drawing.Size(135, 20)
        Me.A12_5.TabIndex = 6
        Me.A12_5.TabStop = True
        Me.A12_5.Text = "Leggero disaccordo"
        Me.A12_5.UseVisualStyleBackColor = True
        '
        'A12_3
        '
        Me.A12_3.AutoSize = True
        Me.A12_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A12_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A12_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A12_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A12_3.Location = New System.Drawing.Point(365, 56)
        Me.A12_3.Name = "A12_3"
        Me.A12_3.Size = New System.Drawing.Size(133, 20)
        Me.A12_3.TabIndex = 4
        Me.A12_3.TabStop = True
        Me.A12_3.Text = "In leggero accordo"
        Me.A12_3.UseVisualStyleBackColor = True
        '
        'A12_4
        '
        Me.A12_4.AutoSize = True
        Me.A12_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A12_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A12_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A12_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A12_4.Location = New System.Drawing.Point(365, 74)
        Me.A12_4.Name = "A12_4"
        Me.A12_4.Size = New System.Drawing.Size(73, 20)
        Me.A12_4.TabIndex = 5
        Me.A12_4.TabStop = True
        Me.A12_4.Text = "Indeciso"
        Me.A12_4.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label12.Location = New System.Drawing.Point(3, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 22)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Question 12"
        '
        'Button23
        '
        Me.Button23.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button23.FlatAppearance.BorderSize = 0
        Me.Button23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button23.Location = New System.Drawing.Point(230, 300)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(38, 33)
        Me.Button23.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button23, "Domanda precedente")
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button24.FlatAppearance.BorderSize = 0
        Me.Button24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button24.Location = New System.Drawing.Point(280, 300)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(38, 33)
        Me.Button24.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button24, "Domanda successiva")
        Me.Button24.UseVisualStyleBackColor = True
        '
        'TabPage13
        '
        Me.TabPage13.BackColor = System.Drawing.Color.White
        Me.TabPage13.Controls.Add(Me.GroupBox12)
        Me.TabPage13.Controls.Add(Me.Label13)
        Me.TabPage13.Controls.Add(Me.Button25)
        Me.TabPage13.Controls.Add(Me.Button26)
        Me.TabPage13.Location = New System.Drawing.Point(4, 73)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(558, 340)
        Me.TabPage13.TabIndex = 12
        Me.TabPage13.Text = "Q13"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Q13)
        Me.GroupBox12.Controls.Add(Me.A13_3)
        Me.GroupBox12.Controls.Add(Me.A13_1)
        Me.GroupBox12.Controls.Add(Me.A13_2)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(514, 111)
        Me.GroupBox12.TabIndex = 32
        Me.GroupBox12.TabStop = False
        '
        'Q13
        '
        Me.Q13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q13.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q13.Location = New System.Drawing.Point(6, 19)
        Me.Q13.Multiline = True
        Me.Q13.Name = "Q13"
        Me.Q13.Size = New System.Drawing.Size(347, 69)
        Me.Q13.TabIndex = 1
        Me.Q13.Text = "Gli ETF e i fondi comuni non possono essere considerati strumenti di investimento" & _
    " diversificati"
        '
        'A13_3
        '
        Me.A13_3.AutoSize = True
        Me.A13_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A13_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A13_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A13_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A13_3.Location = New System.Drawing.Point(365, 56)
        Me.A13_3.Name = "A13_3"
        Me.A13_3.Size = New System.Drawing.Size(103, 20)
        Me.A13_3.TabIndex = 7
        Me.A13_3.TabStop = True
        Me.A13_3.Text = "In disaccordo"
        Me.A13_3.UseVisualStyleBackColor = True
        '
        'A13_1
        '
        Me.A13_1.AutoSize = True
        Me.A13_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A13_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A13_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A13_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A13_1.Location = New System.Drawing.Point(365, 20)
        Me.A13_1.Name = "A13_1"
        Me.A13_1.Size = New System.Drawing.Size(83, 20)
        Me.A13_1.TabIndex = 3
        Me.A13_1.TabStop = True
        Me.A13_1.Text = "D'accordo"
        Me.A13_1.UseVisualStyleBackColor = True
        '
        'A13_2
        '
        Me.A13_2.AutoSize = True
        Me.A13_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A13_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A13_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A13_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A13_2.Location = New System.Drawing.Point(365, 38)
        Me.A13_2.Name = "A13_2"
        Me.A13_2.Size = New System.Drawing.Size(73, 20)
        Me.A13_2.TabIndex = 5
        Me.A13_2.TabStop = True
        Me.A13_2.Text = "Indeciso"
        Me.A13_2.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label13.Location = New System.Drawing.Point(3, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(101, 22)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Question 13"
        '
        'Button25
        '
        Me.Button25.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button25.FlatAppearance.BorderSize = 0
        Me.Button25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button25.Location = New System.Drawing.Point(230, 300)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(38, 33)
        Me.Button25.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button25, "Domanda precedente")
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button26.FlatAppearance.BorderSize = 0
        Me.Button26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button26.Location = New System.Drawing.Point(280, 300)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(38, 33)
        Me.Button26.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button26, "Domanda successiva")
        Me.Button26.UseVisualStyleBackColor = True
        '
        'TabPage14
        '
        Me.TabPage14.BackColor = System.Drawing.Color.White
        Me.TabPage14.Controls.Add(Me.GroupBox13)
        Me.TabPage14.Controls.Add(Me.Label14)
        Me.TabPage14.Controls.Add(Me.Button27)
        Me.TabPage14.Controls.Add(Me.Button28)
        Me.TabPage14.Location = New System.Drawing.Point(4, 73)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(558, 340)
        Me.TabPage14.TabIndex = 13
        Me.TabPage14.Text = "Q14"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Q14)
        Me.GroupBox13.Controls.Add(Me.A14_7)
        Me.GroupBox13.Controls.Add(Me.A14_1)
        Me.GroupBox13.Controls.Add(Me.A14_6)
        Me.GroupBox13.Controls.Add(Me.A14_2)
        Me.GroupBox13.Controls.Add(Me.A14_5)
        Me.GroupBox13.Controls.Add(Me.A14_3)
        Me.GroupBox13.Controls.Add(Me.A14_4)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 24)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(514, 192)
        Me.GroupBox13.TabIndex = 33
        Me.GroupBox13.TabStop = False
        '
        'Q14
        '
        Me.Q14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Q14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Q14.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Q14.Location = New System.Drawing.Point(6, 19)
        Me.Q14.Multiline = True
        Me.Q14.Name = "Q14"
        Me.Q14.Size = New System.Drawing.Size(347, 150)
        Me.Q14.TabIndex = 1
        Me.Q14.Text = resources.GetString("Q14.Text")
        '
        'A14_7
        '
        Me.A14_7.AutoSize = True
        Me.A14_7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A14_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A14_7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A14_7.ForeColor = System.Drawing.Color.SteelBlue
        Me.A14_7.Location = New System.Drawing.Point(365, 128)
        Me.A14_7.Name = "A14_7"
        Me.A14_7.Size = New System.Drawing.Size(122, 20)
        Me.A14_7.TabIndex = 8
        Me.A14_7.TabStop = True
        Me.A14_7.Text = "Forte disaccordo"
        Me.A14_7.UseVisualStyleBackColor = True
        '
        'A14_1
        '
        Me.A14_1.AutoSize = True
        Me.A14_1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A14_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A14_1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A14_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.A14_1.Location = New System.Drawing.Point(365, 19)
        Me.A14_1.Name = "A14_1"
        Me.A14_1.Size = New System.Drawing.Size(118, 20)
        Me.A14_1.TabIndex = 2
        Me.A14_1.TabStop = True
        Me.A14_1.Text = "Molto d'accordo"
        Me.A14_1.UseVisualStyleBackColor = True
        '
        'A14_6
        '
        Me.A14_6.AutoSize = True
        Me.A14_6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A14_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A14_6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A14_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.A14_6.Location = New System.Drawing.Point(365, 110)
        Me.A14_6.Name = "A14_6"
        Me.A14_6.Size = New System.Drawing.Size(103, 20)
        Me.A14_6.TabIndex = 7
        Me.A14_6.TabStop = True
        Me.A14_6.Text = "In disaccordo"
        Me.A14_6.UseVisualStyleBackColor = True
        '
        'A14_2
        '
        Me.A14_2.AutoSize = True
        Me.A14_2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A14_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A14_2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A14_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.A14_2.Location = New System.Drawing.Point(365, 37)
        Me.A14_2.Name = "A14_2"
        Me.A14_2.Size = New System.Drawing.Size(83, 20)
        Me.A14_2.TabIndex = 3
        Me.A14_2.TabStop = True
        Me.A14_2.Text = "D'accordo"
        Me.A14_2.UseVisualStyleBackColor = True
        '
        'A14_5
        '
        Me.A14_5.AutoSize = True
        Me.A14_5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A14_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A14_5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A14_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.A14_5.Location = New System.Drawing.Point(365, 91)
        Me.A14_5.Name = "A14_5"
        Me.A14_5.Size = New System.Drawing.Size(135, 20)
        Me.A14_5.TabIndex = 6
        Me.A14_5.TabStop = True
        Me.A14_5.Text = "Leggero disaccordo"
        Me.A14_5.UseVisualStyleBackColor = True
        '
        'A14_3
        '
        Me.A14_3.AutoSize = True
        Me.A14_3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A14_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A14_3.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A14_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.A14_3.Location = New System.Drawing.Point(365, 56)
        Me.A14_3.Name = "A14_3"
        Me.A14_3.Size = New System.Drawing.Size(133, 20)
        Me.A14_3.TabIndex = 4
        Me.A14_3.TabStop = True
        Me.A14_3.Text = "In leggero accordo"
        Me.A14_3.UseVisualStyleBackColor = True
        '
        'A14_4
        '
        Me.A14_4.AutoSize = True
        Me.A14_4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.A14_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.A14_4.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.A14_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.A14_4.Location = New System.Drawing.Point(365, 74)
        Me.A14_4.Name = "A14_4"
        Me.A14_4.Size = New System.Drawing.Size(73, 20)
        Me.A14_4.TabIndex = 5
        Me.A14_4.TabStop = True
        Me.A14_4.Text = "Indeciso"
        Me.A14_4.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Calibri", 13.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label14.Location = New System.Drawing.Point(3, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 22)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "Question 14"
        '
        'Button27
        '
        Me.Button27.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button27.FlatAppearance.BorderSize = 0
        Me.Button27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button27.Location = New System.Drawing.Point(230, 300)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(38, 33)
        Me.Button27.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button27, "Domanda precedente")
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button28.FlatAppearance.BorderSize = 0
        Me.Button28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button28.Location = New System.Drawing.Point(280, 300)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(38, 33)
        Me.Button28.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button28, "Domanda successiva")
        Me.Button28.UseVisualStyleBackColor = True
        '
        'TabPage15
        '
        Me.TabPage15.BackColor = System.Drawing.Color.White
        Me.TabPage15.Controls.Add(Me.GroupBox14)
        Me.TabPage15.Controls.Add(Me.Label15)
        Me.TabPage15.Controls.Add(Me.Button29)
        Me.TabPage15.Controls.Add(Me.Button30)
        Me.TabPage15.Location = New System.Drawing.Point(4, 73)
        Me.TabPage15.Name = "TabPage15"

    End Sub

End Class
