' Manages per-market expected returns, volatilities and pairwise correlations on one form. On load
' it fills MarketsGrid from the market list file, then overlays saved values from the efrv file,
' and fills iGridStorici from four efrt return files. Buttons download fresh returns and
' volatilities per market, with optional rescaling, and download correlations into GridLocalMkts,
' whose pair rows ManageCorrelations must build first. Both grids can be saved back to text files
' one line per row. The OpenFileMkts and OpenFileEfrv dialogs are reused by several loaders, and
' ManualEntryImg is shared by reference to flag manual rows.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports EvteRio.Windows.iGridLib
Public Class ForecastsManager
    ''' <summary>
    ''' Single Image instance used as the manual-entry marker. RowContent tests it with Is, so a
    ''' pencil icon counts as manual only when it was assigned from this field, as in Button1_Click
    ''' and GetSavedRetsAndVols.
    ''' </summary>
    Private ManualEntryImg As Image = My.Resources.pencil_16

    ''' <summary>
    ''' Loads the market list into MarketsGrid, rebuilds the columns of iGridStorici, then reads the
    ''' four efrt return files into arrays and hands them to SendAlternRetsToGrid. Any missing file
    ''' the user declines to locate ends the method at that point.
    ''' </summary>
    Private Sub LoadMarketDbFile()
        '1)check the file is in the directory, else ask to point to a directory containing the .mkdb file
        Dim myUsr As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings
        Dim DialogResult As DialogResult

        OpenFileMkts.InitialDirectory = myUsr.MkdbPath
        OpenFileMkts.FileName = OpenFileMkts.InitialDirectory & "\" & myUsr.MkdbFile
        ' Yes opens the picker, No aborts, and Cancel falls through to the existence check below,
        ' which aborts unless the file is now present.
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then
            'ask user defined path
            DialogResult = MessageBox.Show("Cercare nel computer locale?", "File Markets.mkdb non trovato", MessageBoxButtons.YesNoCancel)
            If DialogResult = Windows.Forms.DialogResult.Yes Then OpenFileMkts.ShowDialog()
            If DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        Dim mFile As String = OpenFileMkts.FileName
        ' Checked again because the user may have cancelled the picker or chosen a path that does
        ' not exist.
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then Exit Sub
        Dim Riga As String
        Dim myMkt As PublicStructures.Market
        Using mkFile As New StreamReader(mFile)
        ' Cleared first so a repeat load does not append duplicates. Each row is code,
        ' description, date, return, volatility and status icon, with the middle three left blank
        ' for later fill.
        MarketsGrid.Rows.Clear()
        MarketsGrid.RowTemplate.Height = 20
        Do While Not mkFile.EndOfStream
            Riga = mkFile.ReadLine
            myMkt = DataBaseFunctions.ParseMarketData(Riga)
            MarketsGrid.Rows.Add(New Object() {myMkt.MktCode, myMkt.Des, "", "", "", My.Resources.NotUpdated16})
        Loop
        End Using

        '############################################################################
        With iGridStorici
            .Header.Visible = True
            .RowHeader.Visible = False
            .Cols.Clear()
            .Rows.Clear()

            .BorderStyle = iGBorderStyle.Single
            .GridLines.Horizontal.DashStyle = Drawing2D.DashStyle.Solid
            .GridLines.Horizontal.Width = 1
            .GridLines.Horizontal.Color = Color.LightGray
            .GridLines.Vertical.Width = 1
            .GridLines.Vertical.Color = Color.LightGray
            .BackColor = Color.WhiteSmoke

            Dim myIcol As iGCol
            myIcol = .Cols.Add()
            myIcol.Width = 55
            myIcol.CellStyle.SingleClickEdit = iGBool.False
            myIcol.CellStyle.Type = iGCellType.Text
            myIcol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
            myIcol.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
            myIcol.Text = "Codice"
            myIcol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            myIcol.Key = "MKT_Code"

            myIcol = .Cols.Add()
            myIcol.Width = 175
            myIcol.CellStyle.SingleClickEdit = iGBool.False
            myIcol.CellStyle.Type = iGCellType.Text
            myIcol.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
            myIcol.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
            myIcol.Text = "Descrizione"
            myIcol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            myIcol.Key = "MKT_Description"

            myIcol = .Cols.Add()
            myIcol.Width = 65
            myIcol.CellStyle.SingleClickEdit = iGBool.True
            ' The percent format multiplies by 100, so a cell value of 0.045 shows as 4.5%, with
            ' at most two decimals. This is why SendAlternRetsToGrid divides stored values by 100.
            myIcol.CellStyle.FormatString = "{0:0.##%}"
            myIcol.CellStyle.Type = iGCellType.Text
            myIcol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
            myIcol.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
            myIcol.Text = "9m Long Term Rets"
            myIcol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            myIcol.Key = "LT_Returns"

            myIcol = .Cols.Add()
            myIcol.Width = 65
            myIcol.CellStyle.SingleClickEdit = iGBool.True
            myIcol.CellStyle.FormatString = "{0:0.##%}"
            myIcol.CellStyle.Type = iGCellType.Text
            myIcol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
            myIcol.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
            myIcol.Text = "Quantalys 9m Rets"
            myIcol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            myIcol.Key = "Quantalys"

            myIcol = .Cols.Add()
            myIcol.Width = 65
            myIcol.CellStyle.SingleClickEdit = iGBool.True
            myIcol.CellStyle.FormatString = "{0:0.##%}"
            myIcol.CellStyle.Type = iGCellType.Text
            myIcol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
            myIcol.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
            myIcol.Text = "Long Term rettificati"
            myIcol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            myIcol.Key = "LT_Adj"

            myIcol = .Cols.Add()
            myIcol.Width = 65
            myIcol.CellStyle.SingleClickEdit = iGBool.True
            myIcol.CellStyle.FormatString = "{0:0.##%}"
            myIcol.CellStyle.Type = iGCellType.Text
            myIcol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
            myIcol.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
            myIcol.Text = "Quantalys rettificati"
            myIcol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            myIcol.Key = "QTLYS_Adj"

        End With
        ' Each array starts with one default element. The loaders fill that slot first and grow
        ' the array only afterwards.
        Dim LongTerm(0) As PublicStructures.SavedReturns
        Dim LongTermAdj(0) As PublicStructures.SavedReturns
        Dim Quantalys(0) As PublicStructures.SavedReturns
        Dim QtlysAdj(0) As PublicStructures.SavedReturns
        'load LT retunrs
        OpenFileMkts.InitialDirectory = myUsr.MkdbPath
        OpenFileMkts.FileName = OpenFileMkts.InitialDirectory & "\" & "LT_RETS" & ".efrt"
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then
            'ask user defined path
            DialogResult = MessageBox.Show("Cercare nel computer locale?", "File LT_RETS.efrt non trovato", MessageBoxButtons.YesNoCancel)
            If DialogResult = Windows.Forms.DialogResult.Yes Then OpenFileMkts.ShowDialog()
            If DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        ' Exiting here leaves MarketsGrid filled but iGridStorici with columns and no rows,
        ' because SendAlternRetsToGrid is never reached.
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then Exit Sub
        Using ltFile As New StreamReader(OpenFileMkts.FileName)
        Do While Not ltFile.EndOfStream
            Riga = ltFile.ReadLine
            ' The first line lands in slot 0, since its default Code compares equal to "" in VB.
            ' Each later line grows the array by one with ReDim Preserve: three lines give indexes
            ' 0 to 2. A parsed line with an empty Code is overwritten by the next line.
            If LongTerm(UBound(LongTerm, 1)).Code = "" Then
                LongTerm(UBound(LongTerm, 1)) = DataBaseFunctions.ParseSavedReturns(Riga)
            Else
                ReDim Preserve LongTerm(UBound(LongTerm, 1) + 1)
                LongTerm(UBound(LongTerm, 1)) = DataBaseFunctions.ParseSavedReturns(Riga)
            End If
        Loop
        End Using

        'load Adjusted LT retunrs
        OpenFileMkts.InitialDirectory = myUsr.MkdbPath
        ' Same prompt, check and grow-and-fill sequence as the long-term file, for the adjusted
        ' long-term returns.
        OpenFileMkts.FileName = OpenFileMkts.InitialDirectory & "\" & "LT_RETS_ADJ" & ".efrt"
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then
            'ask user defined path
            DialogResult = MessageBox.Show("Cercare nel computer locale?", "File LT_RETS_ADJ.efrt non trovato", MessageBoxButtons.YesNoCancel)
            If DialogResult = Windows.Forms.DialogResult.Yes Then OpenFileMkts.ShowDialog()
            If DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then Exit Sub
        Using ltadjFile As New StreamReader(OpenFileMkts.FileName)
        Do While Not ltadjFile.EndOfStream
            Riga = ltadjFile.ReadLine
            If LongTermAdj(UBound(LongTermAdj, 1)).Code = "" Then
                LongTermAdj(UBound(LongTermAdj, 1)) = DataBaseFunctions.ParseSavedReturns(Riga)
            Else
                ReDim Preserve LongTermAdj(UBound(LongTermAdj, 1) + 1)
                LongTermAdj(UBound(LongTermAdj, 1)) = DataBaseFunctions.ParseSavedReturns(Riga)
            End If
        Loop
        End Using
        'load Quantalys retunrs
        OpenFileMkts.InitialDirectory = myUsr.MkdbPath
        ' Same sequence again for the QLYS_RETS file.
        OpenFileMkts.FileName = OpenFileMkts.InitialDirectory & "\" & "QLYS_RETS" & ".efrt"
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then
            'ask user defined path
            DialogResult = MessageBox.Show("Cercare nel computer locale?", "File QLYS_RETS.efrt non trovato", MessageBoxButtons.YesNoCancel)
            If DialogResult = Windows.Forms.DialogResult.Yes Then OpenFileMkts.ShowDialog()
            If DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then Exit Sub
        Using qlysFile As New StreamReader(OpenFileMkts.FileName)
        Do While Not qlysFile.EndOfStream
            Riga = qlysFile.ReadLine
            If Quantalys(UBound(Quantalys, 1)).Code = "" Then
                Quantalys(UBound(Quantalys, 1)) = DataBaseFunctions.ParseSavedReturns(Riga)
            Else
                ReDim Preserve Quantalys(UBound(Quantalys, 1) + 1)
                Quantalys(UBound(Quantalys, 1)) = DataBaseFunctions.ParseSavedReturns(Riga)
            End If
        Loop
        End Using

        'load Adjusted Quantalys retunrs
        OpenFileMkts.InitialDirectory = myUsr.MkdbPath
        ' Same sequence for the adjusted QLYS file.
        OpenFileMkts.FileName = OpenFileMkts.InitialDirectory & "\" & "QLYS_RETS_ADJ" & ".efrt"
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then
            'ask user defined path
            DialogResult = MessageBox.Show("Cercare nel computer locale?", "File QLYS_RETS_ADJ.efrt non trovato", MessageBoxButtons.YesNoCancel)
            If DialogResult = Windows.Forms.DialogResult.Yes Then OpenFileMkts.ShowDialog()
            If DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then Exit Sub
        Using qlysadjFile As New StreamReader(OpenFileMkts.FileName)
        Do While Not qlysadjFile.EndOfStream
            Riga = qlysadjFile.ReadLine
            If QtlysAdj(UBound(QtlysAdj, 1)).Code = "" Then
                QtlysAdj(UBound(QtlysAdj, 1)) = DataBaseFunctions.ParseSavedReturns(Riga)
            Else
                ReDim Preserve QtlysAdj(UBound(QtlysAdj, 1) + 1)
                QtlysAdj(UBound(QtlysAdj, 1)) = DataBaseFunctions.ParseSavedReturns(Riga)
            End If
        Loop
        End Using

        ' Reached only when all four files were found and read.
        SendAlternRetsToGrid(LongTerm, LongTermAdj, Quantalys, QtlysAdj)
    End Sub
    ''' <summary>
    ''' GetSavedRetsAndVols matches saved lines against codes already in MarketsGrid, so it must run
    ''' after LoadMarketDbFile has filled the grid.
    ''' </summary>
    Private Sub ForecastsManager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadMarketDbFile()
        GetSavedRetsAndVols()
        ' Closes the avviso form once loading has finished, if that form is open.
        If PublicFunctions.isFormOpened(My.Forms.avviso) Then
            My.Forms.avviso.Close()
        End If
    End Sub
    ''' <summary>
    ''' Builds one iGridStorici row per LongTerm entry and fills the other three columns by looking
    ''' up the same code in the other arrays.
    ''' </summary>
    Private Sub SendAlternRetsToGrid(LongTerm() As PublicStructures.SavedReturns, LongTermAdj() As PublicStructures.SavedReturns,
                                     Quantalys() As PublicStructures.SavedReturns, QtlysAdj() As PublicStructures.SavedReturns)
        iGridStorici.Rows.Clear()
        Dim myIrow As iGRow
        ' Rows come only from LongTerm, so codes found only in the other files are not shown. An
        ' empty long-term file still yields one row from the default slot.
        For i As Integer = 0 To UBound(LongTerm, 1)
            myIrow = iGridStorici.Rows.Add()
            myIrow.Cells("MKT_Code").Value = LongTerm(i).Code
            myIrow.Cells("MKT_Description").Value = LongTerm(i).Des
            ' Stored values are in percent units, so 4.5 becomes 0.045 and the column format shows
            ' it as 4.5%.
            myIrow.Cells("LT_Returns").Value = LongTerm(i).ExpRet9m / 100
            ' The first entry with a matching code wins. When no entry matches, the cell stays
            ' empty.
            For j As Integer = 0 To UBound(Quantalys, 1)
                If Quantalys(j).Code = LongTerm(i).Code Then
                    myIrow.Cells("Quantalys").Value = Quantalys(j).ExpRet9m / 100
                    Exit For
                End If
            Next
            For k As Integer = 0 To UBound(LongTermAdj, 1)
                If LongTermAdj(k).Code = LongTerm(i).Code Then
                    myIrow.Cells("LT_Adj").Value = LongTermAdj(k).ExpRet9m / 100
                    Exit For
                End If
            Next
            For k As Integer = 0 To UBound(QtlysAdj, 1)
                If QtlysAdj(k).Code = LongTerm(i).Code Then
                    myIrow.Cells("QTLYS_Adj").Value = QtlysAdj(k).ExpRet9m / 100
                    Exit For
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Marks the current row as manually entered by putting the shared ManualEntryImg instance in
    ''' the status column (index 5).
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MarketsGrid.BeginEdit(True)
        MarketsGrid.Item(5, MarketsGrid.CurrentRow.Index).Value = ManualEntryImg
    End Sub


    ''' <summary>
    ''' This handler works on CurrentCell, not on e's row and column. Any programmatic write
    ''' anywhere in the grid therefore reformats whichever cell is current. Writing back into
    ''' CurrentCell raises this event again (under Mono even when the value is unchanged), so the
    ''' text is written back only when the formatting changes it.
    ''' </summary>
    Private Sub MarketsGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles MarketsGrid.CellValueChanged
        If MarketsGrid.CurrentCell Is Nothing Then Exit Sub
        Dim myCol As Integer = MarketsGrid.CurrentCell.ColumnIndex
        Dim myRow As Integer = MarketsGrid.CurrentCell.RowIndex
        Dim myVal As String = CStr(MarketsGrid.CurrentCell.Value)
        ' Columns 3 and 4 hold the return and the volatility as percent text, and column 2 holds
        ' the date.
        If myCol = 3 Or myCol = 4 Then
            Dim percString As String = PublicFunctions.FormatPct(myVal)
            If myVal <> percString Then MarketsGrid.CurrentCell.Value = percString
        End If
        If myCol = 2 Then
            ' CDate parses the date text and FormatDateTime turns it back into the short date
            ' form.
            Dim dateString As String = FormatDateTime(CDate(myVal), DateFormat.ShortDate)
            If myVal <> dateString Then MarketsGrid.CurrentCell.Value = dateString
        End If
    End Sub

    ''' <summary>
    ''' Fetches expected return, volatility and start date for every market row from the web. When
    ''' normalizza is True, it then rescales all returns linearly into a fixed range.
    ''' </summary>
    Private Sub DownloadRetsAndVols(normalizza As Boolean)
        Dim myRetsAndVols As PublicStructures.RetsAndVols
        'first check if the user is logged-in
        Dim MyUserStatus As String = WebFunctions.UserStatus
        My.Application.DoEvents()
        ' The remote values require a logged-in user. With status "Off" nothing is fetched and the
        ' grid is left as it was.
        If MyUserStatus = "Off" Then
            Dim Message As String = "Eseguire il log-in" & Chr(13) & "Login necessario per ottenere," & Chr(13) &
                "rendimenti attesi, volatiltà e correlazioni"

            Dim i As Single = MsgBox(Message, MsgBoxStyle.Critical, "Attenzione")
            Exit Sub
        End If
        Dim rNum As Integer = MarketsGrid.Rows.Count
        ' With an empty grid the method returns before the progress bar is shown.
        If rNum < 1 Then Exit Sub
        UpdateProgress.Visible = True
        UpdateProgress.Maximum = rNum
        ' All rows get the sync icon first, and Refresh paints them before the blocking per-row
        ' downloads begin.
        For i As Integer = 0 To rNum - 1
            MarketsGrid.Item(5, i).Value = My.Resources.sync_icon
        Next
        MarketsGrid.Refresh()
        ' Start values chosen so the first fetched return replaces both. They track the raw
        ' fractional returns for the rescaling step.
        Dim MaxRet As Double = -100
        Dim MinRet As Double = 100
        For i As Integer = 0 To rNum - 1
            UpdateProgress.Value = i
            ' For each row, the market code in column 0 is turned into a URL, the page is fetched,
            ' and the page is parsed into a RetsAndVols value.
            myRetsAndVols = WebFunctions.ParseRetsAndVols(WebFunctions.GetHtmlCode(WebFunctions.URLRetSigma(CStr(MarketsGrid.Item(0, i).Value))))
            ' A start date at or before the fixed cutoff literal leaves the date cell unchanged.
            If myRetsAndVols.StartDate > #1/1/2000# Then MarketsGrid.Item(2, i).Value = FormatDateTime(myRetsAndVols.StartDate, DateFormat.ShortDate)
            ' The fetched value is a fraction that is scaled to percent before formatting, so
            ' 0.045 becomes "4.5" and then FormatPct's text.
            MarketsGrid.Item(3, i).Value = PublicFunctions.FormatPct(CStr(CDbl(CStr(myRetsAndVols.ExpRet9m)) * 100))
            If MaxRet < myRetsAndVols.ExpRet9m Then MaxRet = myRetsAndVols.ExpRet9m
            If MinRet > myRetsAndVols.ExpRet9m Then MinRet = myRetsAndVols.ExpRet9m
            MarketsGrid.Item(4, i).Value = PublicFunctions.FormatPct(CStr(CDbl(CStr(myRetsAndVols.ExpVol1w)) * 100))
            ' The status icon depends on whether the parsed English name carries the invalid-code
            ' marker text.
            If myRetsAndVols.EngName <> "invalid market code" Then MarketsGrid.Item(5, i).Value = My.Resources.Updated16
            If myRetsAndVols.EngName = "invalid market code" Then MarketsGrid.Item(5, i).Value = My.Resources.na_icon
        Next
        ' Maps the lowest fetched return to rangeMaxRet (-0.1) and the highest to rangeMinRet
        ' (0.15), in a straight line between them.
        If normalizza = True Then
            Dim rangeMaxRet As Double = -0.1
            Dim rangeMinRet As Double = 0.15
            Dim oldRet As Double
            Dim newRet As Double
            For i As Integer = 0 To rNum - 1
                ' The return is read back from the grid text by stripping "%" and dividing by 100,
                ' which turns it into a fraction again.
                oldRet = CDbl(Replace(CStr(MarketsGrid.Item(3, i).Value), "%", "")) / 100
                ' Worked example: with MinRet 0.02, MaxRet 0.10 and oldRet 0.06, newRet = -0.1 +
                ' 0.04 * 0.25 / 0.08 = 0.025, which is shown as 2.5%.
                newRet = rangeMaxRet + (oldRet - MinRet) * (rangeMinRet - rangeMaxRet) / (MaxRet - MinRet)
                MarketsGrid.Item(3, i).Value = PublicFunctions.FormatPct(CStr(CDbl(CStr(newRet)) * 100))
            Next
        End If
        UpdateProgress.Visible = False
    End Sub
    Private Sub BtnRetsVols_Click(sender As Object, e As EventArgs) Handles BtnRetsVols.Click
        ' The button path always applies the rescaling.
        DownloadRetsAndVols(True)
    End Sub
    ''' <summary>
    ''' Reads one MarketsGrid row into a SavedRetsAndVols for saving. Returns and volatilities stay
    ''' in percent units, so "4.5%" becomes 4.5.
    ''' </summary>
    Private Function RowContent(RowNum As Integer) As PublicStructures.SavedRetsAndVols
        Dim myRow As PublicStructures.SavedRetsAndVols
        myRow.Code = CStr(MarketsGrid.Item(0, RowNum).Value)
        myRow.Des = CStr(MarketsGrid.Item(1, RowNum).Value)
        ' A blank date cell leaves LastUpdate at its default value.
        If MarketsGrid.Item(2, RowNum).Value <> "" Then myRow.LastUpdate = CDate(MarketsGrid.Item(2, RowNum).Value)
        myRow.ExpRet9m = CDbl(Replace(CStr(MarketsGrid.Item(3, RowNum).Value), "%", ""))
        myRow.ExpVol1w = CDbl(Replace(CStr(MarketsGrid.Item(4, RowNum).Value), "%", ""))
        Dim iii As Object = MarketsGrid.Item(5, RowNum).Value
        Dim jjj As String = MarketsGrid.Item(5, RowNum).ToString
        ' The test is by reference, so any other image in the status column gives isManual =
        ' False.
        If MarketsGrid.Item(5, RowNum).Value Is ManualEntryImg Then myRow.isManual = True
        If MarketsGrid.Item(5, RowNum).Value IsNot ManualEntryImg Then myRow.isManual = False

        Return myRow
    End Function
    ''' <summary>
    ''' Reads one GridLocalMkts row into a SavedCorrelations. Rho and LastUpdate keep their defaults
    ''' when their cells are blank.
    ''' </summary>
    Private Function RhoRowContent(RowNum As Integer) As PublicStructures.SavedCorrelations
        Dim myRow As PublicStructures.SavedCorrelations
        myRow.Mkt1 = CStr(GridLocalMkts.Item(0, RowNum).Value)
        myRow.Mkt2 = CStr(GridLocalMkts.Item(1, RowNum).Value)
        If GridLocalMkts.Item(2, RowNum).Value <> "" Then myRow.Rho = CDbl(GridLocalMkts.Item(2, RowNum).Value)
        If GridLocalMkts.Item(3, RowNum).Value <> "" Then myRow.LastUpdate = CDate(GridLocalMkts.Item(3, RowNum).Value)
        Return myRow
    End Function

    ''' <summary>
    ''' Writes every MarketsGrid row to the efrv file the user picks. Cancelling the save dialog
    ''' writes nothing.
    ''' </summary>
    Private Sub BtnSaveRetsAndVols_Click(sender As Object, e As EventArgs) Handles BtnSaveRetsAndVols.Click

        Dim myUsr As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings
        SaveFileEfrv.InitialDirectory = myUsr.EfrvPath
        SaveFileEfrv.FileName = myUsr.EfrvFile
        If SaveFileEfrv.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' This StreamWriter constructor overwrites an existing file, so the file ends up holding
        ' exactly the current grid rows.
        Dim myWriter As New StreamWriter(SaveFileEfrv.FileName)
        Dim myRow As PublicStructures.SavedRetsAndVols
        Dim num As Integer = MarketsGrid.Rows.Count
        ' One encoded line per row in grid order, each row read through RowContent.
        For i As Integer = 0 To num - 1
            myRow = RowContent(i)
            myWriter.WriteLine(DataBaseFunctions.EncodeRetsAndVols(myRow))
        Next
        myWriter.Close()
        Dim MsgResult As DialogResult
        MsgResult = MsgBox("Rendimenti e volatilità salvati con successo", MsgBoxStyle.OkOnly, "File salvato")
    End Sub

    ''' <summary>
    ''' Overlays saved dates, returns and volatilities onto MarketsGrid rows with matching codes,
    ''' and sets each row's status icon from the date or the manual flag.
    ''' </summary>
    Private Sub GetSavedRetsAndVols()
        Dim DialogResult As DialogResult

        Dim myUsr As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings
        OpenFileEfrv.InitialDirectory = myUsr.EfrvPath
        OpenFileEfrv.FileName = OpenFileEfrv.InitialDirectory & "\" & myUsr.EfrvFile
        If Not FileIO.FileSystem.FileExists(OpenFileEfrv.FileName) Then
            'ask user defined path
            DialogResult = MessageBox.Show("Cercare nel disco locale?", myUsr.EfrvFile & " file non trovato", MessageBoxButtons.YesNoCancel)
            If DialogResult = Windows.Forms.DialogResult.Yes Then OpenFileEfrv.ShowDialog()
            If DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        Dim mFile As String = OpenFileEfrv.FileName
        If Not FileIO.FileSystem.FileExists(OpenFileEfrv.FileName) Then Exit Sub
        Using efrvFile As New StreamReader(mFile)
        Dim Riga As String
        Dim myEfrvLine As PublicStructures.SavedRetsAndVols
        ' Saved entries dated before this limit get the not-updated icon, and the rest get the
        ' updated icon.
        Dim DateLimit As Date = WebFunctions.LastDate("MM01")
        Do While Not efrvFile.EndOfStream
            Riga = efrvFile.ReadLine
            myEfrvLine = DataBaseFunctions.ParseSavedRetsAndVols(Riga)
            ' Only the first grid row with the same code is filled. Lines whose code is not in the
            ' grid are ignored, and a later line with a repeated code overwrites the earlier one.
            For i As Integer = 0 To (MarketsGrid.Rows.Count - 1)
                If MarketsGrid.Item(0, i).Value = myEfrvLine.Code Then 'We found a mkt in the aggregate file lis, we already have the code
                    MarketsGrid.Item(2, i).Value = FormatDateTime(myEfrvLine.LastUpdate, DateFormat.ShortDate)
                    If myEfrvLine.LastUpdate < DateLimit Then MarketsGrid.Item(5, i).Value = My.Resources.NotUpdated16
                    If myEfrvLine.LastUpdate >= DateLimit Then
                        MarketsGrid.Item(5, i).Value = My.Resources.Updated16
                    End If
                    ' Saved values are already in percent units, so unlike the download path they
                    ' are not multiplied by 100.
                    MarketsGrid.Item(3, i).Value = PublicFunctions.FormatPct(CStr(myEfrvLine.ExpRet9m))
                    MarketsGrid.Item(4, i).Value = PublicFunctions.FormatPct(CStr(myEfrvLine.ExpVol1w))
                    ' The manual flag overrides the date-based icon with the shared pencil
                    ' instance, so RowContent will read the row as manual again.
                    If myEfrvLine.isManual Then MarketsGrid.Item(5, i).Value = ManualEntryImg
                    Exit For
                End If
            Next
        Loop
        End Using
    End Sub

    ''' <summary>
    ''' Handles clicks in the sync column (index 6) by refreshing only the current row. It uses
    ''' CurrentCell rather than e to find that row.
    ''' </summary>
    Private Sub MarketsGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles MarketsGrid.CellContentClick
        If MarketsGrid.CurrentCell Is Nothing Then Exit Sub
        Dim myCol As Integer = MarketsGrid.CurrentCell.ColumnIndex
        Dim myRow As Integer = MarketsGrid.CurrentCell.RowIndex
        ' Same fetch and fill steps as one pass of DownloadRetsAndVols, but without min/max
        ' tracking or rescaling.
        If myCol = 6 Then 'sincronizzazione sul sito per pulsante "SINK"
            Dim MyUserStatus As String = WebFunctions.UserStatus
            My.Application.DoEvents()
            If MyUserStatus = "Off" Then
                Dim Message As String = "Please log-in" & Chr(13) & "Login necessario per ottenere," & Chr(13) &
                    "rendimenti attesi, volatiltà e correlazioni"

                Dim i As Single = MsgBox(Message, MsgBoxStyle.Critical, "Attenzione")
                Exit Sub
            End If
            MarketsGrid.Item(5, myRow).Value = My.Resources.sync_icon
            Dim myRetsAndVols As PublicStructures.RetsAndVols
            myRetsAndVols = WebFunctions.ParseRetsAndVols(WebFunctions.GetHtmlCode(WebFunctions.URLRetSigma(CStr(MarketsGrid.Item(0, myRow).Value))))
            If myRetsAndVols.StartDate > #1/1/2000# Then MarketsGrid.Item(2, myRow).Value = FormatDateTime(myRetsAndVols.StartDate, DateFormat.ShortDate)
            MarketsGrid.Item(3, myRow).Value = PublicFunctions.FormatPct(CStr(CDbl(CStr(myRetsAndVols.ExpRet9m)) * 100))
            MarketsGrid.Item(4, myRow).Value = PublicFunctions.FormatPct(CStr(CDbl(CStr(myRetsAndVols.ExpVol1w)) * 100))
            If myRetsAndVols.EngName <> "invalid market code" Then MarketsGrid.Item(5, myRow).Value = My.Resources.Updated16
            If myRetsAndVols.EngName = "invalid market code" Then MarketsGrid.Item(5, myRow).Value = My.Resources.na_icon
        End If
    End Sub
    ''' <summary>
    ''' Downloads a correlation table page and copies each row's date and rho into the GridLocalMkts
    ''' row for the same market pair, in either order.
    ''' </summary>
    Public Sub DownloadRhoForecasts()
        Dim myHtmlString As String
        myHtmlString = WebFunctions.GetHtmlCode(WebFunctions.URLRhoEstimates)
        Dim myLimit As String = "</tr><tr>"
        Dim myLimit2 As String = "</tr>"
        Dim findStartTo As String = "<td>"
        Dim EndLimit As String = "</table>"
        ' Maximum is the number of pairs in the grid. ProgressBar throws if Value leaves
        ' 0..Maximum, so the starting Value of 1 is capped at Maximum for an empty grid, and matches
        ' counted below must not exceed the row count.
        ProgressRho.Maximum = GridLocalMkts.Rows.Count
        ProgressRho.Value = Math.Min(1, ProgressRho.Maximum)
        ProgressRho.Visible = True

        ' Drops everything up to and including the first character of the first row boundary, then
        ' cuts the text just after the end of the table.
        Dim iPos As Integer = InStr(myHtmlString, myLimit)
        Dim newHtmlString As String = Strings.Right(myHtmlString, Len(myHtmlString) - iPos)
        Dim iEndPos As Integer = InStr(newHtmlString, EndLimit) + Len(EndLimit)
        newHtmlString = Strings.Left(newHtmlString, iEndPos)
        ' When no row marker is found, the page is not parsed.
        If Not iPos > 0 Then Exit Sub
        RhoLabel.Text = "Download delle correlazioni in corso..."
        RhoLabel.Refresh()
        Dim iPos2 As Integer
        Dim myNewVolDate As String
        Dim myDate As DateTime
        Dim myMkt1 As String
        Dim myMkt2 As String
        Dim myRho As Double
        Dim iii As Integer = 0
        ' Parsing continues while the table end lies more than 100 characters ahead. A shorter
        ' tail is taken to hold no further complete row.
        Do Until InStr(newHtmlString, EndLimit) <= 100
            iPos2 = InStr(newHtmlString, findStartTo)
            ' Len of an Integer variable gives its size, 4, so this drops iPos2 + 3 characters and
            ' the text then starts right after "<td>". For example, "xx<td>12" has iPos2 = 3 and
            ' keeps 8 - 3 - 4 + 1 = 2 characters, which is "12".
            newHtmlString = Strings.Right(newHtmlString, Len(newHtmlString) - iPos2 - Len(iPos2) + 1)
            myNewVolDate = Mid(newHtmlString, 1, InStr(newHtmlString, "</td>") - 1)
            ' The first cell is read as day in characters 1-2, month in 4-5 and year in 7-10. The
            ' separator characters are not checked.
            myDate = DateSerial(CInt(Mid(myNewVolDate, 7, 4)), CInt(Mid(myNewVolDate, 4, 2)), CInt(Mid(myNewVolDate, 1, 2)))
            iPos2 = InStr(newHtmlString, findStartTo)
            newHtmlString = Strings.Right(newHtmlString, Len(newHtmlString) - iPos2 - Len(iPos2) + 1)
            myNewVolDate = Mid(newHtmlString, 1, InStr(newHtmlString, "</td>") - 1)
            ' The second and third cells are the two market codes of the pair.
            myMkt1 = myNewVolDate
            iPos2 = InStr(newHtmlString, findStartTo)
            newHtmlString = Strings.Right(newHtmlString, Len(newHtmlString) - iPos2 - Len(iPos2) + 1)
            myNewVolDate = Mid(newHtmlString, 1, InStr(newHtmlString, "</td>") - 1)
            myMkt2 = myNewVolDate
            iPos2 = InStr(newHtmlString, findStartTo)
            newHtmlString = Strings.Right(newHtmlString, Len(newHtmlString) - iPos2 - Len(iPos2) + 1)
            myNewVolDate = Mid(newHtmlString, 1, InStr(newHtmlString, "</td>") - 1)
            ' The fourth cell is the correlation. It passes through FixDecimalPoint before CDbl,
            ' which parses using the current culture.
            myNewVolDate = PublicFunctions.FixDecimalPoint(myNewVolDate)
            myRho = CDbl(myNewVolDate)
            Dim myline As PublicStructures.SavedCorrelations
            ' Declared inside the loop with an initializer, so the flag is reset to False for each
            ' downloaded row.
            Dim Exist As Boolean = False
            For li As Integer = 0 To GridLocalMkts.Rows.Count - 1
                myline = RhoRowContent(li)
                ' Pairs match in either order, because the grid holds each unordered pair only
                ' once.
                If myline.Mkt1 = myMkt1 And myline.Mkt2 = myMkt2 Then Exist = True
                If myline.Mkt1 = myMkt2 And myline.Mkt2 = myMkt1 Then Exist = True
                If Exist = True Then
                    ' Rho is written with six decimals, together with the downloaded date and the
                    ' updated icon. Downloaded rows with no matching pair are skipped.
                    GridLocalMkts.Item(2, li).Value = FormatNumber(myRho, 6)
                    GridLocalMkts.Item(3, li).Value = FormatDateTime(myDate, DateFormat.ShortDate)
                    GridLocalMkts.Item(4, li).Value = My.Resources.Updated16
                    iii = iii + 1
                    ProgressRho.Value = iii
                    ProgressRho.Refresh()
                    Exit For
                End If
            Next
        Loop

        RhoLabel.Text = ""
        ProgressRho.Visible = False
        GridLocalMkts.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds GridLocalMkts with one blank row for every unordered pair of market codes from the
    ''' market list file, including each market paired with itself.
    ''' </summary>
    Private Sub ManageCorrelations()
        '1)check the file is in the directory, else ask to point to a directory containing the .mkdb file
        Dim myUsr As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        Dim DialogResult As DialogResult
        OpenFileMkts.InitialDirectory = myUsr.MkdbPath
        OpenFileMkts.FileName = OpenFileMkts.InitialDirectory & "\" & myUsr.MkdbFile
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then
            'ask user defined path
            DialogResult = MessageBox.Show("Cercare nel disco locale?", "File Markets.mkdb non trovato", MessageBoxButtons.YesNoCancel)
            If DialogResult = Windows.Forms.DialogResult.Yes Then OpenFileMkts.ShowDialog()
            If DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        Dim mFile As String = OpenFileMkts.FileName

        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then Exit Sub

        ' The whole market file is read at once here, because the pairing loops below index the
        ' lines by position.
        Dim mkFile() As String = System.IO.File.ReadAllLines(mFile)

        Dim myMkt As PublicStructures.Market
        GridLocalMkts.Rows.Clear()
        GridLocalMkts.RowTemplate.Height = 20

        Dim num As Integer = mkFile.Count
        ' The array has one more slot than the number of lines, and only indexes 0 to num - 1 are
        ' filled.
        Dim MktList(0 To num) As String
        For i As Integer = 0 To num - 1
            myMkt = DataBaseFunctions.ParseMarketData(mkFile(i))
            MktList(i) = myMkt.MktCode
        Next i
        ' ii starts at i, so n markets give n(n+1)/2 rows. For codes A, B and C the pairs are AA,
        ' AB, AC, BB, BC and CC, each with the not-updated icon.
        For i As Integer = 0 To num - 1
            For ii As Integer = i To num - 1
                GridLocalMkts.Rows.Add(New Object() {MktList(i), MktList(ii), "", "", My.Resources.NotUpdated16})
            Next
        Next

    End Sub
#Region "buttons"
    ''' <summary>
    ''' The pair rows are rebuilt before the login check, so a logged-out user is left with blank
    ''' pairs, and any correlations shown before are discarded.
    ''' </summary>
    Private Sub BtnRho_Click(sender As Object, e As EventArgs) Handles BtnRho.Click
        RhoLabel.Text = "Connessione con il server..."
        RhoLabel.Refresh()
        ManageCorrelations()
        ' Lets the form process pending messages after the grid rebuild, before the login status
        ' is checked.
        Application.DoEvents()
        Dim MyUserStatus As String = WebFunctions.UserStatus
        If MyUserStatus = "Off" Then
            MessageBox.Show("E' necessario effettuare il log-in", "Non sei loggato", MessageBoxButtons.OK)
            Exit Sub
        End If
        RhoLabel.Text = "Invio richiesta..."
        RhoLabel.Refresh()
        DownloadRhoForecasts()

    End Sub

    ''' <summary>
    ''' Replaces GridLocalMkts with the correlations stored in the rfct file, marking each row
    ''' updated or not by comparing its date with the same limit used for returns.
    ''' </summary>
    Private Sub GetSavedCorrelations()
        Dim DialogResult As DialogResult

        Dim myUsr As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings
        OpenFileRfct.InitialDirectory = myUsr.RfctPath
        OpenFileRfct.FileName = OpenFileRfct.InitialDirectory & "\" & myUsr.RfctFile
        If Not FileIO.FileSystem.FileExists(OpenFileRfct.FileName) Then
            'ask user defined path
            DialogResult = MessageBox.Show("Cercare nel disco locale?", "File .rfct non trovato", MessageBoxButtons.YesNoCancel)
            If DialogResult = Windows.Forms.DialogResult.Yes Then OpenFileRfct.ShowDialog()
            If DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        Dim mFile As String = OpenFileRfct.FileName
        If Not FileIO.FileSystem.FileExists(OpenFileRfct.FileName) Then Exit Sub
        Dim mkFile() As String = System.IO.File.ReadAllLines(mFile)
        Dim num As Integer = mkFile.Count
        Dim myRho As PublicStructures.SavedCorrelations
        ' Cleared first, so the file defines the pair list rather than the market list file.
        GridLocalMkts.Rows.Clear()

        Dim DateLimit As Date = WebFunctions.LastDate("MM01")
        For i As Integer = 0 To num - 1
            myRho = DataBaseFunctions.ParseSavedCorr(mkFile(i))
            If myRho.LastUpdate >= DateLimit Then
                ' Dates are shown in general format here, while the download path writes short
                ' dates.
                GridLocalMkts.Rows.Add(New Object() {myRho.Mkt1, myRho.Mkt2, PublicFunctions.FormatRho(CStr(myRho.Rho)), FormatDateTime(myRho.LastUpdate, DateFormat.GeneralDate), My.Resources.Updated16})
            Else
                GridLocalMkts.Rows.Add(New Object() {myRho.Mkt1, myRho.Mkt2, PublicFunctions.FormatRho(CStr(myRho.Rho)), FormatDateTime(myRho.LastUpdate, DateFormat.GeneralDate), My.Resources.NotUpdated16})
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes every GridLocalMkts row through RhoRowContent and EncodeCorrelation to the rfct file
    ''' the user picks, replacing its contents.
    ''' </summary>
    Private Sub BtnSaveRho_Click(sender As Object, e As EventArgs) Handles BtnSaveRho.Click

        Dim myUsr As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings
        SaveFileRfct.InitialDirectory = myUsr.RfctPath
        SaveFileRfct.FileName = myUsr.RfctFile
        If SaveFileRfct.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim myWriter As New StreamWriter(SaveFileRfct.FileName)
        Dim myRow As PublicStructures.SavedCorrelations
        Dim num As Integer = GridLocalMkts.Rows.Count
        For i As Integer = 0 To num - 1
            myRow = RhoRowContent(i)
            myWriter.WriteLine(DataBaseFunctions.EncodeCorrelation(myRow))
        Next
        myWriter.Close()
        Dim MsgResult As DialogResult
        MsgResult = MsgBox("Correlazioni salvate con successo", MsgBoxStyle.OkOnly, "File salvato")
    End Sub

    Private Sub BtnLoadRhos_Click(sender As Object, e As EventArgs) Handles BtnLoadRhos.Click
        GetSavedCorrelations()
    End Sub

    ''' <summary>
    ''' Imports returns and volatilities from a user-chosen file in the efrv line format into rows
    ''' with matching codes, using the same matching rules as GetSavedRetsAndVols.
    ''' </summary>
    Private Sub btnQuantalys_Click(sender As Object, e As EventArgs) Handles btnQuantalys.Click

        ' The existence check below decides whether the chosen file is read.
        If OpenFileEfrv.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim mFile As String = OpenFileEfrv.FileName
        If Not FileIO.FileSystem.FileExists(OpenFileEfrv.FileName) Then Exit Sub
        Using efrvFile As New StreamReader(mFile)
        Dim Riga As String
        Dim myEfrvLine As PublicStructures.SavedRetsAndVols
        Do While Not efrvFile.EndOfStream
            Riga = efrvFile.ReadLine
            myEfrvLine = DataBaseFunctions.ParseSavedRetsAndVols(Riga)
            For iRow As Integer = 0 To (MarketsGrid.Rows.Count - 1)
                If MarketsGrid.Item(0, iRow).Value = myEfrvLine.Code Then 'We found a mkt in the aggregate file lis, we already have the code
                    MarketsGrid.Item(2, iRow).Value = FormatDateTime(myEfrvLine.LastUpdate, DateFormat.ShortDate)
                    ' Every matched row gets the updated icon. The saved manual flag is not read,
                    ' so a pencil marker on that row is replaced.
                    MarketsGrid.Item(5, iRow).Value = My.Resources.Updated16
                    MarketsGrid.Item(3, iRow).Value = PublicFunctions.FormatPct(CStr(myEfrvLine.ExpRet9m))
                    MarketsGrid.Item(4, iRow).Value = PublicFunctions.FormatPct(CStr(myEfrvLine.ExpVol1w))
                    Exit For
                End If
            Next
        Loop
        End Using
    End Sub
#End Region

End Class
