' Prints the holdings grid as a paged purchase list and manages saved asset allocations on the
' portfolio builder form. The print handler rebuilds every holding from the grid on each page call
' and keeps its page counter in a Static local between calls. The printing system keeps calling it
' until HasMorePages is False. The delete handler removes the allocation named in the text box and
' refreshes the list. The export handler loads the allocation selected in the list, computes
' portfolio return and volatility with the model chosen in ComboPrevisioni, and writes one Excel
' row per allocation line.
Imports System.Data.OleDb
Imports iGrid = EvteRio.Windows.iGridLib.iGrid
Imports EvteRio.Windows.iGridLib
Partial Public Class PortfolioBuilder
    Inherits System.Windows.Forms.Form

#Region "print report stuff"
    ''' <summary>
    ''' Runs once per printed page. Each call rebuilds its holdings array and drawing objects from
    ''' scratch and draws the rows for currentPage. It sets HasMorePages to ask for another call.
    ''' </summary>
    Private Sub document_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles docToPrint.PrintPage

        'implementazione pagine multipli
        Dim ast(GridHoldings.Rows.Count - 1) As PortfolioHolding
        For z As Integer = 0 To GridHoldings.Rows.Count - 1
            ast(z) = GetHoldingFromGrid(z)
        Next
        Dim config As UserSettings
        config = GetSavedUserSettings()

        Dim newFont1 As Font = New Font("Century Gothic", 28, FontStyle.Regular)
        Dim newFont2 As Font = New Font("Century Gothic", 20, FontStyle.Regular)
        Dim newFont3 As Font = New Font("Century Gothic", 16, FontStyle.Regular)
        Dim newFont4 As Font = New Font("Tahoma", 10, FontStyle.Regular)
        Dim newFont43 As Font = New Font("Tahoma", 8, FontStyle.Underline)
        Dim newFont5 As Font = New Font("Arial", 8, FontStyle.Regular)
        Dim newFont44 As Font = New Font("Tahoma", 8, FontStyle.Regular)
        Dim pn As New Pen(Brushes.DarkBlue)
        pn.Width = 1
        pn.DashStyle = Drawing2D.DashStyle.Solid
        Dim pd As New Pen(Brushes.DarkBlue)
        pd.Width = 1
        pd.DashStyle = Drawing2D.DashStyle.Dot
        Dim rightMargin As Integer = 1050
        Dim rightAligned As New StringFormat
        rightAligned.Alignment = StringAlignment.Far
        Dim centerAligned As New StringFormat
        centerAligned.Alignment = StringAlignment.Center


        ' Static keeps this counter between PrintPage calls on the same form. Page 0 gets the full
        ' header, and later pages get the continuation layout.
        Static currentPage As Integer = 0
        Dim pageBreak As Integer = 40
        Dim x As Integer = 120
        Dim start As Integer = 90

        ' The final -1 turns the page count into a zero-based index that can be compared with
        ' currentPage. Each page holds up to pageBreak (40) rows.
        Dim totPage As Integer = RoundUp((ast.GetUpperBound(0) + 1) / pageBreak) - 1
        'Logica di stamp per pagine
        Dim col1 As Integer = start + 0
        ' The columns start at x positions 90, 190, 400, 470, 610 and 680.
        Dim col2 As Integer = col1 + 100
        Dim col3 As Integer = col2 + 210
        Dim col4 As Integer = col3 + 70
        Dim col5 As Integer = col4 + 140
        Dim col6 As Integer = col5 + 70

        ' The first page draws a title block with the title, date, portfolio name, currency and
        ' total before the table. Its rows start lower than on the continuation pages.
        If currentPage = 0 Then

            e.Graphics.DrawString("List of instruments to buy", newFont2, Brushes.DarkBlue, start - 5, x)

            x = x + 35
            e.Graphics.DrawString(FormatDateTime(Today, DateFormat.ShortDate), newFont4,
                                  Brushes.DarkBlue, start, x)


            x = x + 25
            ' Draws a rule from x=90 to 720 (1050 minus 330) under the title and date.
            e.Graphics.DrawLine(pn, start, x, rightMargin - 330, x)
            x = x + 15
            e.Graphics.DrawString("Portfolio name " & PortfolioName.Text, newFont4, Brushes.DarkBlue, start, x)
            x = x + 20
            ' The reference currency comes from the first holding, so the grid needs at least one
            ' row when the first page prints.
            e.Graphics.DrawString("Reference currency " & ast(0).PtfCrncy, newFont4, Brushes.DarkBlue, start, x)
            x = x + 20
            e.Graphics.DrawString("Total portfolio amount " & FormatNumber(ptfVal.Text, 0) & " " & ast(0).PtfCrncy, newFont4, Brushes.DarkBlue, start, x)
            x = x + 45


            e.Graphics.DrawString("ISIN CODE", newFont43, Brushes.DarkBlue, col1, x)
            e.Graphics.DrawString("DESCRIPTION", newFont43, Brushes.DarkBlue, col2, x)
            e.Graphics.DrawString("CRNCY", newFont43, Brushes.DarkBlue, col3, x)
            e.Graphics.DrawString("TARGET AMOUNT", newFont43, Brushes.DarkBlue, col4, x)
            e.Graphics.DrawString("QTY*", newFont43, Brushes.DarkBlue, col5, x)
            e.Graphics.DrawString("TYPE", newFont43, Brushes.DarkBlue, col6, x)
            'PER LOGICA TABELLA
            x = x + 5
            ' Slices the page's rows: page p covers indices p*40 to p*40+39, capped at the last
            ' index. For example, with 85 holdings the third page (p=2) draws indices 80 to 84.
            For j As Integer = currentPage * pageBreak To Math.Min((currentPage + 1) * pageBreak - 1, ast.GetUpperBound(0))
                x = x + 18
                e.Graphics.DrawString(ast(j).AssetID, newFont5, Brushes.DarkBlue, col1, x)
                Dim res As String = ast(j).AssetName
                ' Keeps the description cell at 30 characters at most. A 35-character name becomes
                ' its first 27 characters plus "...", which is 30.
                If Len(ast(j).AssetName) > 30 Then
                    res = Mid(ast(j).AssetName, 1, 27) & "..."
                End If
                e.Graphics.DrawString(res, newFont5, Brushes.DarkBlue, col2, x)
                e.Graphics.DrawString(ast(j).AssetCrncy, newFont5, Brushes.DarkBlue, col3 + 3, x)
                ' Target amount is Qty times LastPriceAdj. Amounts from 0 to 9999 are rounded with
                ' 10 and larger ones with 100. A negative amount matches neither case, so its
                ' target amount cell stays blank.
                Select Case (ast(j).Qty * ast(j).LastPriceAdj)
                    Case 0 To 9999
                        ' Right-aligned at col4+90 (x=560), so the amounts line up on their right
                        ' edge under the TARGET AMOUNT header.
                        e.Graphics.DrawString(FormatNumber(RoundToNtens((ast(j).Qty * ast(j).LastPriceAdj), 10), 0) & " " &
                                              ast(j).PtfCrncy, newFont5, Brushes.DarkBlue, col4 + 90, x, rightAligned)
                    Case Is > 9999
                        e.Graphics.DrawString(FormatNumber(RoundToNtens((ast(j).Qty * ast(j).LastPriceAdj), 100), 0) & " " &
                                              ast(j).PtfCrncy, newFont5, Brushes.DarkBlue, col4 + 90, x, rightAligned)
                End Select
                ' Passing -1 to FormatNumber uses the regional default for decimal places. The
                ' quantity is right-aligned at x=640.
                e.Graphics.DrawString(FormatNumber(ast(j).Qty, -1), newFont5, Brushes.DarkBlue, col5 + 30, x, rightAligned)
                e.Graphics.DrawString(ast(j).AssetType, newFont5, Brushes.DarkBlue, col6 + 2, x)

            Next
            ' Each page prints the footnote for the asterisk on QTY* at a fixed y of 1000,
            ' whatever the number of rows above it.
            Dim y As Integer = 1000
            e.Graphics.DrawString("* Indicated quantity Is an estimation based on our lastly updated price information And applicable foreign exchange rate.", newFont5, Brushes.DarkBlue, col1, y)
            y = y + 18
            e.Graphics.DrawString("It Is to be intended as an indication And should be adjusted in order to match the 'TARGET AMOUNT' expressed in ", newFont5, Brushes.DarkBlue, col1 + 8, y)
            y = y + 18
            e.Graphics.DrawString("portfolio reference currency.", newFont5, Brushes.DarkBlue, col1 + 8, y)


        End If

        ' fine prima pagina
        ' seconda pagina
        If currentPage > 0 Then
            ' Continuation pages have no title block, so the header row sits higher: a note at 130
            ' and the column titles at 175.
            x = 130

            e.Graphics.DrawString("... continues from previous page", newFont4, Brushes.DarkBlue, start, x)
            x = x + 45


            e.Graphics.DrawString("ISIN CODE", newFont43, Brushes.DarkBlue, col1, x)
            e.Graphics.DrawString("DESCRIPTION", newFont43, Brushes.DarkBlue, col2, x)
            e.Graphics.DrawString("CRNCY", newFont43, Brushes.DarkBlue, col3, x)
            e.Graphics.DrawString("TARGET AMOUNT", newFont43, Brushes.DarkBlue, col4, x)
            e.Graphics.DrawString("QTY*", newFont43, Brushes.DarkBlue, col5, x)
            e.Graphics.DrawString("TYPE", newFont43, Brushes.DarkBlue, col6, x)
            'PER LOGICA TABELLA
            x = x + 5
            ' Uses the same slice as page 0, so page 1 starts at index 40.
            For j As Integer = currentPage * pageBreak To Math.Min((currentPage + 1) * pageBreak - 1, ast.GetUpperBound(0))
                x = x + 18
                e.Graphics.DrawString(ast(j).AssetID, newFont5, Brushes.DarkBlue, col1, x)
                Dim res As String = ast(j).AssetName
                If Len(ast(j).AssetName) > 30 Then
                    res = Mid(ast(j).AssetName, 1, 27) & "..."
                End If
                e.Graphics.DrawString(res, newFont5, Brushes.DarkBlue, col2, x)
                e.Graphics.DrawString(ast(j).AssetCrncy, newFont5, Brushes.DarkBlue, col3 + 3, x)

                Select Case (ast(j).Qty * ast(j).LastPriceAdj)
                    Case 0 To 9999
                        e.Graphics.DrawString(FormatNumber(RoundToNtens((ast(j).Qty * ast(j).LastPriceAdj), 10), 0) & " " &
                                              ast(j).PtfCrncy, newFont5, Brushes.DarkBlue, col4 + 90, x, rightAligned)
                    Case Is > 9999
                        e.Graphics.DrawString(FormatNumber(RoundToNtens((ast(j).Qty * ast(j).LastPriceAdj), 100), 0) & " " &
                                              ast(j).PtfCrncy, newFont5, Brushes.DarkBlue, col4 + 90, x, rightAligned)
                End Select
                e.Graphics.DrawString(FormatNumber(ast(j).Qty, -1), newFont5, Brushes.DarkBlue, col5 + 30, x, rightAligned)
                e.Graphics.DrawString(ast(j).AssetType, newFont5, Brushes.DarkBlue, col6 + 2, x)

            Next
            Dim y As Integer = 1000
            e.Graphics.DrawString("* Indicated quantity is an estimation based on our lastly updated price information and applicable foreign exchange rate.", newFont5, Brushes.DarkBlue, col1, y)
            y = y + 18
            e.Graphics.DrawString("It is to be intended as an indication and should be adjusted in order to match the 'TARGET AMOUNT' expressed in ", newFont5, Brushes.DarkBlue, col1 + 8, y)
            y = y + 18
            e.Graphics.DrawString("portfolio reference currency.", newFont5, Brushes.DarkBlue, col1 + 8, y)
        End If


        'condizioni multi pagina
        If currentPage < totPage Then
            'ho altre pagine da stampare
            e.HasMorePages = True
            ' Moves to the next slice before returning, so the next PrintPage call draws the next
            ' 40 rows.
            currentPage += 1 'mi preparo per la prossima pagina
        Else
            'ultima pagina
            e.HasMorePages = False
            ' Resetting currentPage to 0 makes the next print job start again with the first-page
            ' layout. Otherwise it would resume from the last page index.
            totPage = 0
            'mi preparo per la prossima sessione di stampa
            currentPage = 0
        End If

        ' All fonts, pens and formats are created on each page call, so they are released here at
        ' the end of each call.
        newFont1.Dispose()
        newFont2.Dispose()
        newFont3.Dispose()
        newFont4.Dispose()
        newFont43.Dispose()
        newFont5.Dispose()
        newFont44.Dispose()
        pn.Dispose()
        pd.Dispose()
        rightAligned.Dispose()
        centerAligned.Dispose()

    End Sub
