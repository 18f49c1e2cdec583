<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManagePreferred
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManagePreferred))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.iGridItems = New EvteRio.Windows.iGridLib.iGrid()
        Me.CbPrefFile = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.AddRow = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.iGridItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(63, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(275, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Gestione delle liste di SICAV preferite"
        '
        'iGridItems
        '
        Me.iGridItems.Appearance = CType(1, EvteRio.Windows.iGridLib.iGControlPaintAppearance)
        Me.iGridItems.Location = New System.Drawing.Point(1, 57)
        Me.iGridItems.Name = "iGridItems"
        Me.iGridItems.Size = New System.Drawing.Size(614, 353)
        Me.iGridItems.TabIndex = 6
        '
        'CbPrefFile
        '
        Me.CbPrefFile.FormattingEnabled = True
        Me.CbPrefFile.Location = New System.Drawing.Point(102, 417)
        Me.CbPrefFile.Name = "CbPrefFile"
        Me.CbPrefFile.Size = New System.Drawing.Size(191, 21)
        Me.CbPrefFile.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 421)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Scegliere una lista"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "search_off.gif")
        Me.ImageList1.Images.SetKeyName(1, "search_12.gif")
        Me.ImageList1.Images.SetKeyName(2, "icon_expand.gif")
        Me.ImageList1.Images.SetKeyName(3, "remove_14.png")
        '
        'AddRow
        '
        Me.AddRow.Image = My.Resources.Resources.insert_row_24
        Me.AddRow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AddRow.Location = New System.Drawing.Point(481, 416)
        Me.AddRow.Name = "AddRow"
        Me.AddRow.Size = New System.Drawing.Size(115, 32)
        Me.AddRow.TabIndex = 22
        Me.AddRow.Text = "Inserisci nuovo"
        Me.AddRow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddRow.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources.add
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.Location = New System.Drawing.Point(295, 416)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(92, 23)
        Me.btnNew.TabIndex = 8
        Me.btnNew.Text = "Create New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.save_16
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(387, 416)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(76, 23)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "Save as"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.PrefInstr_48
        Me.PictureBox1.Location = New System.Drawing.Point(9, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ManagePreferred
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 466)
        Me.Controls.Add(Me.AddRow)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CbPrefFile)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.iGridItems)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ManagePreferred"
        Me.Text = "Liste personalizzate"
        CType(Me.iGridItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents iGridItems As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents btnSave As Button
    Friend WithEvents btnNew As Button
    Friend WithEvents CbPrefFile As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents AddRow As Button
End Class
