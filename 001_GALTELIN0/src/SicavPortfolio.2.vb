' Loads holdings from the "Posizioni gestito" sheet of a chosen Excel workbook into an array of
' ElmeliaSicavHoldings, then copies the rows that pass a filter into iGridSicav. Non-EUR NAVs are
' converted with a rate from YahooFunctions.EUR_FX_CrossRate. Excel is opened through Office
' interop and closed in a Finally block. The detail and look-through grids are emptied on each
' load.
Imports EvteRio.Windows.iGridLib
Imports GALTELIN._0.DataBaseFunctions
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop

Partial Public Class SicavPortfolio
    Inherits System.Windows.Forms.Form

    'Elmelia Irland PAC
    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles btnCarica.Click
        Dim TotHoldings(0) As ElmeliaSicavHoldings


        ' The load stops if the dialog is not confirmed or returns no file name.
        If OpenPortfolio.ShowDialog() <> DialogResult.OK Then Exit Sub
        If OpenPortfolio.FileName = "" Then Exit Sub

        Dim ext As String
        Dim ext_xlsx As String
        ' Both suffixes come from GetRightTxt, and the load goes on only if one of them equals
        ' "xls" or "xlsx".
        ext = DataBaseFunctions.GetRightTxt(OpenPortfolio.FileName, Len(OpenPortfolio.FileName) - 2)
        ext_xlsx = DataBaseFunctions.GetRightTxt(OpenPortfolio.FileName, Len(OpenPortfolio.FileName) - 3)
        If ext <> "xls" And ext_xlsx <> "xlsx" Then
            MsgBox("E' possibile caricare solo file con estensione .xls o .xlsx")
            Exit Sub
        End If

        Dim xlApp As New Excel.Application
        Dim xlWorkBookPlanOfAccount As Excel.Workbook
        Try
        xlWorkBookPlanOfAccount = xlApp.Workbooks.Open(OpenPortfolio.FileName)
        Dim xlwSheetPortfolio As Excel.Worksheet = xlWorkBookPlanOfAccount.Worksheets("Posizioni gestito")
        Dim PortfolioRange As Excel.Range = xlwSheetPortfolio.UsedRange()
        ' The array is sized to the used row count, one more than the data rows read below. With 5
        ' used rows, indices 0 to 3 are filled and index 4 keeps default values, which the display
        ' filter drops because its ISIN is empty.
        ReDim TotHoldings(PortfolioRange.Rows.Count - 1)

        Dim columnTipoMovimento As Object
        Dim irow As Integer
        ' Reading starts at the second row, so the first used row is never read, and column
        ' numbers count from the used range's first column.
        For irow = 2 To PortfolioRange.Rows.Count
            columnTipoMovimento = DirectCast(PortfolioRange.Cells(irow, 4), Excel.Range)
            TotHoldings(irow - 2).FndName = columnTipoMovimento.value

            columnTipoMovimento = DirectCast(PortfolioRange.Cells(irow, 5), Excel.Range)
            TotHoldings(irow - 2).ISIN = columnTipoMovimento.value

            columnTipoMovimento = DirectCast(PortfolioRange.Cells(irow, 8), Excel.Range)
            TotHoldings(irow - 2).FndCrncy = columnTipoMovimento.value

            columnTipoMovimento = DirectCast(PortfolioRange.Cells(irow, 9), Excel.Range)
            TotHoldings(irow - 2).FndQty = columnTipoMovimento.value

            columnTipoMovimento = DirectCast(PortfolioRange.Cells(irow, 10), Excel.Range)
            TotHoldings(irow - 2).UltimoNAV = columnTipoMovimento.value

            columnTipoMovimento = DirectCast(PortfolioRange.Cells(irow, 12), Excel.Range)
            ' A non-numeric cell leaves CostoMedio at its default value.
            If IsNumeric(columnTipoMovimento.value) Then TotHoldings(irow - 2).CostoMedio = columnTipoMovimento.value

        Next

        iGridSicav.Rows.Clear()
        For i As Integer = 0 To TotHoldings.GetUpperBound(0)
            ' A row is shown only if it has an ISIN, a currency and a quantity above 1, so a
            ' holding of exactly 1 share is not shown.
            If TotHoldings(i).ISIN <> "" And TotHoldings(i).FndCrncy <> "" And TotHoldings(i).FndQty > 1 Then
                Dim newRow As iGRow = iGridSicav.Rows.Add()
                newRow.Cells("Shares").Value = FormatNumber(TotHoldings(i).FndQty, 2)
                newRow.Cells("FundName").Value = TotHoldings(i).FndName
                newRow.Cells("FundIsin").Value = TotHoldings(i).ISIN
                newRow.Cells("FundCrncy").Value = TotHoldings(i).FndCrncy
                newRow.Cells("AvgCost").Value = TotHoldings(i).CostoMedio
                ' The workbook's NAV is in EUR: LastNAV shows it in the fund's currency, which the
                ' look-through divides by the same rate, and Amount stays in EUR.
                If TotHoldings(i).FndCrncy = "EUR" Then
                    newRow.Cells("LastNAV").Value = TotHoldings(i).UltimoNAV
                Else
                    newRow.Cells("LastNAV").Value = TotHoldings(i).UltimoNAV * YahooFunctions.EUR_FX_CrossRate("EUR", TotHoldings(i).FndCrncy)
                End If
                ' Amount uses the unconverted NAV, so 10 shares at 100 gives 1000 whatever the
                ' fund's currency.
                newRow.Cells("Amount").Value = TotHoldings(i).FndQty * TotHoldings(i).UltimoNAV
            End If
        Next
        ' Both grids are cleared so neither keeps data from a previous workbook.
        iGridDettaglio.Rows.Clear()
        GridLookThrough.Rows.Clear()

        'Rilascio componenti per apertura corretta...
        Finally
            ' This block also runs on error. The Nothing check covers a failed Open, and Quit ends
            ' the Excel instance started above.
            If xlWorkBookPlanOfAccount IsNot Nothing Then xlWorkBookPlanOfAccount.Close()
            xlApp.Quit()
        End Try
        ' This line is reached only when no exception escaped the load.
        btnPrintReport.Enabled = False

    End Sub

    Private Sub releaseObject(ByVal obj As Object)
    End Sub

End Class