#End Region


    ''' <summary>
    ''' Deletes the allocation named in txtPtfName after the user confirms. An empty name does
    ''' nothing.
    ''' </summary>
    Private Sub btnDelAA_Click(sender As Object, e As EventArgs) Handles btnDelAA.Click
        Dim aaName As String = txtPtfName.Text
        If aaName = "" Then
            Exit Sub
        End If
        Dim Msg As String, Response As DialogResult
        Msg = "Do you want to delete the following Asset Allocation?" & vbCr    ' Define message.
        Msg = Msg & aaName    ' Define message.
        ' Display message.
        Response = MsgBox(Msg, MsgBoxStyle.OkCancel, "Please confirm")
        ' Only Cancel keeps the allocation. OK goes on to the delete.
        If Response = DialogResult.Cancel Then    ' User chose No.
            MsgBox("Cancellation has not been performed", MsgBoxStyle.Information)
        Else    ' User chose Yes.
            ' After the delete, the form's fields and the allocation grid are cleared, and
            ' RefreshAaList reloads the list so the deleted name no longer shows.
            DeleteAssetAllocation(aaName)
            txtPtfDate.Text = ""
            txtPtfName.Text = ""
            iGridAA.Rows.Clear()
            RefreshAaList()
        End If

    End Sub


    ''' <summary>
    ''' Maps the forecast combo's position to the return-model code that XlsExport_Click passes to
    ''' GetPortfolioRetVol. Indexes 0 to 3 give QLYS, QLYSadj, LT and LTadj. Index 4, or any other
    ''' index including -1 when nothing is selected, gives NSF.
    ''' </summary>
    Private Function GetSelectedRefReturn() As String
        Dim tgtRet As String = "NSF"
        If ComboPrevisioni.SelectedIndex = 0 Then 'quotesys
            tgtRet = "QLYS"
        End If
        If ComboPrevisioni.SelectedIndex = 1 Then 'quotesys
            tgtRet = "QLYSadj"
        End If
        If ComboPrevisioni.SelectedIndex = 2 Then 'legge
            tgtRet = "LT"
        End If
        If ComboPrevisioni.SelectedIndex = 3 Then 'legge
            tgtRet = "LTadj"
        End If
        If ComboPrevisioni.SelectedIndex = 4 Then 'zero
            tgtRet = "NSF"
        End If
        Return tgtRet
    End Function


    ''' <summary>
    ''' Exports the allocation selected in listOfAA to a new Excel workbook. Nothing happens when
    ''' the list has no selection.
    ''' </summary>
    Private Sub XlsExport_Click(sender As Object, e As EventArgs) Handles XlsExport.Click
        Dim config As UserSettings
        config = GetSavedUserSettings()
        If listOfAA.SelectedIndex = -1 Then Exit Sub
        Dim AAName As String = listOfAA.SelectedItem.ToString
        ' Loads the saved lines for that allocation name, using the path and file stored in the
        ' user settings.
        Dim SavedAA() As SavedAssetAllocation = GetSelectedAA(AAName, config.EfaaPath, config.EfaaFile)
        ' One AssetAllocation per saved line, copied field by field. Some fields change name on
        ' the way, such as MktCode to MktCodes and WghSign to WghSigns.
        Dim aaDeployed(SavedAA.GetUpperBound(0)) As AssetAllocation

        For i As Integer = 0 To SavedAA.GetUpperBound(0)

            aaDeployed(i).AssetClass = SavedAA(i).AssetClass
            aaDeployed(i).Curncy = SavedAA(i).Curncy
            aaDeployed(i).ExpRet12m = SavedAA(i).ExpRet12m
            aaDeployed(i).ExpSigma12m = SavedAA(i).ExpSigma12m
            aaDeployed(i).GeoArea = SavedAA(i).GeoArea
            aaDeployed(i).Leverage = SavedAA(i).Leverage
            aaDeployed(i).MktCodes = SavedAA(i).MktCode
            aaDeployed(i).MktName = SavedAA(i).MktName
            aaDeployed(i).WghSigns = SavedAA(i).WghSign
            aaDeployed(i).WghValues = SavedAA(i).WghValue
        Next

        ' Computes the return and volatility once for the whole allocation. The same two values
        ' are repeated in columns 12 and 13 of every data row.
        Dim result As MarkowOpt = GetPortfolioRetVol(aaDeployed, GetSelectedRefReturn)

        '''' start export

        Dim excelApp As Microsoft.Office.Interop.Excel.Application
        Dim excelBook As Microsoft.Office.Interop.Excel.Workbook
        Dim excelSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim excelCell As Microsoft.Office.Interop.Excel.Range

        ' CreateObject starts a new Excel instance through COM late binding. The Interop types are
        ' used only to hold the references.
        excelApp = CreateObject("Excel.Application")

        excelApp.Visible = True

        excelBook = excelApp.Workbooks.Add

        excelSheet = excelBook.ActiveSheet

        ' Row 1 holds the 13 column titles in columns A to M. The data rows start at row 2.
        For i As Integer = 0 To SavedAA.GetUpperBound(0)

            With excelSheet
                .Cells(1, 1).Value = "Creation Date"
                .Cells(1, 2).Value = "AA Name"
                .Cells(1, 3).Value = "MktCode"
                .Cells(1, 4).Value = "Market name"
                .Cells(1, 5).Value = "Asset Class"
                .Cells(1, 6).Value = "Crncy"
                .Cells(1, 7).Value = "Area"
                .Cells(1, 8).Value = "Lev"
                .Cells(1, 9).Value = "Weight"
                .Cells(1, 10).Value = "Mkt1yRet"
                .Cells(1, 11).Value = "Mkt1yVol"
                .Cells(1, 12).Value = "Ptf1yRet"
                .Cells(1, 13).Value = "Ptf1yVol"
            End With
        Next

        ' Title cells A1:M1 are bold Arial 8 and centered. Body cells A2:M1000 are plain Arial 8.
        With excelSheet.Range(("A1"), ("M1")) 'format title row
            .Font.Bold = True
            .Font.Name = "Arial"
            .Font.Size = 8
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        End With
        With excelSheet.Range(("A2"), ("M1000")) 'format body rows
            .Font.Bold = False
            .Font.Name = "Arial"
            .Font.Size = 8
        End With

        For i As Integer = 0 To SavedAA.GetUpperBound(0)

            With excelSheet
                .Cells(i + 2, 1).value = FormatDateTime(SavedAA(i).AA_date, DateFormat.ShortDate)
                .Cells(i + 2, 2).value = SavedAA(i).AA_name
                .Cells(i + 2, 3).value = SavedAA(i).MktCode
                .Cells(i + 2, 4).value = SavedAA(i).MktName
                .Cells(i + 2, 5).value = SavedAA(i).AssetClass
                .Cells(i + 2, 6).value = SavedAA(i).Curncy
                .Cells(i + 2, 7).value = SavedAA(i).GeoArea
                .Cells(i + 2, 8).value = SavedAA(i).Leverage
                ' The weight is written as a signed number. For example, sign -1 and value 0.15
                ' give -0.15.
                .Cells(i + 2, 9).value = SavedAA(i).WghSign * SavedAA(i).WghValue
                .Cells(i + 2, 10).value = SavedAA(i).ExpRet12m
                .Cells(i + 2, 11).value = SavedAA(i).ExpSigma12m
                .Cells(i + 2, 12).value = result.ExpRet12m
                .Cells(i + 2, 13).value = result.ExpVol12m
            End With
        Next
        excelCell = excelSheet.Range(("A1"), ("M1"))

        ' Autofits the whole columns A to M after the data is written, so the widths fit the
        ' longest value in each column.
        excelCell.EntireColumn.AutoFit()
        excelApp.Visible = True
        ' UserControl keeps Excel open for the user after this method ends. The local references
        ' are then dropped, and the workbook stays open.
        excelApp.UserControl = True

        excelCell = Nothing
        excelSheet = Nothing
        excelBook = Nothing
    End Sub

End Class
