Imports Microsoft.Office.Interop

' The Excel stand-in (stubs/Excel) driven as the exports and the SICAV imports drive it: the exports
' write a new workbook shown to the user (saved under ~/Documents), the imports open it again.
Public Class ExcelTests
    ''' <summary>
    ''' Folder where the exports' new workbooks appear as Excel-*.xlsx files.
    ''' </summary>
    Private ReadOnly docs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Documents")

    ' Writes a header and three rows from rowAt/colAt as the exports do and returns the file Excel shows.
    Private Function Export(rowAt As Integer, colAt As Integer) As String
        ' Creating the folder first keeps GetFiles from throwing when the folder does not exist
        ' yet.
        Directory.CreateDirectory(docs)
        ' The files listed before the export let the new workbook be found by difference
        ' afterwards.
        Dim before = Directory.GetFiles(docs, "Excel-*.xlsx")
        Dim xls As Excel.Application = CreateObject("Excel.Application")
        xls.Visible = True
        Dim Wk As Excel.Workbook = xls.Workbooks.Add
        Dim shX As Excel.Worksheet = Wk.ActiveSheet
        shX.Cells(rowAt, colAt).Value = "Fund"
        shX.Cells(rowAt, colAt + 1).Value = "Units"
        For i As Integer = 1 To 3
            shX.Cells(rowAt + i, colAt).value = "Fund " & i
            shX.Cells(rowAt + i, colAt + 1).value = i * 1.5
        Next
        ' The header formatting always covers A1:M1 and the autofit always covers columns A to K,
        ' whatever rowAt and colAt are.
        With shX.Range("A1", "M1")
            .Font.Bold = True
            .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        End With
        shX.Range("A1", "K1").EntireColumn.AutoFit()
        xls.UserControl = True
        ' Single throws unless exactly one new workbook appeared during this export.
        Return Directory.GetFiles(docs, "Excel-*.xlsx").Except(before).Single()
    End Function

    <Fact>
    Public Sub WrittenWorkbookReadsBackSameCells()
        ' Export(1, 1) puts the header in row 1, columns A and B, so the data sits in rows 2 to 4.
        Dim file = Export(1, 1)
        Try
            Dim xlApp As New Excel.Application
            Dim wb As Excel.Workbook = xlApp.Workbooks.Open(file)
            Dim ws As Excel.Worksheet = wb.Worksheets("Sheet1")
            Dim cell As Object = ws.Cells(1, 2)
            Assert.Equal("Units", cell.value)
            For i As Integer = 1 To 3
                cell = ws.Cells(i + 1, 1)
                Assert.Equal("Fund " & i, cell.value)
                cell = ws.Cells(i + 1, 2)
                ' The Units values are 1.5, 3 and 4.5 and come back as numbers, not text.
                Assert.Equal(i * 1.5, cell.Value)
            Next
            cell = ws.Cells(5, 1)
            ' Row 5 lies past the last data row, so its cell holds no value.
            Assert.Null(cell.value)
            wb.Close()
            xlApp.Quit()
        Finally
            ' Deleting in Finally removes the workbook even when an assertion fails.
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub UsedRangeCountsHeaderAndThreeRowsFromItsTopLeft()
        ' Export(3, 2) puts the header at row 3, column B, so the used range starts there and the
        ' formatted row 1 is not counted.
        Dim file = Export(3, 2)
        Try
            Dim xlApp As New Excel.Application
            Dim wb As Excel.Workbook = xlApp.Workbooks.Open(file)
            Dim ws As Excel.Worksheet = wb.Worksheets(1)
            Dim rng As Excel.Range = ws.UsedRange
            Assert.Equal(4, rng.Rows.Count)
            Dim cell As Object = rng.Cells(1, 1)
            Assert.Equal("Fund", cell.value)
            cell = rng.Cells(4, 2)
            ' Cell (4, 2) of the range is the third data row's Units: 3 * 1.5 = 4.5.
            Assert.Equal(4.5, cell.value)
            wb.Close()
            xlApp.Quit()
        Finally
            IO.File.Delete(file)
        End Try
    End Sub
End Class
