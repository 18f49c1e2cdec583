' Loads fund holdings from a chosen Excel workbook into the iGridSicav grid through Excel interop.
' The click handler reads the first worksheet's used range into an array of ElmeliaSicavHoldings,
' one element per data row. If the grid already has rows, it asks whether to append or overwrite.
' It then adds only rows that pass the filter, clears the detail and look-through grids, and
' closes Excel in the Finally block.
Imports EvteRio.Windows.iGridLib
Imports System.Globalization.CultureInfo

Partial Public Class SicavPortfolio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds one spreadsheet row between reading the sheet and writing it to the grid.
    ''' </summary>
    Public Structure ElmeliaSicavHoldings
        Public ISIN As String
        Public FndName As String
        Public FndCrncy As String
        Public FndQty As Double
        Public CostoMedio As Double
        Public UltimoNAV As Double

    End Structure

    Private Sub btnDarta_Click(sender As Object, e As EventArgs) Handles btnDarta.Click
        Dim ExcelFile(0) As ElmeliaSicavHoldings
        If OpenPortfolio.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        If OpenPortfolio.FileName = "" Then Exit Sub

        Dim ExcA1 As Microsoft.Office.Interop.Excel.Application
        Dim ExcW1 As Microsoft.Office.Interop.Excel.Workbook
        Dim Ews1 As Microsoft.Office.Interop.Excel.Worksheet
        Dim Era1 As Microsoft.Office.Interop.Excel.Range
        Dim iFrow As Integer
        Dim Tobj As Object
        Dim Ext1 As String = DataBaseFunctions.GetRightTxt(OpenPortfolio.FileName, Len(OpenPortfolio.FileName) - 2)
        Dim Ext2 As String = DataBaseFunctions.GetRightTxt(OpenPortfolio.FileName, Len(OpenPortfolio.FileName) - 3)

        ' The file is rejected only when neither suffix taken from the file name matches.
        If Ext1 <> "xls" And Ext2 <> "xlsx" Then
            MsgBox("E' possibile caricare solo file con estensione .xls o .xlsx")
            Exit Sub
        End If

        ExcA1 = New Microsoft.Office.Interop.Excel.Application
        Try
        ExcW1 = ExcA1.Workbooks.Open(OpenPortfolio.FileName)
        Ews1 = ExcW1.Worksheets(1)
        Era1 = Ews1.UsedRange
        ' Sizes the array to Rows.Count elements, but the loop fills only Rows.Count - 1 of them.
        ' With 5 used rows, rows 2 to 5 fill indices 0 to 3, and index 4 keeps an empty ISIN so
        ' the filter below skips it.
        ReDim ExcelFile(Era1.Rows.Count - 1)

        ' Row 1 is treated as a header, so sheet row n goes to index n - 2.
        For iFrow = 2 To Era1.Rows.Count
            Tobj = Era1.Cells(iFrow, 3)                         'Fund Name
            ExcelFile(iFrow - 2).FndName = Tobj.value           'Fund Name
            Tobj = Era1.Cells(iFrow, 4)                         'Fund ISIN
            ExcelFile(iFrow - 2).ISIN = Tobj.value              'Fund ISIN
            Tobj = Era1.Cells(iFrow, 3)                         'Currency
            ' Currency is always set to EUR whatever the sheet holds, so the currency check below
            ' passes for every filled row.
            ExcelFile(iFrow - 2).FndCrncy = "EUR"
            Tobj = Era1.Cells(iFrow, 6)
            If IsNumeric(Tobj.value) Then
                ExcelFile(iFrow - 2).FndQty = Tobj.value        'Fund Quantity
            Else
                ExcelFile(iFrow - 2).FndQty = 0
            End If

            Tobj = Era1.Cells(iFrow, 7)                         'Ultimo NAV Disponibile
            If IsNumeric(Tobj.value) Then
                ExcelFile(iFrow - 2).UltimoNAV = Tobj.value
            Else
                ExcelFile(iFrow - 2).UltimoNAV = 0
            End If

        Next

        If iGridSicav.Rows.Count > 0 Then
            Dim AccodaSovr As String = "Scegliere 'SI' se si desidera ACCODARE queste posizioni a quelle già presenti nella lista" & vbCrLf
            AccodaSovr += "Scegliere 'NO' se queste posizioni devono SOVRASCRIVERE quelle già caricate"
            Dim Risp As DialogResult = MsgBox(AccodaSovr, MsgBoxStyle.YesNo, "Accodare i dati?")
            ' Answering Yes keeps the existing rows and appends the new ones after them.
            If Risp = Windows.Forms.DialogResult.No Then iGridSicav.Rows.Clear()
        End If

        For i = 0 To ExcelFile.GetUpperBound(0)
            ' Skips rows with no ISIN and rows whose quantity is 1 or less, which includes
            ' quantities that were not numeric and became 0.
            If ExcelFile(i).ISIN <> "" And ExcelFile(i).FndCrncy <> "" And ExcelFile(i).FndQty > 1 Then

                Dim Nr As iGRow = iGridSicav.Rows.Add
                Nr.Cells("Shares").Value = FormatNumber(ExcelFile(i).FndQty, 2)
                Nr.Cells("FundName").Value = ExcelFile(i).FndName
                Nr.Cells("FundIsin").Value = ExcelFile(i).ISIN
                Nr.Cells("FundCrncy").Value = ExcelFile(i).FndCrncy
                Nr.Cells("LastNAV").Value = ExcelFile(i).UltimoNAV
                ' Amount is the quantity times the last NAV, for example 100 × 12.5 = 1250.
                Nr.Cells("Amount").Value = ExcelFile(i).FndQty * ExcelFile(i).UltimoNAV
            End If
        Next

        iGridDettaglio.Rows.Clear()
        GridLookThrough.Rows.Clear()

        Finally
            ' ExcW1 is still Nothing if Open failed, so only an opened workbook is closed; Quit
            ' runs in every case so no Excel process is left behind.
            If ExcW1 IsNot Nothing Then ExcW1.Close()
            ExcA1.Quit()
        End Try
        ' Runs only when the load completes without an exception.
        btnPrintReport.Enabled = False


    End Sub


End Class
