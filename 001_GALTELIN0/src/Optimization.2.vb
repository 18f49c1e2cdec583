' Keeps green, grey and red circle images for suitability and power states, and a print document
' whose events the form can handle.
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private SuitableImg As System.Drawing.Image = My.Resources.circle_green10
    Private UnsuitableImg As System.Drawing.Image = My.Resources.circle_red10

    Private InactiveImg As System.Drawing.Image = My.Resources.circle_grey10

    ''' <summary>
    ''' The power images reuse the same three circle resources as the suitability images.
    ''' </summary>
    Private HiPower As System.Drawing.Image = My.Resources.circle_green10
    Private MediumPower As System.Drawing.Image = My.Resources.circle_grey10
    Private LowPower As System.Drawing.Image = My.Resources.circle_red10
    Private WithEvents docToPrint As New System.Drawing.Printing.PrintDocument

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs even if releasing the components throws, so the base form is always disposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
