' Code-behind for a portfolio-building form that fills its lists and grids from settings-based
' files and shows a saved asset allocation market by market. On load it fills the asset-allocation
' list, sets up the weights grid, and loads the client file, the ".pref" lists in the default
' folder and the fund universe names. Selecting an allocation reads its records, writes each
' market into a collapsible tree grid, and refills the market combo. Choosing a market there
' rebuilds the instruments grid. Each routine reads the user settings again rather than sharing a
' cached copy.
Imports System.IO
Imports EvteRio.Windows.iGridLib
Imports System.Drawing.Printing


Partial Public Class PortfolioBuilder
    Inherits System.Windows.Forms.Form

    Private Sub PortfolioBuilder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call RefreshAaList()            '(left iGrid)
        Call SetupGridWeights()         '(right iGrid)
        Call LoadClientData()           '(Clients grid)
        Call LoadListOfPrefFiles()      'Load list past screening
        Call LoadFundUniverses()        'Load list of FnduniverseFile
    End Sub
    Private Sub LoadListOfPrefFiles()
        Dim cLdbPath As String
        Dim FileName, LocalFileName As String

        ' Controllo che abbia caricato i dati di Alpha Vantage
        Dim CUS As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        ' When no Alpha Vantage API key is saved, the key dialog opens modally and must close
        ' before the folder scan goes on. The folder path comes from the settings read before the
        ' dialog opened.
        If CUS.AV_API = "" Then
            Dim AAVF As New Modal_Alpha_Vantage
            AAVF.ShowDialog()
        End If

        cLdbPath = CUS.DfltFolder
        'Carico la lista dei files preferiti già scremati
        CbPrefFile.Items.Clear()
        ' Directory.GetFiles throws if DfltFolder is empty or the folder does not exist.
        Dim fileEntries As String() = Directory.GetFiles(cLdbPath)
        For Each fileName In fileEntries
            ' Removing the folder prefix leaves a leading backslash, which is stripped when the
            ' item is added. For example, "D:\Lists\eq.pref" under folder "D:\Lists" becomes
            ' "\eq.pref", then "eq.pref".
            LocalFileName = Replace(fileName, cLdbPath, "")
            ' Only names whose GetRightTxt result equals ".pref" are listed. All other files in
            ' the folder are ignored.
            If DataBaseFunctions.GetRightTxt(LocalFileName, Len(LocalFileName) - 4) = ".pref" Then
                ' Use fileName.
                CbPrefFile.Items.Add(Replace(LocalFileName, "\", ""))
            End If
        Next fileName
        ' With no matching files the user is warned and the combo is left empty with no selection.
        ' Otherwise the first file is preselected.
        If CbPrefFile.Items.Count = 0 Then
            MsgBox("Attenzione: non sono presenti liste di strumenti per costruire il portafoglio")
            Exit Sub
        Else
            CbPrefFile.SelectedIndex = 0
        End If
    End Sub
    Private Sub LoadClientData()

        Dim path As String = ""

        Dim cUs As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        path = cUs.CldbPath & "\" & cUs.CldbFile

        ' When the client file is absent the routine returns before clearing, so the grid keeps
        ' whatever rows it already had.
        If Not FileIO.FileSystem.FileExists(path) Then
            Exit Sub
        End If

        Dim fso As StreamReader
        fso = New StreamReader(path)

        DataGridClients.Rows.Clear()
        Dim TmpCust As New PublicStructures.Customer
        ' The template height is set before any row is added, so every client row is created 20
        ' pixels high.
        DataGridClients.RowTemplate.Height = 20
        ' Each line of the client file becomes one grid row via ParseClientData, with code, name,
        ' surname, base currency and risk profile in that column order.
        Do Until fso.EndOfStream = True
            Dim newrow As Integer
            Dim tmpStr As String = fso.ReadLine
            TmpCust = DataBaseFunctions.ParseClientData(tmpStr)

            newrow = DataGridClients.Rows.Add(New Object() {CStr(TmpCust.CustCode), TmpCust.CustName, TmpCust.CustSurname, TmpCust.CustBaseCrncy, TmpCust.RiskProfile})
        Loop
        fso.Close()
    End Sub
    Private Sub LoadFundUniverses()

        Dim cUs As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        Dim FundUniverseNames() As String = UniverseFunctions.GetListOfUniverseNames(cUs.FnduPath, cUs.FnduFile)

        CbFndUniverse.Items.Clear()
        ' "show all" is added before the null check, so it is always item 0, even when no universe
        ' names are returned.
        CbFndUniverse.Items.Add("show all")
        If IsNothing(FundUniverseNames) Then Exit Sub

        For k As Integer = 0 To FundUniverseNames.GetUpperBound(0)
            CbFndUniverse.Items.Add(FundUniverseNames(k))
        Next
    End Sub
    Private Sub listOfAA_Click(sender As Object, e As EventArgs) Handles listOfAA.Click
        ' gestisce il click su una AA e ne riporta il nome nella textbox

        Dim CUS As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        If listOfAA.SelectedIndex = -1 Then Exit Sub
        Dim AAnameSelected As String = listOfAA.SelectedItem.ToString()
        ' GetSelectedAA must return at least one record, because element 0 supplies the name and
        ' date shown in the text boxes.
        Dim SavedAA() As PublicStructures.SavedAssetAllocation = AssetAllocationFunctions.GetSelectedAA(AAnameSelected, CUS.EfaaPath, CUS.EfaaFile)
        txtPtfName.Text = SavedAA(0).AA_name
        txtPtfDate.Text = FormatDateTime(SavedAA(0).AA_date, DateFormat.LongDate)

        Call SendAAtoGrid(SavedAA)
    End Sub
    ''' <summary>
    ''' Clears only the name and date boxes before reloading the list. The allocation grid and
    ''' market combo keep their contents until another allocation is selected.
    ''' </summary>
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        txtPtfDate.Text = ""
        txtPtfName.Text = ""
        Call RefreshAaList()
    End Sub
    ''' <summary>
    ''' Rebuilds the allocation grid from scratch and then refills CBmktName in the same order. Each
    ''' market produces seven rows: one visible level-0 parent and six level-1 detail rows. The
    ''' detail rows stay hidden until the parent's tree button is expanded.
    ''' </summary>
    Private Sub SendAAtoGrid(ByVal AA() As PublicStructures.SavedAssetAllocation)
        ' Scrive nella tabella quanto ottenuto in output dalla funzione asset allocation
        iGridAA.Rows.Clear()
        iGridAA.Cols.Clear()
        iGridAA.Cols.Count = 3
        iGridAA.Cols(0).Text = "Mercato"
        iGridAA.Cols(1).Text = "Peso"
        iGridAA.Cols(2).Text = "Valuta"
        iGridAA.Cols(0).CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        iGridAA.Cols(1).CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        iGridAA.Cols(2).CellStyle.TextAlign = iGContentAlignment.MiddleCenter

        iGridAA.Cols(0).Width = 220
        iGridAA.Cols(1).Width = 90
        iGridAA.Cols(2).Width = 110

        iGridAA.TreeLines.Visible = False
        iGridAA.TreeLines.Color = Color.DarkGray
        iGridAA.GridLines.Mode = iGGridLinesMode.Horizontal
        iGridAA.GridLines.Horizontal.Color = Color.Beige

        Dim MainRow As iGRow = Nothing
        Dim AAElement As Integer

        For AAElement = 0 To AA.GetUpperBound(0)
            MainRow = iGridAA.Rows.Add()
            MainRow.Level = 0
            MainRow.Expanded = False
            MainRow.CellStyle.BackColor = Color.WhiteSmoke
            MainRow.TreeButton = iGTreeButtonState.Visible
            MainRow.Cells(0).Value = AA(AAElement).MktName
            ' A sign of -1 marks a short market, and its name is shown in red. The weight cell
            ' below shows the unsigned WghValue.
            If AA(AAElement).WghSign = -1 Then MainRow.Cells(0).ForeColor = Color.Red
            MainRow.Cells(0).TextAlign = iGContentAlignment.MiddleRight
            MainRow.Cells(1).Value = FormatPercent(AA(AAElement).WghValue, 2)
            MainRow.Cells(2).Value = AA(AAElement).Curncy

            'De-Leverage row
            MainRow = iGridAA.Rows.Add()
            MainRow.Level = 1
            ' Detail rows are created hidden under the collapsed parent that was just added.
            ' Adding them in this order is what attaches them to that parent.
            MainRow.VisibleParentExpanded = False
            MainRow.TreeButton = iGTreeButtonState.Absent
            MainRow.CellStyle.ForeColor = Color.Gray
            MainRow.Cells(0).TextAlign = iGContentAlignment.MiddleRight
            MainRow.Cells(0).Value = "leva: "
            MainRow.Cells(1).TextAlign = iGContentAlignment.MiddleLeft
            ' Shows the signed leverage to four decimals. For example, sign -1 and leverage 1.5
            ' display as "-1.5000x" under a culture that uses the point as decimal separator.
            MainRow.Cells(1).Value = FormatNumber(AA(AAElement).WghSign * AA(AAElement).Leverage, 4) & "x"

            'Exposure row
            MainRow = iGridAA.Rows.Add()
            MainRow.Level = 1
            MainRow.VisibleParentExpanded = False
            MainRow.TreeButton = iGTreeButtonState.Absent
            MainRow.CellStyle.ForeColor = Color.Gray
            MainRow.Cells(0).TextAlign = iGContentAlignment.MiddleRight
            MainRow.Cells(0).Value = "esposizione: "
            MainRow.Cells(1).TextAlign = iGContentAlignment.MiddleLeft
            ' Exposure is sign × weight × leverage. For example, -1 × 0.20 × 1.5 = -0.30, shown as
            ' "-30.00%".
            MainRow.Cells(1).Value = FormatPercent(AA(AAElement).WghSign * AA(AAElement).WghValue * AA(AAElement).Leverage, 2)

            'Asset class row
            MainRow = iGridAA.Rows.Add()
            MainRow.Level = 1
            MainRow.VisibleParentExpanded = False
            MainRow.TreeButton = iGTreeButtonState.Absent
            MainRow.CellStyle.ForeColor = Color.Gray
            MainRow.Cells(0).TextAlign = iGContentAlignment.MiddleRight
            MainRow.Cells(0).Value = "asset class: "
            MainRow.Cells(1).TextAlign = iGContentAlignment.MiddleLeft
            MainRow.Cells(1).Value = AA(AAElement).AssetClass

            'GeoArea class row
            MainRow = iGridAA.Rows.Add()
            MainRow.Level = 1
            MainRow.VisibleParentExpanded = False
            MainRow.TreeButton = iGTreeButtonState.Absent
            MainRow.CellStyle.ForeColor = Color.Gray
            MainRow.Cells(0).TextAlign = iGContentAlignment.MiddleRight
            MainRow.Cells(0).Value = "Region: "
            MainRow.Cells(1).TextAlign = iGContentAlignment.MiddleLeft
            MainRow.Cells(1).Value = AA(AAElement).GeoArea

            'Exp return
            MainRow = iGridAA.Rows.Add()
            MainRow.Level = 1
            MainRow.VisibleParentExpanded = False
            MainRow.TreeButton = iGTreeButtonState.Absent
            MainRow.CellStyle.ForeColor = Color.Gray
            MainRow.Cells(0).TextAlign = iGContentAlignment.MiddleRight
            MainRow.Cells(0).Value = "12m exp. ret: "
            MainRow.Cells(1).TextAlign = iGContentAlignment.MiddleRight
            MainRow.Cells(1).Value = FormatPercent(AA(AAElement).ExpRet12m, 2)
            MainRow.Cells(2).TextAlign = iGContentAlignment.MiddleLeft
            ' The return and volatility rows carry the allocation date in short form, so each
            ' figure shows the date it refers to.
            MainRow.Cells(2).Value = " as of " & FormatDateTime(AA(AAElement).AA_date, DateFormat.ShortDate)

            'Exp volatility
            MainRow = iGridAA.Rows.Add()
            MainRow.Level = 1
            MainRow.VisibleParentExpanded = False
            MainRow.TreeButton = iGTreeButtonState.Absent
            MainRow.CellStyle.ForeColor = Color.Gray
            MainRow.Cells(0).TextAlign = iGContentAlignment.MiddleRight
            MainRow.Cells(0).Value = "12m exp. vol: "
            MainRow.Cells(1).TextAlign = iGContentAlignment.MiddleRight
            MainRow.Cells(1).Value = FormatPercent(AA(AAElement).ExpSigma12m, 2)
            MainRow.Cells(2).TextAlign = iGContentAlignment.MiddleLeft
            MainRow.Cells(2).Value = " as of " & FormatDateTime(AA(AAElement).AA_date, DateFormat.ShortDate)
        Next

        ' Combo entries match the grid's parent rows one for one, in array order.
        CBmktName.Items.Clear()
        ' Popola la combo per la selezione degli strumenti
        For i As Integer = 0 To AA.GetUpperBound(0)
            CBmktName.Items.Add(AA(i).MktName)
        Next

    End Sub
    Private Sub RefreshAaList()
        ' The list is cleared first, so when no saved allocations exist it stays empty.
        listOfAA.Items.Clear()
        Dim cUs As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        Dim SavedAAnames() As PublicStructures.SavedAAnames = AssetAllocationFunctions.GetListOfAAnames(cUs.EfaaPath, cUs.EfaaFile)
        If IsNothing(SavedAAnames) Then Exit Sub

        For k As Integer = 0 To SavedAAnames.GetUpperBound(0)
            listOfAA.Items.Add(SavedAAnames(k).AAname)
        Next
    End Sub
    ''' <summary>
    ''' Does the same work as the Click handler. It also runs when the selection changes from code
    ''' or the keyboard.
    ''' </summary>
    Private Sub listOfAA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listOfAA.SelectedIndexChanged
        ' gestisce il click su una AA e ne riporta il nome nella textbox e carica gli assets

        Dim CUS As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        If listOfAA.SelectedIndex = -1 Then Exit Sub
        Dim AAnameSelected As String = listOfAA.SelectedItem.ToString()
        Dim SavedAA() As PublicStructures.SavedAssetAllocation = AssetAllocationFunctions.GetSelectedAA(AAnameSelected, CUS.EfaaPath, CUS.EfaaFile)
        txtPtfName.Text = SavedAA(0).AA_name
        txtPtfDate.Text = FormatDateTime(SavedAA(0).AA_date, DateFormat.LongDate)

        Call SendAAtoGrid(SavedAA)
    End Sub
    ''' <summary>
    ''' Runs on every selection change, including the reset when the combo is cleared and refilled
    ''' by SendAAtoGrid.
    ''' </summary>
    Private Sub CBmktName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBmktName.SelectedIndexChanged
        'List of instruments
        Call PopulateInstrumentsGrid()
    End Sub

End Class
