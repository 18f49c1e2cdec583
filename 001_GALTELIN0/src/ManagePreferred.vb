' Lets a user build, load and save lists of preferred instruments attached to markets, shown in a
' grouped iGrid. On load and on New, each market from GetMarketList becomes a row with no
' instrument. Choosing a .pref file in CbPrefFile rebuilds the grid from that file's instruments,
' joined to their markets by market code. Every path that fills the grid goes through
' PopulateGrid, and the click, add and save handlers read cells by the column keys it sets. Saving
' walks the grid rows and writes one encoded line per complete instrument into the user's default
' folder.
Imports EvteRio.Windows.iGridLib
Imports System.IO
''' <summary>
''' The form keeps no fields of its own: the grid rows are the only edit state, and each handler
''' reads or changes them directly.
''' </summary>
Public Class ManagePreferred
    Private Sub ManagePreferred_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Initialize iGrid with preferred instruments to add
        InitializeGrid()
        'Add all the lists of instruments available
        PopulateListOfPrefFiles()
    End Sub

    ''' <summary>
    ''' Builds one PrefList per market with only the market fields set. The instrument fields stay
    ''' unset, so PopulateGrid leaves those cells blank. Calling it discards any edits in the grid.
    ''' </summary>
    Private Sub InitializeGrid()
        'Initialise iGridItems with preferred instruments to add
        Dim MarketList() As Market, ListOfItems() As PrefList
        MarketList = GetMarketList()
        ' GetUpperBound(0) is the last index, so the array has the same length as MarketList. An
        ' empty market list gives an empty array, and the grid then has columns but no rows.
        ReDim ListOfItems(MarketList.GetUpperBound(0))
        For counter As Integer = 0 To MarketList.GetUpperBound(0)
            ListOfItems(counter).MktCode = MarketList(counter).MktCode
            ListOfItems(counter).MktName = MarketList(counter).Des
            ListOfItems(counter).MktCrncy = MarketList(counter).Crncy
        Next
        PopulateGrid(ListOfItems)
    End Sub

    ''' <summary>
    ''' Lists the .pref files in the default folder taken from the saved user settings. The combo is
    ''' cleared first, so repeated calls do not duplicate entries.
    ''' </summary>
    Private Sub PopulateListOfPrefFiles()
        Dim o As UserSettings, path As String, myfiles() As String, TxtFileName As String

        o = GetSavedUserSettings()
        path = o.DfltFolder
        CbPrefFile.Items.Clear()
        myfiles = Directory.GetFiles(path)
        For Each myfile In myfiles
            ' Removing the folder text leaves a leading backslash. For example, "C:\Data\a.pref"
            ' with folder "C:\Data" becomes "\a.pref", and the Replace on the Add line strips it
            ' so the combo shows "a.pref".
            TxtFileName = Replace(myfile, path, "")
            ' Only names for which GetRightTxt returns ".pref" are offered; other files in the
            ' folder are ignored.
            If GetRightTxt(TxtFileName, Len(TxtFileName) - 4) = ".pref" Then
                CbPrefFile.Items.Add(Replace(TxtFileName, "\", ""))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears and recreates all columns on each call, so it can be called again to replace the grid
    ''' contents. The column keys set here are the ones every other handler uses to read and write
    ''' cells.
    ''' </summary>
    Private Sub PopulateGrid(ListOfItems() As PrefList)
        'Initialise iGridItems
        Dim col As iGCol, CrncyList As New iGDropDownList, row As iGRow
        Dim AssetTypeList As New iGDropDownList
        iGridItems.BorderStyle = CType(3, iGBorderStyle)
        iGridItems.Cols.Clear()
        iGridItems.Rows.Clear()
        'Define Asset type list
        AssetTypeList.Items.Add("ETP")
        AssetTypeList.Items.Add("FUND")
        'Instantiate the ccy dropdownlist containing all currencies available
        CrncyList.Items.Add("EUR")
        CrncyList.Items.Add("USD")
        CrncyList.Items.Add("GBP")
        CrncyList.Items.Add("JPY")
        CrncyList.Items.Add("AUD")
        CrncyList.Items.Add("CAD")
        CrncyList.Items.Add("CHF")
        CrncyList.Items.Add("CZK")
        CrncyList.Items.Add("DKK")
        CrncyList.Items.Add("HKD")
        CrncyList.Items.Add("MXN")
        CrncyList.Items.Add("NOK")
        CrncyList.Items.Add("NZD")
        CrncyList.Items.Add("PLN")
        CrncyList.Items.Add("RUB")
        CrncyList.Items.Add("SEK")
        CrncyList.Items.Add("SGD")
        CrncyList.Items.Add("TRY")
        CrncyList.Items.Add("ZAR")

        'Add new column mkt code
        col = iGridItems.Cols.Add()
        ' The market code is hidden, but it still carries the value that save checks and that new
        ' rows copy from the clicked row.
        col.Visible = False
        col.Text = "Mkt Code"
        col.Width = 50
        col.CellStyle.Type = iGCellType.Text
        col.CellStyle.ReadOnly = iGBool.True
        col.CellStyle.BackColor = Color.LightGray
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.Key = "MktCode"

        'Add new column mkt name
        col = iGridItems.Cols.Add()
        col.Text = "Market Name"
        col.Width = 170
        col.CellStyle.Type = iGCellType.Text
        col.CellStyle.ReadOnly = iGBool.False
        col.CellStyle.BackColor = Color.LightGreen
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.Key = "MktName"

        'Add new column mkt crncy
        col = iGridItems.Cols.Add()
        col.Text = "Mkt Crncy"
        col.Width = 45
        col.CellStyle.Type = iGCellType.Text
        col.CellStyle.ReadOnly = iGBool.True
        col.CellStyle.BackColor = Color.LightGray
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.Key = "MktCrncy"
        col.Visible = False

        'Add new column instrument name
        col = iGridItems.Cols.Add()
        col.Text = "Instrument Name"
        col.Width = 250
        col.CellStyle.Type = iGCellType.Text
        col.CellStyle.ReadOnly = iGBool.False
        col.CellStyle.SingleClickEdit = iGBool.True
        col.CellStyle.BackColor = Color.White
        col.CellStyle.ForeColor = Color.Blue
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.Key = "InstrName"

        'Add new column instrument's ISIN
        col = iGridItems.Cols.Add()
        col.Text = "ISIN"
        col.Width = 87
        col.CellStyle.Type = iGCellType.Text
        col.CellStyle.ReadOnly = iGBool.False
        col.CellStyle.SingleClickEdit = iGBool.True
        col.CellStyle.BackColor = Color.White
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.Key = "InstrIsin"

        'Add new column Instrument's ccy
        col = iGridItems.Cols.Add()
        col.Text = "Crncy"
        col.Width = 60
        'Assign the CrncyList to the new column
        col.CellStyle.DropDownControl = CrncyList
        col.CellStyle.ReadOnly = iGBool.False
        col.CellStyle.SingleClickEdit = iGBool.True
        col.CellStyle.BackColor = Color.White
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.Key = "InstrCrncy"

        'Add new column Instrument's asset type
        col = iGridItems.Cols.Add()
        col.Text = "Type"
        col.Width = 70
        'Assign the AssetTypeList to the new column
        col.CellStyle.DropDownControl = AssetTypeList
        col.CellStyle.ReadOnly = iGBool.False
        col.CellStyle.SingleClickEdit = iGBool.True
        col.CellStyle.BackColor = Color.White
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.Key = "InstrType"

        'Add new column instrument's default Beta
        col = iGridItems.Cols.Add()
        col.Text = "Beta"
        col.Width = 40
        col.CellStyle.Type = iGCellType.Text
        col.CellStyle.ReadOnly = iGBool.False
        col.CellStyle.SingleClickEdit = iGBool.True
        col.CellStyle.BackColor = Color.LightYellow
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        col.Key = "InstrBeta"

        'Add new column allowing users to add a new instrument with same mkt
        col = iGridItems.Cols.Add()
        ' AddNew and Remove have no header text. They show images from ImageList1, whose indexes
        ' are set per row, and clicks on them are handled in iGridItems_CellClick.
        col.CellStyle.ImageList = ImageList1
        col.CellStyle.BackColor = Color.WhiteSmoke
        col.Width = 20
        col.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.Key = "AddNew"

        'Add new column allowing user to remove instrument
        col = iGridItems.Cols.Add()
        col.CellStyle.ImageList = ImageList1
        col.CellStyle.BackColor = Color.WhiteSmoke
        col.Width = 20
        col.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.Key = "Remove"

        'Add new column for grouping
        col = iGridItems.Cols.Add()
        ' AssetClass is read-only and filled from GetMktClass; it serves as the first grouping
        ' level.
        col.Text = "Asset class"
        col.ColHdrStyle.BackColor = Color.LightBlue
        col.CellStyle.Type = iGCellType.Text
        col.CellStyle.ReadOnly = iGBool.True
        col.Key = "AssetClass"

        'Set iGridItems.GroupBox properties
        iGridItems.GroupBox.Visible = True
        iGridItems.GroupBox.ColHdrBorderColor = Color.LightGray
        'Define attributes for grouping
        iGridItems.GroupObject.Add("AssetClass")
        iGridItems.GroupObject.Add("MktName")

        For counter As Integer = 0 To ListOfItems.GetUpperBound(0)
            row = iGridItems.Rows.Add()
            row.Cells("MktCode").Value = ListOfItems(counter).MktCode
            row.Cells("MktCrncy").Value = ListOfItems(counter).MktCrncy
            row.Cells("MktName").Value = ListOfItems(counter).MktName
            ' In Visual Basic a Nothing string compares equal to "". Unset fields from
            ' InitializeGrid are therefore skipped just like empty ones, and those cells stay
            ' blank.
            If Not ListOfItems(counter).InstrIsin = "" Then row.Cells("InstrIsin").Value = ListOfItems(counter).InstrIsin
            If Not ListOfItems(counter).InstrName = "" Then row.Cells("InstrName").Value = ListOfItems(counter).InstrName
            If Not ListOfItems(counter).InstrCrncy = "" Then row.Cells("InstrCrncy").Value = ListOfItems(counter).InstrCrncy
            If Not ListOfItems(counter).InstrType = "" Then row.Cells("InstrType").Value = ListOfItems(counter).InstrType
            ' The beta cell is filled for every row that carries an instrument, so a stored beta
            ' of 0 is kept; market-only rows leave it empty.
            If Not ListOfItems(counter).InstrIsin = "" Then row.Cells("InstrBeta").Value = ListOfItems(counter).InstrBeta
            ' Indexes 2 and 3 of ImageList1 give the icons for the add and remove columns. Each
            ' path that creates a row sets this same pair.
            row.Cells("AddNew").ImageIndex = 2
            row.Cells("Remove").ImageIndex = 3
            row.Cells("AssetClass").Value = GetMktClass(ListOfItems(counter).MktName)
        Next counter
        ' Group runs after all rows are added, so the rows are sorted into their asset class and
        ' market groups.
        iGridItems.Group()
    End Sub

    ''' <summary>
    ''' Replaces the grid with the instruments from the chosen file. Each instrument's market name
    ''' and currency come from a linear search of the market list on its code; with 3 instruments
    ''' and 10 markets that is at most 30 comparisons. If no market matches, the name and currency
    ''' stay unset. Markets with no instrument in the file get no row.
    ''' </summary>
    Private Sub CbPrefFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbPrefFile.SelectedIndexChanged
        Dim MarketList() As Market, ListOfPrefInstr() As PrefInstr, ListOfItems() As PrefList

        MarketList = GetMarketList()
        ListOfPrefInstr = GetPrefInstrList(CbPrefFile.Text)
        ' An empty instrument list gives an empty array, so the grid is rebuilt with columns only.
        ReDim ListOfItems(ListOfPrefInstr.GetUpperBound(0))
        For counter As Integer = 0 To ListOfPrefInstr.GetUpperBound(0)
            ListOfItems(counter).MktCode = ListOfPrefInstr(counter).RefMktCode
            'Get Mkt Name
            For counter2 As Integer = 0 To MarketList.GetUpperBound(0)
                If MarketList(counter2).MktCode = ListOfItems(counter).MktCode Then
                    ListOfItems(counter).MktName = MarketList(counter2).Des
                    ListOfItems(counter).MktCrncy = MarketList(counter2).Crncy
                    Exit For
                End If
            Next counter2
            ListOfItems(counter).InstrType = ListOfPrefInstr(counter).InstrType
            ListOfItems(counter).InstrCrncy = ListOfPrefInstr(counter).InstrCrncy
            ListOfItems(counter).InstrIsin = ListOfPrefInstr(counter).InstrIsin
            ListOfItems(counter).InstrName = ListOfPrefInstr(counter).InstrName
            ' The stored DefaultBeta becomes the row's beta, which PopulateGrid shows for every
            ' row that has an ISIN.
            ListOfItems(counter).InstrBeta = ListOfPrefInstr(counter).DefaultBeta
        Next counter

        'Update iGridItems
        PopulateGrid(ListOfItems)
    End Sub

    ''' <summary>
    ''' Discards the grid contents and shows one empty row per market again; nothing is written to
    ''' disk.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        'Initialise iGridItems with preferred instruments to add
        InitializeGrid()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim PrefFileName As String, o As UserSettings
        Dim myPath As String, filewriter As StreamWriter
        Dim line As PrefInstr, counter As Integer
        ' InputBox returns "" on Cancel as well as on blank input, so both abort before any file
        ' is opened.
        PrefFileName = InputBox("Si prega di dare un nome al file", "FILE NAME")
        If PrefFileName = "" Then
            MsgBox("Nome non valido", MsgBoxStyle.Critical, "Not saved")
            Exit Sub
        End If
        'Get My path
        o = GetSavedUserSettings()
        myPath = o.DfltFolder
        ' The file is created in the default folder with ".pref" appended, the same kind of file
        ' PopulateListOfPrefFiles lists. StreamWriter overwrites an existing file with the same
        ' name.
        filewriter = New StreamWriter(myPath + "\" + PrefFileName + ".pref")
        ' Finally closes the writer even when a row fails. The exception then propagates and the
        ' success message is not shown, but lines already written stay in the file.
        Try
        For counter = 0 To iGridItems.Rows.Count - 1
            ' A row is written only when its market code, currency, ISIN and type are all
            ' non-empty; the name may be blank. Rows that have only a market are skipped by this
            ' check.
            If iGridItems.Cells(counter, "MktCode").Text <> "" And iGridItems.Cells(counter, "InstrCrncy").Text <> "" And iGridItems.Cells(counter, "InstrIsin").Text <> "" And iGridItems.Cells(counter, "InstrType").Text <> "" Then
                line.RefMktCode = iGridItems.Cells(counter, "MktCode").Text
                line.InstrName = iGridItems.Cells(counter, "InstrName").Text
                line.InstrIsin = iGridItems.Cells(counter, "InstrIsin").Text
                line.InstrCrncy = iGridItems.Cells(counter, "InstrCrncy").Text
                line.InstrType = iGridItems.Cells(counter, "InstrType").Text
                ' A blank beta is saved as 1, the same value given to rows added through the
                ' AddNew column. Other text such as "0.8" is converted by CDbl under the current
                ' culture, and text that does not convert throws.
                If iGridItems.Cells(counter, "InstrBeta").Text = "" Then
                    line.DefaultBeta = 1
                Else
                    line.DefaultBeta = CDbl(iGridItems.Cells(counter, "InstrBeta").Text)
                End If
                ' The same line variable is used for every kept row. Each field set above is
                ' overwritten before encoding, so the written values always come from the current
                ' row.
                filewriter.WriteLine(EncodePrefInstrument(line))
            End If
        Next counter
        Finally
            filewriter.Close()
        End Try
        MsgBox("File salvato con successo")
    End Sub

    ''' <summary>
    ''' Acts only on clicks in the AddNew and Remove columns. Each change is confirmed with an
    ''' OK/Cancel message box and followed by Group, so the grid is regrouped.
    ''' </summary>
    Private Sub iGridItems_CellClick(sender As Object, e As iGCellClickEventArgs) Handles iGridItems.CellClick
        'First step is to check if click is on the add or remove column
        If IsNothing(iGridItems.CurCell) Then Exit Sub 'Very important control
        ' CurCell was checked above because reading ColKey when no cell is current would fail.
        Dim CurCol As String = iGridItems.CurCell.ColKey, CurRow As Integer, part As String, NewRow As Integer, NewInstr As iGRow
        Dim MyResult As DialogResult
        CurRow = iGridItems.CurRow.Index
        ' The new row is inserted directly below the clicked row.
        NewRow = CurRow + 1
        Select Case CurCol
            Case "AddNew"
                'add a new instrument of market
                part = "Si vuole aggiungere un altro strumento?"
                ' MsgBoxResult.Ok and DialogResult.OK both have the value 1, so the cast result
                ' can be compared with DialogResult.OK.
                MyResult = CType(MsgBox(part, MsgBoxStyle.OkCancel, "Confermare"), DialogResult)
                If MyResult = System.Windows.Forms.DialogResult.OK Then
                    'Add a new row
                    NewInstr = iGridItems.Rows.Insert(NewRow)
                    NewInstr.Cells("MktName").Value = iGridItems.Cells(CurRow, "MktName").Value
                    NewInstr.Cells("MktCode").Value = iGridItems.Cells(CurRow, "MktCode").Value
                    NewInstr.Cells("MktCrncy").Value = iGridItems.Cells(CurRow, "MktCrncy").Value
                    ' Copying the market name, code, currency and asset class puts the new row
                    ' into the clicked row's group once Group runs.
                    NewInstr.Cells("AssetClass").Value = iGridItems.Cells(CurRow, "AssetClass").Value
                    NewInstr.Cells("InstrName").Value = "preferred instrument's name"
                    NewInstr.Cells("InstrName").ForeColor = Color.Gray
                    NewInstr.Cells("InstrIsin").Value = "ISIN code"
                    NewInstr.Cells("InstrIsin").ForeColor = Color.Gray
                    ' Gray placeholder text marks the name and ISIN as not yet entered. The beta
                    ' starts at 1, the same default that save uses.
                    NewInstr.Cells("InstrBeta").Value = 1
                    NewInstr.Cells("AddNew").ImageIndex = 2
                    NewInstr.Cells("Remove").ImageIndex = 3
                    iGridItems.Group()
                End If
            Case "Remove"
                'remove current instrument
                part = CStr(iGridItems.Cells(CurRow, "InstrName").Value)
                part = "Rimuovere " + part + " dalla lista?"
                MyResult = CType(MsgBox(part, MsgBoxStyle.OkCancel, "Confermare"), DialogResult)
                If MyResult = System.Windows.Forms.DialogResult.OK Then
                    iGridItems.Rows.RemoveAt(CurRow)
                    iGridItems.Group()
                End If
            Case Else
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Adds a row for a market chosen in the modal dialog. On Cancel no row is added, but the
    ''' dialog is still disposed and the grid regrouped.
    ''' </summary>
    Private Sub AddRow_Click(sender As Object, e As EventArgs) Handles AddRow.Click
        'this will pop up a modal form to choose a new market
        Dim myNewMkt As Modal_mkt_choice, dres As DialogResult, NewMkt As iGRow
        'instantiate modal form
        myNewMkt = New Modal_mkt_choice()
        dres = myNewMkt.ShowDialog(Me)
        'the modal form returns DialogResult
        If dres = DialogResult.OK Then
            ' The new market row gets name, code, market currency and asset class, so it is
            ' grouped like the rows loaded from a list.
            NewMkt = iGridItems.Rows.Add()
            'the selected market is stored in MarketOfChoice property of the modal form
            NewMkt.Cells("MktName").Value = myNewMkt.MarketOfChoice
            NewMkt.Cells("AddNew").ImageIndex = 2
            NewMkt.Cells("Remove").ImageIndex = 3
            ' The market code and asset class are both derived from the chosen market name,
            ' through GetMktCode and GetMktClass.
            NewMkt.Cells("MktCode").Value = GetMktCode(myNewMkt.MarketOfChoice)
            NewMkt.Cells("AssetClass").Value = GetMktClass(myNewMkt.MarketOfChoice)
            ' The loop does not stop at the first match, so if several markets share the
            ' description, the last one's currency is kept.
            For Each mkt As Market In GetMarketList()
                If mkt.Des = myNewMkt.MarketOfChoice Then NewMkt.Cells("MktCrncy").Value = mkt.Crncy
            Next
        End If
        ' A form shown with ShowDialog is not disposed when it closes. It is disposed here, after
        ' its result and MarketOfChoice have been read.
        myNewMkt.Dispose()
        iGridItems.Group()

    End Sub
End Class
