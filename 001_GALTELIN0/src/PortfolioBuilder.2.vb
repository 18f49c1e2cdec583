' Builds the instruments grid for one market of a saved asset allocation, then fills the filter
' combos from what the grid shows. PopulateInstrumentsGrid checks the form inputs, loads the saved
' allocation and takes the target weight of the chosen market. It then collects that market's
' instruments from the preferred-instruments file, adding online figures for each FUND. It hands
' the array to SendInstrumentsToGrid, which rebuilds columns and rows, and only then calls
' populateCombos, which reads the grid back. UpdateTtlWeight keeps the current and residual weight
' labels in line with the weights grid.
Imports EvteRio.Windows.iGridLib

Partial Public Class PortfolioBuilder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for refreshing the instruments list. Each early exit leaves the instruments grid
    ''' as it was, but exits after the weights-grid clear below have already emptied that grid.
    ''' </summary>
    Private Sub PopulateInstrumentsGrid()

        Dim setts As PublicStructures.UserSettings
        ' The saved settings supply the folder and file of the stored asset allocations used
        ' further down.
        setts = GetSavedUserSettings()
        ' SelectedItem is Nothing until a base currency is picked, which the first check relies
        ' on; the value is not used again in this method.
        Dim baseCurr As String = CbPtfCrncy.SelectedItem
        ' Text that is not a number leaves the value at zero, so the check below reports it.
        Dim ptfTotValue As Double
        Double.TryParse(ptfVal.Text, ptfTotValue)
        Dim msg As String

        ' The currency is checked before the total value, so with both missing only the currency
        ' message appears; either failure shows a critical box and returns before anything is
        ' cleared.
        If IsNothing(baseCurr) Then
            msg = "Impostare la valuta di base del portafoglio"
            MsgBox(msg, MsgBoxStyle.Critical)
            Exit Sub
        ElseIf Not ptfTotValue > 0 Then
            msg = "Inserire il controvalore totale del portafoglio da creare"
            MsgBox(msg, MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Emptying the weights grid before recomputing makes UpdateTtlWeight sum zero rows, so the
        ' current weight reads 0% and the residual equals whatever target txtWgh still holds.
        iGridWeights.Rows.Clear()
        UpdateTtlWeight()
        ' With no allocation selected the method stops here, after the weights grid was cleared
        ' but before the instruments grid is touched.
        If IsNothing(listOfAA.SelectedIndex) Or listOfAA.SelectedIndex = -1 Then Exit Sub
        Dim mySelectedAA As String = listOfAA.SelectedItem.ToString
        ' The returned array has one record per market of the allocation; element 0 alone supplies
        ' the name and date shown, so at least one record is expected.
        Dim savedAA() As PublicStructures.SavedAssetAllocation = AssetAllocationFunctions.GetSelectedAA(mySelectedAA, setts.EfaaPath, setts.EfaaFile)

        txtPtfName.Text = savedAA(0).AA_name
        ' The stored date text is parsed with CDate and shown in the long date pattern of the
        ' current culture.
        txtPtfDate.Text = FormatDateTime(CDate(savedAA(0).AA_date), DateFormat.LongDate)
        Dim mktName As String = ""
        Dim mktCode As String = ""

        ' The market chosen in CBmktName is matched by name against each record, and the first
        ' match wins.
        mktName = CType(CBmktName.SelectedItem, String)
        For i As Integer = 0 To savedAA.GetUpperBound(0)
            If savedAA(i).MktName = mktName Then
                ' The target weight is shown with two decimals, e.g. 0.25 becomes "25.00%".
                ' Nothing is assigned yet, so the current weight is 0% and the residual equals the
                ' target.
                txtWgh.Text = FormatPercent(savedAA(i).WghValue, 2)
                CurrWgh.Text = "0%"
                Residual.Text = txtWgh.Text
                mktCode = savedAA(i).MktCode
                ' A record without a stored code gets one looked up from the market name.
                If mktCode = "" Then
                    mktCode = GetMktCode(savedAA(i).MktName)
                End If
                Exit For
            End If
        Next

        ' A missing connection only produces a warning; the loop below still requests fund figures
        ' for each FUND.
        If Not InternetConnection() Then
            msg = "Internet non disponibile" & vbCr & "In assenza di connessione internet non sono disponibili i dati analitici per le Sicav"
            MsgBox(msg, MsgBoxStyle.Critical)
        End If

        ' mktCode is still empty if no record matched the selected market or the lookup by name
        ' returned nothing; no instruments are read in that case.
        If mktCode = "" Then
            MsgBox("Selezionare un mercato valido", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Refresh paints the label at once, since the loop below runs on the UI thread and would
        ' otherwise block the repaint until it ends.
        lblGettingData.Visible = True
        lblGettingData.Refresh()

        'GET ALL PORTFOLIO INSTRUMENTS LIST FROM SELECTED FILE
        Dim sourceInstr As PublicStructures.PrefInstr() = GetPrefInstrList(CbPrefFile.Text)
        ' The array starts with one empty slot instead of being Nothing, so GetUpperBound(0)
        ' always points at the record being filled. If no instrument matches the market, this
        ' single empty record is dropped and an empty grid is shown.
        Dim portfolio As PublicStructures.Instrument() = New PublicStructures.Instrument(0) {}
        Dim fundData As WebFunctions.FundFigures

        ' Instruments whose reference market code equals mktCode are kept in file order; all
        ' others are skipped.
        For i As Integer = 0 To sourceInstr.Length - 1
            If sourceInstr(i).RefMktCode = mktCode Then
                ' The first match fills the initial empty slot; every later match grows the array
                ' by one and fills the new last slot, so three matches end in slots 0, 1 and 2.
                If portfolio(0).AssetID = "" Then
                    portfolio(portfolio.GetUpperBound(0)).AssetID = sourceInstr(i).InstrIsin
                    portfolio(portfolio.GetUpperBound(0)).AssetCrncy = sourceInstr(i).InstrCrncy
                    portfolio(portfolio.GetUpperBound(0)).AssetName = sourceInstr(i).InstrName
                    portfolio(portfolio.GetUpperBound(0)).AssetType = sourceInstr(i).InstrType
                    portfolio(portfolio.GetUpperBound(0)).AssetRefMktCode = sourceInstr(i).RefMktCode

                    ' Only FUND entries trigger an online request. The figures are copied only
                    ' when the 1-year volatility is above zero, so a fund without that value keeps
                    ' all its performance fields at their defaults.
                    If portfolio(portfolio.GetUpperBound(0)).AssetType = "FUND" Then
                        fundData = SicavOnlineFundFigures(portfolio(portfolio.GetUpperBound(0)).AssetID, portfolio(portfolio.GetUpperBound(0)).AssetCrncy)
                        If fundData.Sigma1y > 0 Then
                            portfolio(portfolio.GetUpperBound(0)).Perf_YTD = fundData.PerfYTD
                            portfolio(portfolio.GetUpperBound(0)).Perf_1yAgo = fundData.Perf1yAgo
                            portfolio(portfolio.GetUpperBound(0)).Perf_2yAgo = fundData.Perf2yAgo
                            portfolio(portfolio.GetUpperBound(0)).CumPerf_1y = fundData.CumPerf1y
                            portfolio(portfolio.GetUpperBound(0)).CumPerf_3y = fundData.CumPerf3y
                            portfolio(portfolio.GetUpperBound(0)).CumPerf_5y = fundData.CumPerf5y
                            portfolio(portfolio.GetUpperBound(0)).Sigma_1y = fundData.Sigma1y
                            portfolio(portfolio.GetUpperBound(0)).Sigma_3y = fundData.Sigma3y
                            portfolio(portfolio.GetUpperBound(0)).Sigma_5y = fundData.Sigma5y
                            portfolio(portfolio.GetUpperBound(0)).Ret_Vol1y = fundData.Ret_Vol_ratio_1y
                            portfolio(portfolio.GetUpperBound(0)).Ret_Vol3y = fundData.Ret_Vol_ratio_3y
                            portfolio(portfolio.GetUpperBound(0)).Ret_Vol5y = fundData.Ret_Vol_ratio_5y
                        End If
                    End If

                Else
                    ' ReDim Preserve allocates a new array and copies the old elements each time a
                    ' match is added.
                    ReDim Preserve portfolio(portfolio.GetUpperBound(0) + 1)

                    portfolio(portfolio.GetUpperBound(0)).AssetID = sourceInstr(i).InstrIsin
                    portfolio(portfolio.GetUpperBound(0)).AssetCrncy = sourceInstr(i).InstrCrncy
                    portfolio(portfolio.GetUpperBound(0)).AssetName = sourceInstr(i).InstrName
                    portfolio(portfolio.GetUpperBound(0)).AssetType = sourceInstr(i).InstrType
                    portfolio(portfolio.GetUpperBound(0)).AssetRefMktCode = sourceInstr(i).RefMktCode

                    If portfolio(portfolio.GetUpperBound(0)).AssetType = "FUND" Then
                        fundData = SicavOnlineFundFigures(portfolio(portfolio.GetUpperBound(0)).AssetID, portfolio(portfolio.GetUpperBound(0)).AssetCrncy)
                        If fundData.Sigma1y > 0 Then
                            portfolio(portfolio.GetUpperBound(0)).Perf_YTD = fundData.PerfYTD
                            portfolio(portfolio.GetUpperBound(0)).Perf_1yAgo = fundData.Perf1yAgo
                            portfolio(portfolio.GetUpperBound(0)).Perf_2yAgo = fundData.Perf2yAgo
                            portfolio(portfolio.GetUpperBound(0)).CumPerf_1y = fundData.CumPerf1y
                            portfolio(portfolio.GetUpperBound(0)).CumPerf_3y = fundData.CumPerf3y
                            portfolio(portfolio.GetUpperBound(0)).CumPerf_5y = fundData.CumPerf5y
                            portfolio(portfolio.GetUpperBound(0)).Sigma_1y = fundData.Sigma1y
                            portfolio(portfolio.GetUpperBound(0)).Sigma_3y = fundData.Sigma3y
                            portfolio(portfolio.GetUpperBound(0)).Sigma_5y = fundData.Sigma5y
                            portfolio(portfolio.GetUpperBound(0)).Ret_Vol1y = fundData.Ret_Vol_ratio_1y
                            portfolio(portfolio.GetUpperBound(0)).Ret_Vol3y = fundData.Ret_Vol_ratio_3y
                            portfolio(portfolio.GetUpperBound(0)).Ret_Vol5y = fundData.Ret_Vol_ratio_5y
                        End If
                    End If
                End If
            End If
        Next

        lblGettingData.Visible = False
        ' An empty first slot means no instrument matched, so Nothing is passed and the grid gets
        ' its columns but no rows.
        If portfolio(0).AssetID = "" Then portfolio = Nothing
        SendInstrumentsToGrid(portfolio)
        ' populateCombos reads the rows just written, so it must run after SendInstrumentsToGrid.
        populateCombos()

    End Sub

    ''' <summary>
    ''' Drops and recreates every column on each call, then adds one row per instrument. The column
    ''' keys set here are the names that populateCombos uses to read the cells back.
    ''' </summary>
    Private Sub SendInstrumentsToGrid(ByVal strumenti() As PublicStructures.Instrument)

        iGridStrumenti.Rows.Clear()
        iGridStrumenti.Cols.Clear()
        Dim iGCol As iGCol
        Dim iGRow As iGRow

        ' The check column toggles on a single click and carries the key "ChkBox".
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Add to portfolio"
            .Width = 55
            .CellStyle.Type = iGCellType.Check
            .CellStyle.SingleClickEdit = iGBool.True
            .ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
            .Key = "ChkBox"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Descrizione"
            .Width = 180
            .CellStyle.Type = iGCellType.Text
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "AssetName"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "ISIN"
            .Width = 85
            .CellStyle.Type = iGCellType.Text
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "AssetId"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Divisa"
            .Width = 45
            .CellStyle.Type = iGCellType.Text
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "AssetCrncy"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Tipo"
            .Width = 40
            .CellStyle.Type = iGCellType.Text
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "AssetType"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "YTD"
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            ' The format multiplies by 100 and appends %, so 0.0523 shows as "5.23%"; because of
            ' the "#" a value under 1% such as 0.005 shows as ".50%".
            .CellStyle.FormatString = "{0:#.00%}"
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "PerfYTD"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            ' The header is the year number before the current one, converted from the Integer
            ' that Year returns; the next column uses two years back.
            .Text = Year(Today) - 1
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .CellStyle.FormatString = "{0:#.00%}"
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "Perf1yAgo"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = Year(Today) - 2
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .CellStyle.FormatString = "{0:#.00%}"
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "Perf2yAgo"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Cum.1y"
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .CellStyle.FormatString = "{0:#.00%}"
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "CumPerf1y"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Cum.3y"
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .CellStyle.FormatString = "{0:#.00%}"
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "CumPerf3y"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Cum.5y"
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .CellStyle.FormatString = "{0:#.00%}"
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "CumPerf5y"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Vol.1y"
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .CellStyle.FormatString = "{0:#.00%}"
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "Sigma1Y"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Vol.3y"
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .CellStyle.FormatString = "{0:#.00%}"
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "Sigma3Y"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Vol.5y"
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .CellStyle.FormatString = "{0:#.00%}"
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "Sigma5Y"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            ' The Sharpe columns have no format string because their values are stored as text
            ' already formatted with FormatNumber.
            .Text = "Sharpe 1y"
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "Ret_Vol_Ratio_1y"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Sharpe 3y"
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "Ret_Vol_Ratio_3y"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            .Text = "Sharpe 5y"
            .Width = 60
            .CellStyle.Type = iGCellType.Text
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "Ret_Vol_Ratio_5y"
        End With
        iGCol = iGridStrumenti.Cols.Add()
        With iGCol
            ' Fund house of a FUND, exchange suffix of an ETP: read by the filters and populateCombos.
            .Text = "Info"
            .Width = 90
            .CellStyle.Type = iGCellType.Text
            .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            .Key = "Info"
        End With
        ' Styling is applied before the Nothing check, so an empty grid still gets its grid lines.
        iGridStrumenti.TreeLines.Visible = False
        iGridStrumenti.TreeLines.Color = Color.DarkGray
        iGridStrumenti.GridLines.Mode = iGGridLinesMode.Both
        iGridStrumenti.GridLines.Horizontal.Color = Color.LightGray
        iGridStrumenti.GridLines.Vertical.Color = Color.LightGray
        ' Nothing means no instrument matched the market; the grid keeps its columns with no rows.
        If IsNothing(strumenti) Then
            Exit Sub
        End If

        For i As Integer = 0 To strumenti.GetUpperBound(0)
            iGRow = iGridStrumenti.Rows.Add()
            iGRow.Cells("AssetName").Value = strumenti(i).AssetName
            iGRow.Cells("AssetName").TextAlign = iGContentAlignment.MiddleLeft
            iGRow.Cells("AssetId").Value = strumenti(i).AssetID
            iGRow.Cells("AssetId").TextAlign = iGContentAlignment.MiddleLeft
            iGRow.Cells("AssetCrncy").Value = strumenti(i).AssetCrncy
            iGRow.Cells("AssetCrncy").TextAlign = iGContentAlignment.MiddleCenter
            iGRow.Cells("AssetType").Value = strumenti(i).AssetType
            iGRow.Cells("AssetType").TextAlign = iGContentAlignment.MiddleLeft

            ' Only FUND rows get performance, volatility and ratio values; rows of other types
            ' leave those cells empty.
            If strumenti(i).AssetType = "FUND" Then
                iGRow.Cells("PerfYTD").Value = strumenti(i).Perf_YTD
                iGRow.Cells("PerfYTD").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("Perf1yAgo").Value = strumenti(i).Perf_1yAgo
                iGRow.Cells("Perf1yAgo").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("Perf2yAgo").Value = strumenti(i).Perf_2yAgo
                iGRow.Cells("Perf2yAgo").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("CumPerf1y").Value = strumenti(i).CumPerf_1y
                iGRow.Cells("CumPerf1y").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("CumPerf3y").Value = strumenti(i).CumPerf_3y
                iGRow.Cells("CumPerf3y").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("CumPerf5y").Value = strumenti(i).CumPerf_5y
                iGRow.Cells("CumPerf5y").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("Sigma1Y").Value = strumenti(i).Sigma_1y
                iGRow.Cells("Sigma1Y").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("Sigma3Y").Value = strumenti(i).Sigma_3y
                iGRow.Cells("Sigma3Y").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("Sigma5Y").Value = strumenti(i).Sigma_5y
                iGRow.Cells("Sigma5Y").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("Sigma1Y").Value = strumenti(i).Sigma_1y
                iGRow.Cells("Sigma1Y").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("Sigma3Y").Value = strumenti(i).Sigma_3y
                iGRow.Cells("Sigma3Y").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("Sigma5Y").Value = strumenti(i).Sigma_5y
                iGRow.Cells("Sigma5Y").TextAlign = iGContentAlignment.MiddleRight
                ' FormatNumber with 2 decimals turns 1.234 into the text "1.23", so these cells
                ' hold strings rather than numbers.
                iGRow.Cells("Ret_Vol_Ratio_1y").Value = FormatNumber(strumenti(i).Ret_Vol1y, 2)
                iGRow.Cells("Ret_Vol_Ratio_1y").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("Ret_Vol_Ratio_3y").Value = FormatNumber(strumenti(i).Ret_Vol3y, 2)
                iGRow.Cells("Ret_Vol_Ratio_3y").TextAlign = iGContentAlignment.MiddleRight
                iGRow.Cells("Ret_Vol_Ratio_5y").Value = FormatNumber(strumenti(i).Ret_Vol5y, 2)
                iGRow.Cells("Ret_Vol_Ratio_5y").TextAlign = iGContentAlignment.MiddleRight
            ElseIf strumenti(i).AssetType = "ETP" Then
            End If

        Next

    End Sub

    ''' <summary>
    ''' Scans the visible grid rows and builds three lists without duplicates: currencies from every
    ''' row, fund houses from FUND rows, and exchanges from other rows with non-empty Info. Each
    ''' list is checked with a linear search per row, and the universe combo is reloaded from the
    ''' settings file.
    ''' </summary>
    Private Sub populateCombos()

        Dim setts As PublicStructures.UserSettings = GetSavedUserSettings()
        Dim cCurr() As String
        Dim cHouse() As String
        Dim cExchg() As String
        Dim isIn As Boolean
        Dim universesNames() As String

        For i As Integer = 0 To iGridStrumenti.Rows.Count - 1
            ' Hidden rows are skipped, so the combos list only the values of rows shown at that
            ' moment.
            If Me.iGridStrumenti.Rows.Item(i).Visible = True Then
                'Currencies Combo
                isIn = False
                ' The first currency creates the array and later ones are added only if absent,
                ' keeping first-seen order: rows EUR, USD, EUR give EUR, USD.
                If IsNothing(cCurr) Then
                    ReDim cCurr(0)
                    cCurr(0) = iGridStrumenti.Cells(i, "AssetCrncy").Text
                Else
                    For cc As Integer = 0 To cCurr.GetUpperBound(0)
                        If cCurr(cc) = iGridStrumenti.Cells(i, "AssetCrncy").Text Then
                            isIn = True
                            Exit For
                        End If
                    Next
                    If isIn = False Then
                        ReDim Preserve cCurr(cCurr.GetUpperBound(0) + 1)
                        cCurr(cCurr.GetUpperBound(0)) = iGridStrumenti.Cells(i, "AssetCrncy").Text
                    End If
                End If

                'Fund Houses Combo
                isIn = False
                ' The Info text of a FUND row is collected as a fund house; the Else branch
                ' handles all other types.
                If iGridStrumenti.Cells(i, "AssetType").Text = "FUND" Then
                    If IsNothing(cHouse) Then
                        ReDim cHouse(0)
                        cHouse(0) = iGridStrumenti.Cells(i, "Info").Text
                    Else
                        For ch As Integer = 0 To cHouse.GetUpperBound(0)
                            If cHouse(ch) = iGridStrumenti.Cells(i, "Info").Text Then
                                isIn = True
                                Exit For
                            End If
                        Next
                        If isIn = False Then
                            ReDim Preserve cHouse(cHouse.GetUpperBound(0) + 1)
                            cHouse(cHouse.GetUpperBound(0)) = iGridStrumenti.Cells(i, "Info").Text
                        End If
                    End If

                Else

                    'Exchanges Combo
                    isIn = False
                    ' Rows with empty Info add nothing. The Info text and its length minus one go
                    ' to GetRightTxt, and GetEtpExchange turns that result into the exchange name
                    ' that is listed.
                    If iGridStrumenti.Cells(i, "AssetType").Text <> "FUND" And iGridStrumenti.Cells(i, "Info").Text <> "" Then
                        If IsNothing(cExchg) Then
                            ReDim cExchg(0)
                            cExchg(0) = GetEtpExchange(CStr(GetRightTxt(iGridStrumenti.Cells(i, "Info").Text, Len(iGridStrumenti.Cells(i, "Info").Text) - 1)))
                        Else
                            For ch As Integer = 0 To cExchg.GetUpperBound(0)
                                If cExchg(ch) = GetEtpExchange(CStr(GetRightTxt(iGridStrumenti.Cells(i, "Info").Text, Len(iGridStrumenti.Cells(i, "Info").Text) - 1))) Then
                                    isIn = True
                                    Exit For
                                End If
                            Next
                            If isIn = False Then
                                ReDim Preserve cExchg(cExchg.GetUpperBound(0) + 1)
                                cExchg(cExchg.GetUpperBound(0)) = GetEtpExchange(CStr(GetRightTxt(iGridStrumenti.Cells(i, "Info").Text, Len(iGridStrumenti.Cells(i, "Info").Text) - 1)))
                            End If
                        End If
                    End If

                End If
            End If


        Next

        ' A combo is reloaded only when its list has at least one entry, with "All" first;
        ' otherwise it keeps its previous items. Currencies stay in first-seen order.
        If Not IsNothing(cCurr) Then
            CbCrncy.Items.Clear()
            CbCrncy.Items.Add("All")
            For i As Integer = 0 To cCurr.GetUpperBound(0)
                CbCrncy.Items.Add(cCurr(i))
            Next
        End If

        If Not IsNothing(cHouse) Then
            ' Houses and exchanges are sorted with the default string comparer before loading.
            Array.Sort(cHouse)
            CbFndHouse.Items.Clear()
            CbFndHouse.Items.Add("All")
            For i As Integer = 0 To cHouse.GetUpperBound(0)
                CbFndHouse.Items.Add(cHouse(i))
            Next
        End If

        If Not IsNothing(cExchg) Then
            Array.Sort(cExchg)
            CbExchanges.Items.Clear()
            CbExchanges.Items.Add("All")
            For i As Integer = 0 To cExchg.GetUpperBound(0)
                CbExchanges.Items.Add(cExchg(i))
            Next
        End If


        ' The universe combo is always cleared and starts with "show all", even when no universe
        ' names are returned.
        universesNames = GetListOfUniverseNames(setts.FnduPath, setts.FnduFile)
        CbFndUniverse.Items.Clear()
        CbFndUniverse.Items.Add("show all")
        If Not IsNothing(universesNames) Then
            For i As Integer = 0 To universesNames.GetUpperBound(0)
                CbFndUniverse.Items.Add(universesNames(i))
            Next
        End If

    End Sub

    Private Sub txtMinRho_Leave(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Sums the Weight column of the weights grid by stripping "%" and dividing by 100. Rows "20%"
    ''' and "15.5%" give 0.355, shown as "35.50%"; with a target "50.00%" the residual is 0.145,
    ''' shown as "14.50%". Text that CDbl cannot read, including an empty cell or an empty txtWgh,
    ''' raises an exception.
    ''' </summary>
    Private Sub UpdateTtlWeight()
        Dim currWeight As Double = 0
        For i As Integer = 0 To iGridWeights.Rows.Count - 1
            currWeight = currWeight + CDbl(Replace(iGridWeights.Cells(i, "Weight").Text, "%", "")) / 100
        Next
        CurrWgh.Text = FormatPercent(currWeight, 2)
        ' The residual is computed from the CurrWgh text just written, so it uses the sum rounded
        ' to two decimals, and it is shown with FormatPercent's default number of decimals.
        Residual.Text = FormatPercent(CDbl(Replace(txtWgh.Text, "%", "")) / 100 - CDbl(Replace(CurrWgh.Text, "%", "")) / 100)

    End Sub

End Class
