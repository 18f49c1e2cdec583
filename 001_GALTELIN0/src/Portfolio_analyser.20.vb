' Part of the portfolio analyser form that runs a back test from its button and prints a report
' through one shared PrintDocument. Printing only goes ahead when EFChart's first series is named
' BaseEF; otherwise the user is told there is no data.
Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.DataVisualization


Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    Private WithEvents docToPrint As New System.Drawing.Printing.PrintDocument
#Region "Private Variables"
#End Region
#Region "Methods"
    Private Sub btnBackTest_Click(sender As Object, e As EventArgs) Handles btnBackTest.Click
        PerformBackTest()
    End Sub
#End Region

    Private Sub btnPrintReport_Click_1(sender As Object, e As EventArgs) Handles btnPrintReport.Click

        If EFChart.Series(0).Name <> "BaseEF" Then
            MsgBox("No data to print", MsgBoxStyle.Information)
            Exit Sub
        End If
        PrintDialog1.AllowSomePages = True
        PrintDialog1.ShowHelp = True

        ' Attaching docToPrint means the printer and page choices made in the dialog apply when
        ' Print is called.
        PrintDialog1.Document = docToPrint

        ' Call ShowDialog
        Dim result As DialogResult = PrintDialog1.ShowDialog()


        ' If the dialog is cancelled, nothing is printed.
        If (result = DialogResult.OK) Then
            docToPrint.Print()
        End If
    End Sub
End Class
