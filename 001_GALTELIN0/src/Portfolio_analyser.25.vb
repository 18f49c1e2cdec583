' Supports the portfolio analysis form in three ways: it builds, edits and saves a fund's
' replication benchmark in GrigliaBenchmark, it opens related child windows for the fund, and it
' expands or collapses the foreign-stock search panel. Benchmark rows reach the grid in one of two
' ways: btnAddMarket adds them by hand, or SendFndBenchToGrid fills them after BgWorker has stored
' a fetched result in the shared FundBenchmark field. Cell edits normalise weights and look up
' market codes. The save button then validates the rows, encodes them through DataBaseFunctions
' and hands the lines to SaveFndBench, which rewrites the benchmark file through a temporary copy.
' Every grid handler depends on the column keys Remove, Weight, MktName and MktCode.
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Math
Imports System.ComponentModel
Imports EvteRio
Imports EvteRio.Windows
Imports EvteRio.Windows.iGridLib
Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When PublicFunctions.isFormOpened reports the analyzer window open, the new instance is
    ''' closed and OpenAgainFundAnalyzer builds and shows a fresh instance with the same fund
    ''' inputs.
    ''' </summary>
    Private Sub btnOpenFundAnalyzer_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenFundAnalyzer.Click
        Dim testform As New SicavOnline
        If PublicFunctions.isFormOpened(testform) Then
            testform.Close()
            OpenAgainFundAnalyzer()
            Exit Sub
        End If

        ' Currency is passed only when it is exactly 3 characters and the ISIN only when it is
        ' exactly 12. Otherwise the new form keeps its own default values for these properties.
        If Len(txtFndCrncy.Text) = 3 Then testform.FndCRNCY = txtFndCrncy.Text
        If Len(txtFndIsin.Text) = 12 Then testform.FndISIN = txtFndIsin.Text
        testform.MdiParent = frmMain
        testform.Show()

    End Sub
    ''' <summary>
    ''' Repeats the opening steps of btnOpenFundAnalyzer_Click without the already-open check, so it
    ''' always shows a new child of frmMain.
    ''' </summary>
    Private Sub OpenAgainFundAnalyzer()

        Dim testform As New SicavOnline
        If Len(txtFndCrncy.Text) = 3 Then testform.FndCRNCY = txtFndCrncy.Text
        If Len(txtFndIsin.Text) = 12 Then testform.FndISIN = txtFndIsin.Text
        testform.MdiParent = frmMain
        testform.Show()
    End Sub

    ''' <summary>
    ''' The share count and the last price both feed the equity amounts, so either change triggers a
    ''' recalculation.
    ''' </summary>
    Private Sub NumOfShares_TextChanged(sender As System.Object, e As System.EventArgs) Handles NumOfShares.TextChanged
        UpdateEqtyAmounts()
    End Sub

    ''' <summary>
    ''' gridResults_Click sets this label after fetching a price, so choosing a stock also
    ''' recalculates the equity amounts through this handler.
    ''' </summary>
    Private Sub lblLastPrice_TextChanged(sender As Object, e As EventArgs) Handles lblLastPrice.TextChanged
        UpdateEqtyAmounts()
    End Sub

    ''' <summary>
    ''' A click anywhere in the Remove column asks for confirmation and names the row's market. Only
    ''' OK removes the current row; Cancel leaves the grid unchanged.
    ''' </summary>
    Private Sub GrigliaBenchmark_CellClick(sender As Object, e As EvteRio.Windows.iGridLib.iGCellClickEventArgs) Handles GrigliaBenchmark.CellClick
        If GrigliaBenchmark.CurCell.ColKey = "Remove" Then
            Dim answ As DialogResult
            Dim msgString As String = ""
            msgString = GrigliaBenchmark.Cells(GrigliaBenchmark.CurRow.Index, "MktName").Value
            msgString = "Rimuovere il mercato '" & msgString & "' dalla lista?"
            answ = MsgBox(msgString, MsgBoxStyle.OkCancel, "Si prega di confermare")
            If answ = DialogResult.OK Then
                GrigliaBenchmark.Rows.RemoveAt(GrigliaBenchmark.CurRow.Index)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validation runs in a fixed order: the grid must have rows, then every row needs a MktCode,
    ''' then every weight must be non-zero. Any failure shows a message and exits before anything is
    ''' encoded or written.
    ''' </summary>
    Private Sub btnSaveFndBench_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveFndBench.Click

        Dim nRows, iRow As Integer
        Dim BenchmarkList() As BenchMarksList
        Dim BenchMarkToSave() As String

        If GrigliaBenchmark.Rows.Count = 0 Then
            MsgBox("Aggiungere almeno un mercato di replica", MsgBoxStyle.OkOnly, "Benchmark non salvato")
            Exit Sub
        Else

            For iRow = 0 To GrigliaBenchmark.Rows.Count - 1
                ' MktCode is normally filled by AfterCommitEdit from the chosen market name, so an
                ' empty code means a row has no resolved market.
                If GrigliaBenchmark.Cells(iRow, "MktCode").Text = "" Then
                    MsgBox("Definire correttamente tutti i componenti del benchmark", MsgBoxStyle.OkOnly, "Benchmark non salvato")
                    Exit Sub
                End If
            Next

            nRows = GrigliaBenchmark.Rows.Count
            ReDim BenchmarkList(0 To nRows - 1)

            For iRow = 0 To GrigliaBenchmark.Rows.Count - 1
                ' Every element carries the same fund identity, taken from the labels rather than
                ' the text boxes, so the saved benchmark belongs to the fund currently shown in
                ' the labels.
                BenchmarkList(iRow).AssetID = lblFndIsin.Text
                BenchmarkList(iRow).AssetName = lblFndName.Text
                BenchmarkList(iRow).AssetCrncy = lblFndCrncy.Text
                BenchmarkList(iRow).CurrBenchCode = GrigliaBenchmark.Cells(iRow, "MktCode").Value.ToString
                ' The % sign is stripped and the rest is converted implicitly to a number before
                ' dividing by 100. For example, "25.00%" becomes 25.00 / 100 = 0.25. Text that
                ' cannot convert raises an exception at this point.
                BenchmarkList(iRow).CurrBenchWgh = Replace(GrigliaBenchmark.Cells(iRow, "Weight").Text, "%", "") / 100
                ' CurrBenchNum is the 1-based position and NumOfBenchs the row total, both as
                ' strings. The second of three rows gets "2" and "3".
                BenchmarkList(iRow).CurrBenchNum = (iRow + 1).ToString
                BenchmarkList(iRow).NumOfBenchs = nRows.ToString
                ' The weight check runs inside the build loop, so one zero weight in any row stops
                ' the save. The weights are not checked to add up to 1.
                If BenchmarkList(iRow).CurrBenchWgh = 0 Then
                    MsgBox("Assegnare un peso maggiore di zero a tutti i mercati", MsgBoxStyle.OkOnly, "Benchmark non salvato")
                    Exit Sub
                End If
            Next

            ' Each returned string becomes one line of the file. SaveFndBench parses element 0 to
            ' learn which fund and currency the new lines replace.
            BenchMarkToSave = DataBaseFunctions.EncodeBenchmarkDefinition(BenchmarkList)

            SaveFndBench(BenchMarkToSave)
        End If
    End Sub
    ''' <summary>
    ''' Runs after a cell edit is accepted. A new market name is resolved to its code, and a new
    ''' weight is rewritten as a formatted percentage.
    ''' </summary>
    Private Sub GrigliaBenchmark_AfterCommitEdit(sender As System.Object, e As EvteRio.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles GrigliaBenchmark.AfterCommitEdit

        If GrigliaBenchmark.CurCell.ColKey = "MktName" Then
            GrigliaBenchmark.CurRow.Cells("MktCode").Value = PublicFunctions.GetMktCode(GrigliaBenchmark.CurRow.Cells("MktName").Text)
        End If

        If GrigliaBenchmark.CurCell.ColKey = "Weight" Then
            Dim workstr As String
            workstr = GrigliaBenchmark.CurRow.Cells("Weight").Text
            If workstr <> "" Then
                workstr = Replace(workstr, "%", "")
                Dim percValue As Double
                percValue = PublicFunctions.FixDecimalPoint(workstr)
                ' Values above 1 in absolute value are read as percentages, so "25" becomes 0.25
                ' and "-30" becomes 0.3. Values within [-1, 1] are kept as fractions, so "0.25"
                ' stays 0.25 and "1" means 100%.
                If Math.Abs(percValue) > 1 Then percValue = Math.Abs(percValue) / 100
                ' A weight of exactly 1 shows as "100%" with no decimals. Any other weight gets
                ' one decimal, so 0.25 shows as "25.0%".
                If percValue = 1 Then
                    GrigliaBenchmark.CurRow.Cells("Weight").Value = FormatPercent(percValue, 0)
                Else
                    GrigliaBenchmark.CurRow.Cells("Weight").Value = FormatPercent(percValue, 1)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds one empty row to the grid. If the grid has no rows yet, the column layout is rebuilt
    ''' first, matching SendFndBenchToGrid apart from column widths and the Weight format string.
    ''' </summary>
    Private Sub btnAddMarket_Click(sender As System.Object, e As System.EventArgs) Handles btnAddMarket.Click

        Dim DropDownMkts As New iGDropDownList
        ' BuildMktsList supplies the drop-down of market names attached to the MktName column.
        DropDownMkts = BuildMktsList()

        With GrigliaBenchmark
            If .Rows.Count = 0 Then

                .Header.Visible = False
                .RowHeader.Visible = False
                .Cols.Clear()
                .Rows.Clear()
                .BorderStyle = iGBorderStyle.None
                .RowHeader.Visible = False
                .GridLines.Horizontal.DashStyle = Drawing2D.DashStyle.Solid
                .GridLines.Horizontal.Width = 1
                .GridLines.Horizontal.Color = Color.LightGray
                .GridLines.Vertical.Width = 1
                .GridLines.Vertical.Color = Color.LightGray
                .BackColor = Color.LightYellow
                .BorderStyle = iGBorderStyle.None

                With .Cols.Add
                    .CellStyle.ImageList = ImageList1
                    .CellStyle.BackColor = Color.White
                    .CellStyle.SingleClickEdit = iGBool.False
                    .CellStyle.ReadOnly = iGBool.True
                    .Width = 20
                    .CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
                    .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                    .Key = "Remove"
                End With

                With .Cols.Add
                    .Width = 45
                    .CellStyle.SingleClickEdit = iGBool.True
                    .CellStyle.Type = iGCellType.Text
                    .CellStyle.TextAlign = iGContentAlignment.MiddleRight
                    .Key = "Weight"
                End With

                With .Cols.Add
                    .Width = 195
                    .CellStyle.DropDownControl = DropDownMkts
                    .CellStyle.SingleClickEdit = iGBool.True
                    .CellStyle.Type = iGCellType.Text
                    .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                    .CellStyle.ReadOnly = iGBool.False
                    .Key = "MktName"
                End With

                With .Cols.Add
                    .Width = 50
                    .CellStyle.SingleClickEdit = iGBool.True
                    .CellStyle.Type = iGCellType.Text
                    .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                    .CellStyle.ReadOnly = iGBool.False
                    .Key = "MktCode"
                End With

                With .Rows.Add
                    .AutoHeight()
                    .Cells("Remove").ImageList = ImageList1
                    ' Image 33 of ImageList1 is the icon for the Remove column, which
                    ' GrigliaBenchmark_CellClick uses to delete rows.
                    .Cells("Remove").ImageIndex = 33
                    .Cells("MktName").SingleClickEdit = iGBool.True
                End With
            Else

                With .Rows.Add
                    .AutoHeight()
                    .Cells("Remove").ImageList = ImageList1
                    .Cells("Remove").ImageIndex = 33
                    .Cells("MktName").SingleClickEdit = iGBool.True
                End With
            End If
        End With

    End Sub
    ''' <summary>
    ''' Copies every line of the existing benchmark file into a "_temp" file, except the lines the
    ''' new definition replaces. It then appends the new lines and renames the temp file to
    ''' FndbPath\FndbFile.
    ''' </summary>
    Private Sub SaveFndBench(ByVal BenchToSave() As String)

        Dim UserSettings As UserSettings
        Dim FileSaved As StreamWriter
        Dim OriginalFile As StreamReader
        Dim SavedName As String
        Dim nLine As Integer
        Dim ParsedBench, ParsedLine As BenchMarksList

        UserSettings = DataBaseFunctions.GetSavedUserSettings
        ' The temp file is opened before the existence checks, so every early exit below has to
        ' close it.
        FileSaved = New IO.StreamWriter(UserSettings.FndbPath & "\" & UserSettings.FndbFile & "_temp")
        SavedName = UserSettings.FndbPath & "\" & UserSettings.FndbFile

        ' If the default file is missing, Yes offers a file picker. No closes and exits. Cancel,
        ' or closing the picker, leaves SavedName pointing at the missing file, so the next check
        ' exits.
        If My.Computer.FileSystem.FileExists(SavedName) = False Then
            Dim answer As DialogResult
            answer = MessageBox.Show("Si desidera cercare nel disco locale?", "File Default.fndb non trovato", MessageBoxButtons.YesNoCancel)
            If answer = DialogResult.Yes AndAlso OpenFileCldb.ShowDialog() = DialogResult.OK Then SavedName = OpenFileCldb.FileName
            If answer = DialogResult.No Then
                FileSaved.Close()
                Exit Sub
            End If
        End If

        'Leggi riga per riga il file originario
        If My.Computer.FileSystem.FileExists(SavedName) Then
            OriginalFile = New System.IO.StreamReader(SavedName)
        Else
            FileSaved.Close()
            Exit Sub
        End If

        Dim strLine As String
        ' The fund identity used for matching comes from the first new line, since all new lines
        ' share the same AssetID and AssetCrncy.
        ParsedBench = DataBaseFunctions.ParseBenchmarkDefinition(BenchToSave(0))
        Do While OriginalFile.EndOfStream = False
            strLine = OriginalFile.ReadLine

            'Verifica che la data sia diversa e scarta la riga che verrà sostituita
            ParsedLine = DataBaseFunctions.ParseBenchmarkDefinition(strLine)
            ' Only lines dated today for the same AssetID and AssetCrncy are dropped. Saving twice
            ' on one day keeps just the second definition, while saves from earlier days remain in
            ' the file.
            If ParsedLine.RefDate = Today And ParsedLine.AssetID = ParsedBench.AssetID And ParsedLine.AssetCrncy = ParsedBench.AssetCrncy Then

            Else
                FileSaved.WriteLine(strLine)
            End If
        Loop
        OriginalFile.Close()
        OriginalFile.Dispose()

        'Scrivi le nuove definizioni del fondo
        For nLine = 0 To BenchToSave.GetUpperBound(0)
            FileSaved.WriteLine(BenchToSave(nLine))
        Next
        OriginalFile.Close()
        FileSaved.Close()

        ' A file picked elsewhere is only read: the result goes to FndbPath\FndbFile.
        If SavedName = UserSettings.FndbPath & "\" & UserSettings.FndbFile Then My.Computer.FileSystem.DeleteFile(SavedName)
        ' RenameFile takes a bare file name, so the temp file keeps its folder and becomes
        ' FndbFile in FndbPath. When a different file was picked, the default file was already
        ' missing, so the new name is free.
        My.Computer.FileSystem.RenameFile(UserSettings.FndbPath & "\" & UserSettings.FndbFile & "_temp", UserSettings.FndbFile)

        MsgBox("Benchmark di replica salvato con successo")
    End Sub
    ''' <summary>
    ''' Runs before an edit is accepted. It warns when the new text matches the market name of
    ''' another row.
    ''' </summary>
    Private Sub GrigliaBenchmark_BeforeCommitEdit(sender As System.Object, e As EvteRio.Windows.iGridLib.iGBeforeCommitEditEventArgs) Handles GrigliaBenchmark.BeforeCommitEdit


        Dim current As Integer
        current = GrigliaBenchmark.CurRow.Index
        For iRow = 0 To GrigliaBenchmark.Rows.Count - 1
            ' The row being edited is skipped, so committing the same name again does not raise
            ' the warning.
            If iRow = current Then Continue For
            ' Each other row's market name is compared with the new name being committed.
            If e.NewText = GrigliaBenchmark.Cells(iRow, "MktName").Text Then
                ' The warning is shown for each matching row; the handler does not change e.
                MsgBox("Mercato già incluso nel benchmark", MsgBoxStyle.OkCancel, "Aggiornamento non riuscito")
            End If
        Next

    End Sub
    Sub DetermineFundBench()

    End Sub
    ''' <summary>
    ''' Called when the background fetch completes. It clears the grid, rebuilds the four columns
    ''' and adds one row per element of FundBenchmark.
    ''' </summary>
    Sub SendFndBenchToGrid()

        If IsNothing(FundBenchmark) Then Exit Sub

        Dim BenchMarksList As ListOfBenchmarks()

        BenchMarksList = FundBenchmark.Clone

        Dim DropDownMkts As New iGDropDownList
        DropDownMkts = BuildMktsList()

        With GrigliaBenchmark
            .Header.Visible = False
            .RowHeader.Visible = False
            .Cols.Clear()
            .Rows.Clear()
            .BorderStyle = iGBorderStyle.None
            .RowHeader.Visible = False
            .GridLines.Horizontal.DashStyle = Drawing2D.DashStyle.Solid
            .GridLines.Horizontal.Width = 1
            .GridLines.Horizontal.Color = Color.LightGray
            .GridLines.Vertical.Width = 1
            .GridLines.Vertical.Color = Color.LightGray
            .BackColor = Color.LightYellow
            .BorderStyle = iGBorderStyle.None

            With .Cols.Add
                .CellStyle.ImageList = ImageList1
                .CellStyle.BackColor = Color.White
                .CellStyle.SingleClickEdit = iGBool.False
                .CellStyle.ReadOnly = iGBool.True
                .Width = 20
                .CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .Key = "Remove"
            End With

            With .Cols.Add
                .Width = 50
                .CellStyle.SingleClickEdit = iGBool.True
                ' The Weight cell stores the raw fraction and displays it through this format, so
                ' 0.25 shows as "25.00%". On save, that text loses its % and is divided by 100,
                ' which gives back 0.25.
                .CellStyle.FormatString = "{0:#.00%}"
                .CellStyle.Type = iGCellType.Text
                .CellStyle.TextAlign = iGContentAlignment.MiddleRight
                .Key = "Weight"
            End With

            With .Cols.Add
                .Width = 200
                .CellStyle.DropDownControl = DropDownMkts
                .CellStyle.SingleClickEdit = iGBool.True
                .CellStyle.Type = iGCellType.Text
                .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                .CellStyle.ReadOnly = iGBool.False
                .Key = "MktName"
            End With

            With .Cols.Add
                .Width = 50
                .CellStyle.SingleClickEdit = iGBool.True
                .CellStyle.Type = iGCellType.Text
                .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                .CellStyle.ReadOnly = iGBool.False
                .Key = "MktCode"
            End With

            ' Rows are added only when the first element has a market name and a positive weight.
            ' Otherwise the grid keeps its columns but no rows, and a save is then refused.
            ' Elements after the first are not checked.
            If BenchMarksList(0).MktName <> "" And BenchMarksList(0).MktWgh > 0 Then
                For nRow = 0 To BenchMarksList.GetUpperBound(0)
                    With .Rows.Add
                        .AutoHeight()
                        .Cells("Remove").ImageList = ImageList1
                        .Cells("Remove").ImageIndex = 33
                        .Cells("Weight").Value = BenchMarksList(nRow).MktWgh
                        .Cells("MktName").Value = BenchMarksList(nRow).MktName
                        .Cells("MktCode").Value = BenchMarksList(nRow).MktCode
                    End With
                Next
            End If

        End With

    End Sub
    ''' <summary>
    ''' Returns True only when the category is an exact, case-sensitive match for one of the 21
    ''' listed names. Any other value, including an empty string, returns False.
    ''' </summary>
    Function isEquityToBeReallocated(ByVal MornCategory As String) As Boolean

        isEquityToBeReallocated = False
        If MornCategory = "Azionari Altro" Then isEquityToBeReallocated = True
        If MornCategory = "Azionari ASEAN" Then isEquityToBeReallocated = True
        If MornCategory = "Azionari Internazionali Flex Cap" Then isEquityToBeReallocated = True
        If MornCategory = "Azionari Internazionali Large Cap Blend" Then isEquityToBeReallocated = True
        If MornCategory = "Azionari Internazionali Large Cap Growth" Then isEquityToBeReallocated = True
        If MornCategory = "Azionari Internazionali Large Cap Value" Then isEquityToBeReallocated = True
        If MornCategory = "Azionari Internazionali Small Cap" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Aggressivi EUR - Globali" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Aggressivi USD" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Altro" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Asia" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Moderati GBP" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Moderati USD" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Prudenti EUR" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Prudenti EUR - Globali" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Moderati EUR - Globali" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Prudenti USD" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Flessibili EUR" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Flessibili EUR - Globali" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Flessibili USD" Then isEquityToBeReallocated = True
        If MornCategory = "Bilanciati Globali Mercati Emergenti" Then isEquityToBeReallocated = True

    End Function

    Private Sub BgWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles BgWorker.DoWork

        ' Runs on the worker thread and stores the fetched benchmark in FundBenchmark for
        ' RunWorkerCompleted. If a call throws, the field stays Nothing because the click handler
        ' cleared it, and the completion handler reports failure.
        FundBenchmark = WebFunctions.GetFundBenchmark(WebFunctions.SicavOnlineFullInfo(Me.lblFndIsin.Text, lblFndCrncy.Text, False))

    End Sub

    Private Sub btnAutoFndBench_Click(sender As System.Object, e As System.EventArgs) Handles btnAutoFndBench.Click

        ' A click while a fetch is still running is ignored: that fetch fills the grid when it completes.
        If BgWorker.IsBusy Then Exit Sub
        Dim Msg As String

        ' The grid and any earlier result are cleared first, so the completion handler can only
        ' find a result produced by this fetch.
        GrigliaBenchmark.Rows.Clear()
        If IsNothing(FundBenchmark) = False Then If FundBenchmark.Length >= 0 Then FundBenchmark = Nothing

        Msg = "RICHIESTA INIZIALIZZATA" & vbCr & "Per avviare l'analisi, chiudere questa" & vbCr & "finestra e attendere il risultato"
        ' The message box is modal, so the fetch starts only after the user closes it, as its text
        ' asks.
        MsgBox(Msg, MsgBoxStyle.OkOnly, "Analisi in corso")

        BgWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs after DoWork has finished. A non-null FundBenchmark is loaded into the grid; otherwise
    ''' the user is told to use the fund analyzer instead.
    ''' </summary>
    Private Sub BgWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BgWorker.RunWorkerCompleted

        If IsNothing(FundBenchmark) = False Then
            SendFndBenchToGrid()
        Else
            Dim Msg As String
            Msg = "Impossibile generare un benchmark di replica" & vbCr
            Msg = Msg & "Utilizzare lo strumento 'Analizzatore di fondo'"
            MsgBox(Msg, MsgBoxStyle.OkOnly, "Attenzione")
        End If

    End Sub


    Private Sub btnShowHist_Click(sender As System.Object, e As System.EventArgs) Handles btnShowHist.Click
        Dim testform As New StoricoBenchmark
        ' An open history window is closed and a new one opened for the current fund.
        If PublicFunctions.isFormOpened(testform) Then
            ' The open window is found in Application.OpenForms by the new instance's Name, so it
            ' is the window with that form name that gets closed.
            Application.OpenForms(testform.Name).Close()
        End If

        If Len(txtFndCrncy.Text) = 3 Then testform.FndCRNCY = txtFndCrncy.Text
        If Len(txtFndIsin.Text) = 12 Then testform.FndISIN = txtFndIsin.Text
        testform.MdiParent = frmMain
        testform.Show()

    End Sub

    ''' <summary>
    ''' A change in ETP units recalculates the ETP amounts.
    ''' </summary>
    Private Sub EtpUnits_TextChanged(sender As Object, e As EventArgs) Handles EtpUnits.TextChanged
        UpdateEtpAmounts()
    End Sub

    ''' <summary>
    ''' Copies the symbol, name and currency of the clicked result row into the stock fields. It
    ''' then fetches the EUR cross rate and last price and toggles the search panel, like
    ''' Resize1_Click does.
    ''' </summary>
    Private Sub gridResults_Click(sender As Object, e As EventArgs) Handles gridResults.Click

        If IsNothing(gridResults.CurCell) Then Exit Sub
        Dim nRow As Integer = gridResults.CurCell.RowIndex
        Me.AVsymbol.Text = gridResults.Cells(nRow, "AVsymbol").Value
        Me.lblStockName.Text = gridResults.Cells(nRow, "AVname").Value
        Me.lblStockCrncy.Text = gridResults.Cells(nRow, "AVcrncy").Value
        Me.lblCrossRate.Text = YahooFunctions.EUR_FX_CrossRate(CStr(PtfCrncy.Text), Me.lblStockCrncy.Text)
        Dim lastPrice As Double = YahooFunctions.GetAlphaVantageLastPrice(AVsymbol.Text)
        ' Prices below 10 get three decimals and larger ones two, so 9.87654 shows as "9.877" and
        ' 12.3456 as "12.35".
        If lastPrice < 10 Then
            Me.lblLastPrice.Text = FormatNumber(lastPrice, 3)
        Else
            Me.lblLastPrice.Text = FormatNumber(lastPrice, 2)
        End If

        ' An AV_panel height of 24 marks the collapsed state. The toggle switches between a 100x24
        ' panel and an expanded 368x175 panel that hides PanelCompanyProfile.
        If Me.AV_panel.Height = 24 Then
            Me.PanelCompanyProfile.Visible = False
            Me.FrameRicerca.Width = 380
            Me.FrameRicerca.Height = 200
            Me.AV_panel.Width = 368
            Me.AV_panel.Height = 175
            Me.AV_panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.AV_panel.BackColor = System.Drawing.Color.Beige
            Me.AV_panel.BringToFront()

            Me.Resize1.Image = My.Resources.previous
            Me.AV_title.Text = "Chiudi ricerca AZIONI ESTERE"
        Else
            Me.PanelCompanyProfile.Visible = True
            Me.FrameRicerca.Width = 220
            Me.FrameRicerca.Height = 50
            Me.AV_panel.Height = 24
            Me.AV_panel.Width = 100
            Me.AV_panel.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.AV_panel.BackColor = System.Drawing.Color.Beige
            Me.Resize1.Image = My.Resources.Search_16
            Me.AV_title.Text = "Azioni estere"
        End If

        ' Market and beta fields are cleared once a new stock is chosen.
        txtMktStock.Text = "" : txtStockBeta.Text = ""
    End Sub

    ''' <summary>
    ''' Same toggle as gridResults_Click and AV_title_Click. It also leaves btnBenchmarking enabled
    ''' in both states.
    ''' </summary>
    Private Sub Resize1_Click(sender As Object, e As EventArgs) Handles Resize1.Click

        If Me.AV_panel.Height = 24 Then
            Me.PanelCompanyProfile.Visible = False
            Me.FrameRicerca.Width = 380
            Me.FrameRicerca.Height = 200
            Me.AV_panel.Width = 368
            Me.AV_panel.Height = 175
            Me.AV_panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.AV_panel.BackColor = System.Drawing.Color.Beige
            Me.AV_panel.BringToFront()

            Me.Resize1.Image = My.Resources.previous
            Me.AV_title.Text = "Chiudi ricerca AZIONI ESTERE"
            Me.btnBenchmarking.Enabled = True

        Else
            Me.PanelCompanyProfile.Visible = True
            Me.FrameRicerca.Width = 220
            Me.FrameRicerca.Height = 50
            Me.AV_panel.Height = 24
            Me.AV_panel.Width = 100
            Me.AV_panel.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.AV_panel.BackColor = System.Drawing.Color.Beige
            Me.Resize1.Image = My.Resources.Search_16
            Me.AV_title.Text = "Azioni estere"
            Me.btnBenchmarking.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Clicking the panel title toggles the search panel the same way as Resize1, including
    ''' enabling btnBenchmarking.
    ''' </summary>
    Private Sub AV_title_Click(sender As Object, e As EventArgs) Handles AV_title.Click

        If Me.AV_panel.Height = 24 Then
            Me.PanelCompanyProfile.Visible = False
            Me.FrameRicerca.Width = 380
            Me.FrameRicerca.Height = 200
            Me.AV_panel.Width = 368
            Me.AV_panel.Height = 175
            Me.AV_panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.AV_panel.BackColor = System.Drawing.Color.Beige
            Me.AV_panel.BringToFront()

            Me.Resize1.Image = My.Resources.previous
            Me.AV_title.Text = "Chiudi ricerca AZIONI ESTERE"
            Me.btnBenchmarking.Enabled = True

        Else
            Me.PanelCompanyProfile.Visible = True
            Me.FrameRicerca.Width = 220
            Me.FrameRicerca.Height = 50
            Me.AV_panel.Height = 24
            Me.AV_panel.Width = 100
            Me.AV_panel.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.AV_panel.BackColor = System.Drawing.Color.Beige
            Me.Resize1.Image = My.Resources.Search_16
            Me.AV_title.Text = "Azioni estere"
            Me.btnBenchmarking.Enabled = True

        End If

    End Sub


End Class
