<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class avviso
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Messaggio = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Messaggio
        '
        Me.Messaggio.AutoSize = True
        Me.Messaggio.Location = New System.Drawing.Point(10, 15)
        Me.Messaggio.MinimumSize = New System.Drawing.Size(255, 0)
        Me.Messaggio.Name = "Messaggio"
        Me.Messaggio.Size = New System.Drawing.Size(255, 13)
        Me.Messaggio.TabIndex = 0
        Me.Messaggio.Text = "Please wait..."
        '
        'avviso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 71)
        Me.Controls.Add(Me.Messaggio)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "avviso"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Messaggio As System.Windows.Forms.Label
End Class
