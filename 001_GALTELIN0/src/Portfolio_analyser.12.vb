' Handles the save and allocation side of the portfolio analyser form: switching between creating
' and updating a saved portfolio, listing saved portfolios by client, writing the holdings grid
' back to the portfolio file, and rebuilding the asset-allocation tree grid. Saved portfolios live
' in one text file whose folder and name come from GetSavedUserSettings, with one encoded line per
' holding. A save rebuilds that file through a "_temp" copy and then swaps it in.
' GetAssetAllocation reads the holdings grid and sorts it by reference market. PortfolioRefresh
' depends on that order to group holdings under one parent row per market before calling
' UpdatePtfStats, with GetSelectedRefReturn choosing which forecast supplies each market's
' expected return.
Imports System.IO
Imports EvteRio.Windows
Imports EvteRio.Windows.iGridLib
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' New and Update act as a pair, so checking New clears Update. New mode unlocks the name,
    ''' currency, client code and risk profile fields for a fresh portfolio and locks the portfolio
    ''' picker; update mode does the opposite. SavePortfolio reads these same fields or ComboPtf
    ''' depending on BoxNew.
    ''' </summary>
    Private Sub BoxNew_CheckedChanged(sender As Object, e As EventArgs) Handles BoxNew.CheckedChanged
        BoxUpdate.Checked = Not BoxNew.Checked


        If BoxNew.Checked = True Then
            TxtPtfName.Enabled = True
            SavedPtfCrncy.Enabled = True
            txtClientCode.Enabled = True
            ComboCRP.Enabled = True

            ComboPtf.Enabled = False
        Else
            TxtPtfName.Enabled = False
            SavedPtfCrncy.Enabled = False
            txtClientCode.Enabled = False
            ComboCRP.Enabled = False

            ComboPtf.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A height of exactly 25 marks the collapsed state, and any other height is treated as
    ''' expanded, so the next call collapses it. The bottom edge stays nearly fixed: collapsed it is
    ''' 283 + 25 = 308, expanded 110 + 200 = 310, so the panel grows upward.
    ''' </summary>
    Private Sub OpenCloseSavePanel()

        If SavePanel.Height = 25 Then
            SavePanel.Height = 200
            SavePanel.Location = New Point(425, 110)
            SaveImg.Image = ImgClose
            SavePanel.BorderStyle = BorderStyle.FixedSingle
            SaveLbl.Text = ""
            SavePanel.BackColor = Color.WhiteSmoke
        Else
            SavePanel.Height = 25
            SavePanel.Location = New Point(425, 283)
            SaveImg.Image = ImgSaveOpen
            SavePanel.BorderStyle = BorderStyle.None
            SaveLbl.Text = "Save current portfolio"
            SavePanel.BackColor = Color.Transparent
        End If

    End Sub

    ''' <summary>
    ''' Fills ListOfPtfByCode with the names of saved portfolios whose client code matches column 0
    ''' of the clicked row. No current cell, an empty or Nothing code, or an unreadable portfolio
    ''' list all jump to error1 and leave the list as it was.
    ''' </summary>
    Private Sub DataGridClients_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridClients.CellClick

        Dim CurrentSettings As UserSettings = GetSavedUserSettings()
        Dim CurrentRow As Integer = 0
        If IsNothing(DataGridClients.CurrentCell) Then GoTo error1
        CurrentRow = DataGridClients.CurrentCell.RowIndex

        Dim SelectedClientCode As String = DataGridClients.Item(0, CurrentRow).Value

        If SelectedClientCode = "" Then GoTo error1

        Dim ListOfPtf() As SavedPortfolio = GetListOfPortfolios(CurrentSettings.CptfPath, CurrentSettings.CptfFile)
        If IsNothing(ListOfPtf) Then GoTo error1

        ' The list is cleared only after the portfolio list has loaded, so a failed load keeps the
        ' previous entries visible.
        ListOfPtfByCode.Items.Clear()

        For m = 0 To ListOfPtf.GetUpperBound(0)
            If ListOfPtf(m).ClientCode = SelectedClientCode Then ListOfPtfByCode.Items.Add(ListOfPtf(m).PtfName)
        Next

