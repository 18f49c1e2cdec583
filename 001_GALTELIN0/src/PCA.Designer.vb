<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PCA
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
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PCA))
        Me.GridCorrel = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtNumOfAssets = New System.Windows.Forms.TextBox()
        Me.GridFixedCorrel = New System.Windows.Forms.DataGridView()
        Me.EigenList1 = New System.Windows.Forms.ListBox()
        Me.VectorList1 = New System.Windows.Forms.ListBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnPaste = New System.Windows.Forms.Button()
        Me.TxtEsito = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BtnRunPca = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.GridCorrel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridFixedCorrel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridCorrel
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridCorrel.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.GridCorrel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridCorrel.Location = New System.Drawing.Point(3, 5)
        Me.GridCorrel.Name = "GridCorrel"
        Me.GridCorrel.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridCorrel.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridCorrel.Size = New System.Drawing.Size(350, 350)
        Me.GridCorrel.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(371, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "N° of assets"
        '
        'TxtNumOfAssets
        '
        Me.TxtNumOfAssets.BackColor = System.Drawing.Color.Beige
        Me.TxtNumOfAssets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNumOfAssets.Location = New System.Drawing.Point(450, 64)
        Me.TxtNumOfAssets.MinimumSize = New System.Drawing.Size(30, 13)
        Me.TxtNumOfAssets.Name = "TxtNumOfAssets"
        Me.TxtNumOfAssets.Size = New System.Drawing.Size(30, 20)
        Me.TxtNumOfAssets.TabIndex = 91
        Me.TxtNumOfAssets.Text = "5"
        Me.TxtNumOfAssets.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GridFixedCorrel
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridFixedCorrel.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.GridFixedCorrel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridFixedCorrel.Location = New System.Drawing.Point(3, 5)
        Me.GridFixedCorrel.Name = "GridFixedCorrel"
        Me.GridFixedCorrel.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridFixedCorrel.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridFixedCorrel.Size = New System.Drawing.Size(350, 350)
        Me.GridFixedCorrel.TabIndex = 98
        '
        'EigenList1
        '
        Me.EigenList1.BackColor = System.Drawing.Color.Linen
        Me.EigenList1.FormattingEnabled = True
        Me.EigenList1.Location = New System.Drawing.Point(6, 45)
        Me.EigenList1.Name = "EigenList1"
        Me.EigenList1.Size = New System.Drawing.Size(66, 134)
        Me.EigenList1.TabIndex = 99
        '
        'VectorList1
        '
        Me.VectorList1.BackColor = System.Drawing.Color.Linen
        Me.VectorList1.FormattingEnabled = True
        Me.VectorList1.Location = New System.Drawing.Point(87, 45)
        Me.VectorList1.Name = "VectorList1"
        Me.VectorList1.Size = New System.Drawing.Size(401, 134)
        Me.VectorList1.TabIndex = 101
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(515, 389)
        Me.TabControl1.TabIndex = 105
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.BtnPaste)
        Me.TabPage1.Controls.Add(Me.TxtEsito)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.GridCorrel)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TxtNumOfAssets)
        Me.TabPage1.Controls.Add(Me.BtnRunPca)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(507, 363)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Original Correlation matrix"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(366, 177)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(129, 13)
        Me.Label8.TabIndex = 102
        Me.Label8.Text = "Check and fix correlations"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(359, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 13)
        Me.Label3.TabIndex = 101
        Me.Label3.Text = "or paste them from clipboard"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(358, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(141, 13)
        Me.Label2.TabIndex = 100
        Me.Label2.Text = "Enter correlation coefficients"
        '
        'BtnPaste
        '
        Me.BtnPaste.Image = My.Resources.Resources.xls24bis
        Me.BtnPaste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPaste.Location = New System.Drawing.Point(373, 129)
        Me.BtnPaste.Name = "BtnPaste"
        Me.BtnPaste.Size = New System.Drawing.Size(115, 30)
        Me.BtnPaste.TabIndex = 99
        Me.BtnPaste.Text = "Paste from xls  "
        Me.BtnPaste.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPaste.UseVisualStyleBackColor = True
        '
        'TxtEsito
        '
        Me.TxtEsito.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEsito.Location = New System.Drawing.Point(362, 242)
        Me.TxtEsito.MinimumSize = New System.Drawing.Size(0, 40)
        Me.TxtEsito.Multiline = True
        Me.TxtEsito.Name = "TxtEsito"
        Me.TxtEsito.ReadOnly = True
        Me.TxtEsito.Size = New System.Drawing.Size(137, 95)
        Me.TxtEsito.TabIndex = 98
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(361, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 95
        Me.Label10.Text = "matrix"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(361, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(131, 13)
        Me.Label5.TabIndex = 94
        Me.Label5.Text = "for your starting correlation"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(361, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 13)
        Me.Label4.TabIndex = 93
        Me.Label4.Text = "Input the number of assets"
        '
        'BtnRunPca
        '
        Me.BtnRunPca.Image = My.Resources.Resources.process_accept
        Me.BtnRunPca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRunPca.Location = New System.Drawing.Point(373, 207)
        Me.BtnRunPca.Name = "BtnRunPca"
        Me.BtnRunPca.Size = New System.Drawing.Size(115, 30)
        Me.BtnRunPca.TabIndex = 92
        Me.BtnRunPca.Text = "Matrix Validation"
        Me.BtnRunPca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRunPca.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GridFixedCorrel)
        Me.TabPage2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(507, 363)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Fixed Correlation matrix"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TextBox1)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(507, 363)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Spectral decomposition"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(5, 229)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(494, 126)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.VectorList1)
        Me.GroupBox1.Controls.Add(Me.EigenList1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(494, 188)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Original Correlation Matrix - Principal Component Analysis"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(84, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 103
        Me.Label7.Text = "Eigenvectors"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 102
        Me.Label6.Text = "Eigenvalues"
        '
        'PCA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 389)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PCA"
        Me.Text = "Correlation matrix validation"
        CType(Me.GridCorrel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridFixedCorrel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridCorrel As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents TxtNumOfAssets As TextBox
    Friend WithEvents BtnRunPca As Button
    Friend WithEvents GridFixedCorrel As DataGridView
    Friend WithEvents EigenList1 As ListBox
    Friend WithEvents VectorList1 As ListBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TxtEsito As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents BtnPaste As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label8 As Label
End Class
