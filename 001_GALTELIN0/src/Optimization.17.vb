' Shows a print dialog allowing page ranges and help, then prints docToPrint only if the user
' confirms with OK.
Imports System.Drawing.Printing

Partial Public Class Optimization
    Inherits System.Windows.Forms.Form


    Private Sub btnPrintReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintReport.Click
        PrintDialog1.AllowSomePages = True
        PrintDialog1.ShowHelp = True
        ' Binding the document first makes the chosen printer and page range apply to docToPrint
        ' when it prints.
        PrintDialog1.Document = docToPrint
        Dim result As DialogResult = PrintDialog1.ShowDialog

        ' If the result is OK then print the document.
        If (result = DialogResult.OK) Then
            docToPrint.Print()
        End If
    End Sub

End Class
