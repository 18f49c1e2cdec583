' Reruns PtfSuitability whenever the suitability test button is clicked or the configuration or
' currency selection changes. The print-report button also reruns it first, then shows the print
' dialog bound to docToPrint and prints only if the user confirms.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports EvteRio.Windows.iGridLib
Imports System.Drawing.Printing
Imports System.Double


Partial Public Class OptimChild
    Inherits System.Windows.Forms.Form

    Private Sub btnSuitTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuitTest.Click
        PtfSuitability()
    End Sub

#Region " Print "

    ''' <summary>
    ''' Declared WithEvents so methods with Handles clauses can respond to its printing events; the
    ''' same instance serves every print.
    ''' </summary>
    Private WithEvents docToPrint As New PrintDocument
    Private Sub btnPrintReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintReport.Click
        ' Recalculating first makes the printout match the current combo selections.
        PtfSuitability()
        PrintDialog1.AllowSomePages = True
        PrintDialog1.ShowHelp = True
        PrintDialog1.Document = Me.docToPrint
        Dim result As DialogResult = PrintDialog1.ShowDialog()
        ' Cancelling skips printing, but the recalculation above has already run.
        If (result = DialogResult.OK) Then
            docToPrint.Print()
        End If
    End Sub

    Private Sub ComboConf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboConf.SelectedIndexChanged
        PtfSuitability()
    End Sub
    ''' <summary>
    ''' Like a configuration change, a currency change recalculates immediately.
    ''' </summary>
    Private Sub cb_Crncy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Crncy.SelectedIndexChanged
        PtfSuitability()
    End Sub
#End Region

End Class