error1:

    End Sub

    ''' <summary>
    ''' Refills GridPtfNames with one row per saved portfolio, name in column 0 and client code in
    ''' column 1; if the list cannot be read, the grid keeps its old rows.
    ''' </summary>
    Private Sub PopulatePtfGrid()
        Dim CurrentSettings As UserSettings = GetSavedUserSettings()
        Dim ListOfPtf() As SavedPortfolio = GetListOfPortfolios(CurrentSettings.CptfPath, CurrentSettings.CptfFile)
        If IsNothing(ListOfPtf) Then GoTo error1

        GridPtfNames.Rows.Clear()

        For m = 0 To ListOfPtf.GetUpperBound(0)
            GridPtfNames.Rows.Add()
            ' Rows.Count - 1 addresses the row that Rows.Add just appended.
            GridPtfNames.Item(0, GridPtfNames.Rows.Count - 1).Value = ListOfPtf(m).PtfName
            GridPtfNames.Item(1, GridPtfNames.Rows.Count - 1).Value = ListOfPtf(m).ClientCode
        Next


error1:

    End Sub

    ''' <summary>
    ''' Picking a portfolio from the client list switches the form to update mode and puts the name
    ''' into ComboPtf, which is where SavePortfolio's update path reads the target portfolio.
    ''' </summary>
    Private Sub ListOfPtfByCode_Click(sender As Object, e As EventArgs) Handles ListOfPtfByCode.Click

        Dim SelectedPtf As String = ListOfPtfByCode.Text
        BoxUpdate.Checked = True
        ComboPtf.Text = SelectedPtf


    End Sub

    ''' <summary>
    ''' Rebuilds the portfolio file from the holdings grid. Everything goes into the "_temp" sibling
    ''' first, and only after the copied lines and new holdings are written is the original deleted
    ''' and the temp file renamed, so an exception before that point leaves the original file
    ''' untouched. New mode appends a portfolio; update mode replaces every line of the named one.
    ''' </summary>
    Private Sub SavePortfolio()

        Dim CurrentSettings As UserSettings = GetSavedUserSettings()

        Dim IsNewPtf As Boolean = True

        If BoxNew.Checked Then IsNewPtf = True Else IsNewPtf = False

        ' The writer opens the "_temp" file before any validation, so the Finally below closes it
        ' on every exit. Otherwise the temporary file stays locked and the next save cannot reopen it.
        Dim Writer As New StreamWriter(CurrentSettings.CptfPath & "\" & CurrentSettings.CptfFile & "_temp")
        'in questo writer andranno scritte tutte le righe che NON vanno modificate / il portafoglio in considerazione va scritto riga per riga senza considerarne i valori delle holdings
        Try

        If IsNewPtf Then
            Dim NewPtf As ClientPortfolio
            NewPtf.ClientCode = txtClientCode.Text.ToString
            NewPtf.PtfName = TxtPtfName.Text.ToString
            ' A validation failure closes the writer and leaves behind an empty "_temp" file; the
            ' next save's StreamWriter truncates it.
            If NewPtf.PtfName = "" Then MsgBox("Si prega di assegnare un nome al portafoglio", MsgBoxStyle.Critical, "Portafoglio NON salvato") : Writer.Close() : Exit Sub
            NewPtf.PtfCrncy = SavedPtfCrncy.Text.ToString
            If NewPtf.PtfCrncy = "" Then MsgBox("Impostare una valuta base per il portafoglio", MsgBoxStyle.Critical, "Portafoglio NON salvato") : Writer.Close() : Exit Sub
            NewPtf.ClientRiskProfile = ComboCRP.Text
            Dim ButtonClicked As DialogResult
            Dim CurrentPath As String = CurrentSettings.CptfPath & "\" & CurrentSettings.CptfFile
            ' Yes and Cancel both fall through to the existence check below. That check tests the chosen
            ' file, or the settings path if none was chosen, and aborts the save if the file is still missing.
            If My.Computer.FileSystem.FileExists(CurrentPath) = False Then
                ButtonClicked = MessageBox.Show("Si desidera cercare nel disco locale?", "Default .cptf non trovato", MessageBoxButtons.YesNoCancel)
                ' Only Yes followed by OK in the file dialog changes CurrentPath. Lines are then
                ' copied from the chosen file, but the result is still written under the settings
                ' path and file name at the end.
                If ButtonClicked = DialogResult.Yes AndAlso OpenFilePortfolios.ShowDialog() = DialogResult.OK Then CurrentPath = OpenFilePortfolios.FileName
                If ButtonClicked = DialogResult.No Then GoTo error2
            End If
            If My.Computer.FileSystem.FileExists(CurrentPath) = False Then GoTo error2
            ' In new mode every existing line is copied verbatim, so the new portfolio's holdings
            ' land after all saved portfolios.
            Dim Reader As New StreamReader(CurrentPath)

            While Not Reader.EndOfStream
                Writer.WriteLine(Reader.ReadLine)
            End While

            Reader.Close()
            Reader.Dispose()


            For i = 0 To iGholdings.Rows.Count - 1
                Dim CurrentHolding As PortfolioHolding = GetHoldingFromGrid(i)
                ' Rows with a zero quantity are not saved; every kept row carries the
                ' portfolio-level fields from NewPtf plus the holding's own values.
                If CurrentHolding.Qty = 0 Or IsNothing(CurrentHolding.Qty) Then GoTo nextHolding

                Dim NewPtfLine As ClientPortfolio
                NewPtfLine.AssetCrncy = CurrentHolding.AssetCrncy.ToString
                NewPtfLine.AssetID = CurrentHolding.AssetID.ToString
                NewPtfLine.AssetName = CurrentHolding.AssetName.ToString
                NewPtfLine.AssetType = CurrentHolding.AssetType.ToString
                NewPtfLine.Beta = CDbl(CurrentHolding.Beta.ToString)
                NewPtfLine.ClientCode = NewPtf.ClientCode.ToString
                NewPtfLine.ClientRiskProfile = NewPtf.ClientRiskProfile
                ' Dates are written as year-month-day without zero padding, so months and days
                ' below 10 take one digit; LastChange stamps today's date on each line.
                NewPtfLine.CreationDate = Year(CurrentHolding.CreationDate).ToString & "-" & Month(CurrentHolding.CreationDate).ToString & "-" & DateAndTime.Day(CurrentHolding.CreationDate).ToString
                NewPtfLine.FxCrossRate = CDbl(CurrentHolding.FxCrossRate.ToString)
                NewPtfLine.LastChange = Year(Today()).ToString & "-" & Month(Today()).ToString & "-" & DateAndTime.Day(Today()).ToString
                NewPtfLine.LastPrice = CDbl(CurrentHolding.LastPrice.ToString)
                NewPtfLine.LastPriceAdj = CDbl(CurrentHolding.LastPriceAdj.ToString)
                NewPtfLine.PtfCrncy = NewPtf.PtfCrncy.ToString
                NewPtfLine.PtfName = NewPtf.PtfName.ToString
                NewPtfLine.Qty = CDbl(CurrentHolding.Qty.ToString)
                NewPtfLine.RefMarket = CurrentHolding.RefMarket.ToString
                NewPtfLine.RefMktAdjExposure = CDbl(CurrentHolding.RefMktAdjExposure.ToString)
                NewPtfLine.HoldingID = CurrentHolding.HoldingID.ToString

                Writer.WriteLine(EncodePortfolioData(NewPtfLine))

nextHolding:   'alternativa a define subprocedures

            Next


            Reader.Close()
            Writer.Close()

            If My.Computer.FileSystem.FileExists(CurrentSettings.CptfPath & "\" & CurrentSettings.CptfFile) Then My.Computer.FileSystem.DeleteFile(CurrentSettings.CptfPath & "\" & CurrentSettings.CptfFile)
            ' RenameFile takes only the new name, so the temp file stays in CptfPath and takes the
            ' configured file name.
            My.Computer.FileSystem.RenameFile(CurrentSettings.CptfPath & "\" & CurrentSettings.CptfFile & "_temp", CurrentSettings.CptfFile)
            MsgBox("Portfolio succesfully saved", , )

        End If

        If IsNewPtf = False Then
            ' Update mode takes the target name from ComboPtf and reuses the name, currency and
            ' client code recorded for it by GetPortfolioRevisions. The risk profile comes from
            ' ClientDataByCode rather than ComboCRP, and a Nothing client code becomes "" so the
            ' later ToString calls have a value.
            Dim PtfNameToSet As String = ComboPtf.Text
            Dim SelectedPtf As SavedPortfolio = GetPortfolioRevisions(PtfNameToSet, CurrentSettings.CptfPath, CurrentSettings.CptfFile)
            Dim NewPtfLastChange As String = Year(SelectedPtf.FirstDate).ToString & "-" & Month(SelectedPtf.FirstDate).ToString & "-" & DateAndTime.Day(SelectedPtf.FirstDate).ToString

            Dim AlreadySavedPtf As ClientPortfolio
            If IsNothing(SelectedPtf.ClientCode) = False Then AlreadySavedPtf.ClientCode = SelectedPtf.ClientCode Else AlreadySavedPtf.ClientCode = ""
            AlreadySavedPtf.PtfName = SelectedPtf.PtfName.ToString
            AlreadySavedPtf.PtfCrncy = SelectedPtf.PtfCrncy.ToString
            AlreadySavedPtf.ClientRiskProfile = ClientDataByCode(AlreadySavedPtf.ClientCode).RiskProfile

            Dim ButtonClicked As DialogResult
            Dim CurrentPath As String = CurrentSettings.CptfPath & "\" & CurrentSettings.CptfFile
            ' The existence check below tests the settings path, and while that file is missing
            ' the save ends at error2.
            If My.Computer.FileSystem.FileExists(CurrentPath) = False Then
                ButtonClicked = MessageBox.Show("Do you want to browse your disk?", "Default .cptf file not found", MessageBoxButtons.YesNoCancel)
                If ButtonClicked = DialogResult.Yes Then OpenFileCldb.ShowDialog()
                If ButtonClicked = DialogResult.No Then GoTo error2
            End If
            If My.Computer.FileSystem.FileExists(CurrentPath) = False Then GoTo error2

            Dim Reader As New StreamReader(CurrentPath)


            ' Every saved line is parsed and re-encoded, and lines whose PtfName equals the target
            ' are dropped. The portfolio's previous holdings are therefore replaced wholesale by
            ' the grid rows written next, while other portfolios pass through a
            ' ParseSavedPortfolioData and EncodePortfolioData round trip rather than a verbatim
            ' copy.
            Do While Not Reader.EndOfStream

                Dim RowToCopy As ClientPortfolio = ParseSavedPortfolioData(Reader.ReadLine)

                If RowToCopy.PtfName = AlreadySavedPtf.PtfName Then GoTo nextLine

                Writer.WriteLine(EncodePortfolioData(RowToCopy))
nextLine:

            Loop

            Reader.Close()
            Reader.Dispose()


            For i = 0 To iGholdings.Rows.Count - 1
                Dim CurrentHolding As PortfolioHolding = GetHoldingFromGrid(i)
                ' Only a zero quantity is skipped here; each kept row takes the client, risk
                ' profile, currency and name of the saved portfolio.
                If CurrentHolding.Qty = 0 Then GoTo nextHolding2

                Dim NewPtfLine As ClientPortfolio
                NewPtfLine.AssetCrncy = CurrentHolding.AssetCrncy.ToString
                NewPtfLine.AssetID = CurrentHolding.AssetID.ToString
                NewPtfLine.AssetName = CurrentHolding.AssetName.ToString
                NewPtfLine.AssetType = CurrentHolding.AssetType.ToString
                NewPtfLine.Beta = CDbl(CurrentHolding.Beta.ToString)
                NewPtfLine.ClientCode = AlreadySavedPtf.ClientCode.ToString
                NewPtfLine.ClientRiskProfile = AlreadySavedPtf.ClientRiskProfile
                NewPtfLine.CreationDate = Year(CurrentHolding.CreationDate).ToString & "-" & Month(CurrentHolding.CreationDate).ToString & "-" & DateAndTime.Day(CurrentHolding.CreationDate).ToString
                NewPtfLine.FxCrossRate = CDbl(CurrentHolding.FxCrossRate.ToString)
                NewPtfLine.LastChange = Year(Today()).ToString & "-" & Month(Today()).ToString & "-" & DateAndTime.Day(Today()).ToString
                NewPtfLine.LastPrice = CDbl(CurrentHolding.LastPrice.ToString)
                NewPtfLine.LastPriceAdj = CDbl(CurrentHolding.LastPriceAdj.ToString)
                NewPtfLine.PtfCrncy = AlreadySavedPtf.PtfCrncy.ToString
                NewPtfLine.PtfName = AlreadySavedPtf.PtfName.ToString
                NewPtfLine.Qty = CDbl(CurrentHolding.Qty.ToString)
                NewPtfLine.RefMarket = CurrentHolding.RefMarket.ToString
                NewPtfLine.RefMktAdjExposure = CDbl(CurrentHolding.RefMktAdjExposure.ToString)
                NewPtfLine.HoldingID = CurrentHolding.HoldingID.ToString

                Writer.WriteLine(EncodePortfolioData(NewPtfLine))

nextHolding2:   'alternativa a define subprocedures

            Next


            Reader.Close()
            Writer.Close()

            ' The settings file was confirmed to exist above, so it is deleted without a second
            ' check before the temp file takes its name.
            My.Computer.FileSystem.DeleteFile(CurrentSettings.CptfPath & "\" & CurrentSettings.CptfFile)
            My.Computer.FileSystem.RenameFile(CurrentSettings.CptfPath & "\" & CurrentSettings.CptfFile & "_temp", CurrentSettings.CptfFile)
            MsgBox("Portafoglio salvato con successo", , )

        End If


        Finally
            ' Runs on every exit from the Try, including exceptions, the validation exits and the
            ' jumps to error2.
            Writer.Close()
        End Try

' Reached when the portfolio file is missing or the user answers No; the original file is
' untouched and the "_temp" file stays on disk.
error2:
        Writer.Close()

    End Sub

    ''' <summary>
    ''' Collects the holdings grid rows that have a Qty value into an array sorted by RefMarket, the
    ''' grouping PortfolioRefresh relies on. The array starts with one empty slot. The last slot is
    ''' filled while its AssetID is empty, and the array grows by one only after that slot holds an
    ''' asset. With no qualifying rows the result is one default holding, never an empty array.
    ''' </summary>
    Private Function GetAssetAllocation() As PortfolioHolding()

        Dim HoldingsCount As Integer = iGholdings.Rows.Count - 1

        Dim TmpAssetAllocation(0) As PortfolioHolding


        For i = 0 To HoldingsCount
            ' Only a Nothing quantity is skipped; a Qty of 0 still enters the allocation, unlike
            ' in SavePortfolio.
            If IsNothing(iGholdings.Cells(i, "Qty").Value) Then GoTo skip
            If TmpAssetAllocation(TmpAssetAllocation.GetUpperBound(0)).AssetID = "" Then
                TmpAssetAllocation(TmpAssetAllocation.GetUpperBound(0)) = GetHoldingFromGrid(i)
            Else
                ReDim Preserve TmpAssetAllocation(TmpAssetAllocation.GetUpperBound(0) + 1)
                TmpAssetAllocation(TmpAssetAllocation.GetUpperBound(0)) = GetHoldingFromGrid(i)
            End If
skip:
        Next


        HoldingsCount = TmpAssetAllocation.GetUpperBound(0)

        Dim temp As PortfolioHolding

        ' Bubble sort, ascending by the RefMarket string. Each inner pass swaps adjacent
        ' out-of-order pairs, and count + 1 passes are enough to finish. Example: markets B, A, B
        ' become A, B, B on the first pass, placing the two B holdings next to each other.
        For j = 0 To HoldingsCount
            For x = 1 To HoldingsCount
                If TmpAssetAllocation(x - 1).RefMarket > TmpAssetAllocation(x).RefMarket Then
                    temp = TmpAssetAllocation(x)
                    TmpAssetAllocation(x) = TmpAssetAllocation(x - 1)
                    TmpAssetAllocation(x - 1) = temp
                End If
            Next
        Next



        Return TmpAssetAllocation

    End Function

    ''' <summary>
    ''' Rebuilds GridAA as a two-level tree: one parent row per reference market with its total,
    ''' portfolio share and expected 1y return, and one child row per holding with its amount and
    ''' share of that market. It then fills the two value labels and calls UpdatePtfStats. An empty
    ''' holdings grid skips everything.
    ''' </summary>
    Private Sub PortfolioRefresh()

        If iGholdings.Rows.Count <= 0 Then GoTo error1

        Dim TmpAssetAlloc() As PortfolioHolding = GetAssetAllocation()

        Dim AssetAlloc_Grid(TmpAssetAlloc.GetUpperBound(0)) As AA_Grid
        Dim MktList(0) As Market
        Dim SubtotalsDetail() As Subtotals

        ' Because holdings arrive sorted by market, a change between neighbours marks a new
        ' market. MktList therefore gets each distinct market once, in sorted order, with class,
        ' area, currency, code, duration and type from the GetMkt lookups.
        For i = 0 To TmpAssetAlloc.GetUpperBound(0)
            If i = 0 Then
                AssetAlloc_Grid(0).RefBenhmark = TmpAssetAlloc(0).RefMarket
                AssetAlloc_Grid(0).HoldingAmount = TmpAssetAlloc(0).RefMktAdjExposure
                AssetAlloc_Grid(0).HoldingCrncy = TmpAssetAlloc(0).AssetCrncy
                AssetAlloc_Grid(0).ReferenceCrncy = TmpAssetAlloc(0).PtfCrncy
                AssetAlloc_Grid(0).AssetName = TmpAssetAlloc(0).AssetName

                MktList(0).Des = TmpAssetAlloc(0).RefMarket
                MktList(0).AssetClass = GetMktClass(TmpAssetAlloc(0).RefMarket)
                MktList(0).Area = GetMktArea(TmpAssetAlloc(0).RefMarket)
                MktList(0).Crncy = GetMktCrncy(TmpAssetAlloc(0).RefMarket)
                MktList(0).MktCode = GetMktCode(TmpAssetAlloc(0).RefMarket)
                MktList(0).Duration = GetMktDuration(TmpAssetAlloc(0).RefMarket)
                MktList(0).MktType = GetMktType(TmpAssetAlloc(0).RefMarket)

            Else
                AssetAlloc_Grid(i).RefBenhmark = TmpAssetAlloc(i).RefMarket
                AssetAlloc_Grid(i).HoldingAmount = TmpAssetAlloc(i).RefMktAdjExposure
                AssetAlloc_Grid(i).HoldingCrncy = TmpAssetAlloc(i).AssetCrncy
                AssetAlloc_Grid(i).ReferenceCrncy = TmpAssetAlloc(i).PtfCrncy
                AssetAlloc_Grid(i).AssetName = TmpAssetAlloc(i).AssetName

                If TmpAssetAlloc(i).RefMarket <> TmpAssetAlloc(i - 1).RefMarket Then
                    ReDim Preserve MktList(MktList.GetUpperBound(0) + 1)
                    MktList(MktList.GetUpperBound(0)).Des = TmpAssetAlloc(i).RefMarket
                    MktList(MktList.GetUpperBound(0)).AssetClass = GetMktClass(TmpAssetAlloc(i).RefMarket)
                    MktList(MktList.GetUpperBound(0)).Area = GetMktArea(TmpAssetAlloc(i).RefMarket)
                    MktList(MktList.GetUpperBound(0)).Crncy = GetMktCrncy(TmpAssetAlloc(i).RefMarket)
                    MktList(MktList.GetUpperBound(0)).MktCode = GetMktCode(TmpAssetAlloc(i).RefMarket)
                    MktList(MktList.GetUpperBound(0)).Duration = GetMktDuration(TmpAssetAlloc(i).RefMarket)
                    MktList(MktList.GetUpperBound(0)).MktType = GetMktType(TmpAssetAlloc(i).RefMarket)
                End If
            End If
        Next

        Dim TtlExposure, OptimizedTtlExposure As Double

        TtlExposure = 0 : OptimizedTtlExposure = 0

        ReDim SubtotalsDetail(MktList.GetUpperBound(0))

        For x = 0 To MktList.GetUpperBound(0)
            SubtotalsDetail(x).MktName = MktList(x).Des
        Next

        'ciclo in cui calcolo l'esposizione totale di ogni mercato
        For l = 0 To MktList.GetUpperBound(0)
            ' Sums RefMktAdjExposure per market by name, checking every holding against every
            ' market.
            For k = 0 To TmpAssetAlloc.GetUpperBound(0)
                If SubtotalsDetail(l).MktName = TmpAssetAlloc(k).RefMarket Then
                    SubtotalsDetail(l).TtlAmnt = SubtotalsDetail(l).TtlAmnt + TmpAssetAlloc(k).RefMktAdjExposure
                End If
            Next
        Next

        'Ciclo in cui calcolo l'esposizione totale del portafoglio
        For x = 0 To TmpAssetAlloc.GetUpperBound(0)
            TtlExposure = TtlExposure + TmpAssetAlloc(x).RefMktAdjExposure
            ' InStr is 1-based, so > 1 means HoldingID holds a "/" after its first character; such
            ' holdings add Qty × LastPriceAdj × Beta, for example 10 × 50 × 1.2 = 600. Other
            ' holdings divide their exposure by Beta, and a Beta of 0 there yields an infinite or
            ' NaN Double rather than an exception.
            If InStr(TmpAssetAlloc(x).HoldingID, "/") > 1 Then
                OptimizedTtlExposure = OptimizedTtlExposure + (TmpAssetAlloc(x).Qty * TmpAssetAlloc(x).LastPriceAdj * TmpAssetAlloc(x).Beta)
            Else
                OptimizedTtlExposure = OptimizedTtlExposure + (TmpAssetAlloc(x).RefMktAdjExposure / TmpAssetAlloc(x).Beta)
            End If

        Next

        'aggiungo le percentuali alle asset allocation
        For z = 0 To TmpAssetAlloc.GetUpperBound(0)
            For w = 0 To MktList.GetUpperBound(0)
                ' PctBenchmark is the holding's share of its market and PctTotal the market's
                ' share of total exposure. Example: holdings of 30 and 70 in market A and 100 in
                ' market B give a market A total of 100 and an overall total of 200, so the 30
                ' holding gets PctBenchmark 0.3 and PctTotal 0.5.
                If AssetAlloc_Grid(z).RefBenhmark = SubtotalsDetail(w).MktName Then
                    AssetAlloc_Grid(z).PctBenchmark = AssetAlloc_Grid(z).HoldingAmount / SubtotalsDetail(w).TtlAmnt
                    AssetAlloc_Grid(z).RefMktTtlAmount = SubtotalsDetail(w).TtlAmnt
                    AssetAlloc_Grid(z).PctTotal = SubtotalsDetail(w).TtlAmnt / TtlExposure
                    Exit For
                End If
            Next
        Next

        ' Columns and rows are rebuilt on every refresh, and the column 1 header uses the first
        ' holding's portfolio currency. The column 2 and 3 format strings multiply by 100, so 0.3
        ' shows as 30.00%.
        GridAA.Rows.Clear()
        GridAA.Cols.Clear()

        Dim NewRow As iGRow

        GridAA.Cols.Count = 4
        GridAA.Cols(0).Text = "Reference market"
        GridAA.Cols(1).Text = AssetAlloc_Grid(0).ReferenceCrncy & " Exposure"
        GridAA.Cols(2).Text = "% Exposure"
        GridAA.Cols(3).Text = "1y ExpRet"

        GridAA.Cols(0).Width = 200
        GridAA.Cols(1).Width = 90
        GridAA.Cols(2).Width = 80
        GridAA.Cols(3).Width = 80

        GridAA.Cols(0).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
        GridAA.Cols(1).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        GridAA.Cols(2).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        GridAA.Cols(3).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight

        GridAA.Cols(2).CellStyle.FormatString = "{0:0.00%}"
        GridAA.Cols(3).CellStyle.FormatString = "{0:0.0%}"

        GridAA.TreeLines.Visible = True
        GridAA.TreeLines.Color = Color.DarkGray
        GridAA.GridLines.Mode = iGGridLinesMode.None

        ' A parent row is added before the first holding and whenever the market differs from the
        ' previous holding's; each holding then gets a child row beneath it, and parents start
        ' collapsed.
        For k = 0 To TmpAssetAlloc.GetUpperBound(0)
            If k = 0 Then
                NewRow = GridAA.Rows.Add
                NewRow.Level = 0
                NewRow.Sortable = True
                NewRow.Expanded = False
                NewRow.CellStyle.BackColor = Color.WhiteSmoke
                NewRow.TreeButton = iGTreeButtonState.Visible
                NewRow.Cells(0).Value = AssetAlloc_Grid(k).RefBenhmark
                NewRow.Cells(1).Value = FormatNumber(AssetAlloc_Grid(k).RefMktTtlAmount, 0)
                NewRow.Cells(2).Value = AssetAlloc_Grid(k).PctTotal
                ' ExpRet9m is divided by 100 because the "0.0%" format multiplies by 100 again for
                ' display. ReturnBaseChanged then converts the value from a 9m to a 1y basis,
                ' using the forecast set chosen in GetSelectedRefReturn.
                NewRow.Cells(3).Value = ReturnBaseChanged(GetMktExpRetVol(AssetAlloc_Grid(k).RefBenhmark, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")

                NewRow = GridAA.Rows.Add
                NewRow.Level = 1
                NewRow.Sortable = False
                NewRow.CellStyle.ForeColor = Color.Blue
                NewRow.VisibleParentExpanded = False
                NewRow.TreeButton = iGTreeButtonState.Hidden
                NewRow.Cells(0).Value = AssetAlloc_Grid(k).AssetName
                NewRow.Cells(1).Value = FormatNumber(AssetAlloc_Grid(k).HoldingAmount, 0)
                NewRow.Cells(2).Value = AssetAlloc_Grid(k).PctBenchmark
            Else
                If k > 0 Then
                    If TmpAssetAlloc(k).RefMarket <> TmpAssetAlloc(k - 1).RefMarket Then
                        NewRow = GridAA.Rows.Add
                        NewRow.Level = 0
                        NewRow.Sortable = True
                        NewRow.Expanded = False
                        NewRow.CellStyle.BackColor = Color.WhiteSmoke
                        NewRow.TreeButton = iGTreeButtonState.Visible
                        NewRow.Cells(0).Value = TmpAssetAlloc(k).RefMarket
                        NewRow.Cells(1).Value = FormatNumber(AssetAlloc_Grid(k).RefMktTtlAmount, 0)
                        NewRow.Cells(2).Value = AssetAlloc_Grid(k).PctTotal
                        NewRow.Cells(3).Value = ReturnBaseChanged(GetMktExpRetVol(AssetAlloc_Grid(k).RefBenhmark, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")

                        NewRow = GridAA.Rows.Add
                        NewRow.Level = 1
                        NewRow.Sortable = False
                        NewRow.CellStyle.ForeColor = Color.Blue
                        NewRow.VisibleParentExpanded = False
                        NewRow.TreeButton = iGTreeButtonState.Hidden
                        NewRow.Cells(0).Value = TmpAssetAlloc(k).AssetName
                        NewRow.Cells(1).Value = FormatNumber(AssetAlloc_Grid(k).HoldingAmount, 0)
                        NewRow.Cells(2).Value = AssetAlloc_Grid(k).PctBenchmark
                    Else
                        NewRow = GridAA.Rows.Add
                        NewRow.Level = 1
                        NewRow.Sortable = False
                        NewRow.CellStyle.ForeColor = Color.Blue
                        NewRow.VisibleParentExpanded = False
                        NewRow.TreeButton = iGTreeButtonState.Hidden
                        NewRow.Cells(0).Value = TmpAssetAlloc(k).AssetName
                        NewRow.Cells(1).Value = FormatNumber(AssetAlloc_Grid(k).HoldingAmount, 0)
                        NewRow.Cells(2).Value = AssetAlloc_Grid(k).PctBenchmark
                    End If
                End If
            End If
        Next

        ' Both labels use the first holding's portfolio currency. lblPtfVal shows the plain
        ' exposure total, and lblPtfActual the total built from the HoldingID and Beta rule above.
        lblPtfVal.Text = FormatNumber(TtlExposure, 0) & " " & TmpAssetAlloc(0).PtfCrncy
        lblPtfActual.Text = FormatNumber(OptimizedTtlExposure, 0) & " " & TmpAssetAlloc(0).PtfCrncy


        ' UpdatePtfStats runs only after GridAA and both labels have been filled.
        UpdatePtfStats()
error1:

    End Sub

    ''' <summary>
    ''' Maps the ComboPrevisioni index 0 to 4 to a forecast key; any other index, including -1 when
    ''' nothing is selected, keeps the default "NSF".
    ''' </summary>
    Private Function GetSelectedRefReturn() As String


        Dim Temp As String = "NSF"

        If ComboPrevisioni.SelectedIndex = 0 Then Temp = "QLYS"
        If ComboPrevisioni.SelectedIndex = 1 Then Temp = "QLYSadj"
        If ComboPrevisioni.SelectedIndex = 2 Then Temp = "LT"
        If ComboPrevisioni.SelectedIndex = 3 Then Temp = "LTadj"
        If ComboPrevisioni.SelectedIndex = 4 Then Temp = "NSF"


        Return Temp

    End Function




End Class
