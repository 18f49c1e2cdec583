' Drives a portfolio-building form: combo selections filter the rows of the instrument grid
' iGridStrumenti, and ticking a row in its first column copies that instrument into the weights
' grid iGridWeights with an online price. Edits in iGridWeights convert between percentage weight
' and quantity, using the portfolio value typed in ptfVal. SavePortfolio writes the rows of
' GridHoldings into the configured portfolio file through a temporary copy that then replaces it.
' The grids address cells by column key, so SetupGridWeights must build iGridWeights before any
' instrument is added.
Imports System.IO

Imports EvteRio
Imports EvteRio.Windows
Imports EvteRio.Windows.iGridLib

Partial Public Class PortfolioBuilder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes each row's visibility from scratch from all four combos, so a row hidden by an
    ''' earlier filter reappears when it now passes every test.
    ''' </summary>
    Private Sub ApplyAllFilters()

        ' Starts True for each row, and any single failed test hides the row.
        Dim AllFilter As Boolean

        ' An empty combo selection falls back to these defaults, which let every row through.
        Dim FndHouse As String = "All"
        Dim Crncy As String = "All"
        Dim Exch As String = "All"
        Dim etpFund As String = "ETPs And Funds"

        If CbFndHouse.SelectedItem <> "" Then FndHouse = CbFndHouse.SelectedItem
        If CbCrncy.SelectedItem <> "" Then Crncy = CbCrncy.SelectedItem
        If CbExchanges.SelectedItem <> "" Then Exch = CbExchanges.SelectedItem
        If cbType.SelectedItem <> "" Then etpFund = cbType.SelectedItem

        Dim r As Integer

        For r = 0 To iGridStrumenti.Rows.Count - 1

            AllFilter = True

            ' Because And evaluates both operands, the comparisons and the GetEtpExchange call run
            ' for every row even when the filter is set to All.
            If FndHouse <> iGridStrumenti.Cells(r, "Info").Text And FndHouse <> "All" Then AllFilter = False
            If Crncy <> iGridStrumenti.Cells(r, "AssetCrncy").Text And Crncy <> "All" Then AllFilter = False
            ' The exchange comes from GetEtpExchange applied to GetRightTxt of the Info text and
            ' its length less one. The fund house filter compares the whole Info text instead.
            If Exch <> GetEtpExchange(DataBaseFunctions.GetRightTxt(iGridStrumenti.Cells(r, "Info").Text, Len(iGridStrumenti.Cells(r, "Info").Text) - 1)) And Exch <> "All" Then AllFilter = False

            ' Any type text other than the two "show only" choices leaves the row unaffected by
            ' type.
            Select Case etpFund
                Case "show only ETPs"
                    If iGridStrumenti.Cells(r, "AssetType").Text <> "ETP" Then AllFilter = False
                Case "show only Funds"
                    If iGridStrumenti.Cells(r, "AssetType").Text <> "FUND" Then AllFilter = False
                Case "ETPs And Funds"
                Case Else
            End Select

            ' Rows are hidden, not removed, so clearing the filters can restore them.
            iGridStrumenti.Rows(r).Visible = AllFilter

        Next

    End Sub

    ''' <summary>
    ''' Makes every instrument row visible again, whatever filter hid it.
    ''' </summary>
    Private Sub RemoveFilters()
        Dim r As Integer
        For r = 0 To iGridStrumenti.Rows.Count - 1
            iGridStrumenti.Rows(r).Visible = True
        Next
    End Sub

    Private Sub ApplyFndHouseFilter()
    End Sub

    ''' <summary>
    ''' Restricts the FUND rows to the funds of the chosen universe and leaves the visibility of ETP
    ''' rows as it was.
    ''' </summary>
    Private Sub ApplyUniverseFilter()

        ' The universe file's path and name come from the saved user settings.
        Dim savedSettings As UserSettings = GetSavedUserSettings()

        Dim MyUniverse As String = CbFndUniverse.SelectedItem
        Dim r As Integer

        ' "show all" makes every row visible, including ETP rows hidden by other filters.
        If MyUniverse = "show all" Then
            ' show all assets
            For r = 0 To iGridStrumenti.Rows.Count - 1
                iGridStrumenti.Rows(r).Visible = True
            Next
        Else
            ' An empty selection changes nothing.
            If MyUniverse <> "" Then
                Dim TeoricUniverse() As PrefFund = UniverseFunctions.GetFundsInUniverse(MyUniverse, savedSettings.FnduPath, savedSettings.FnduFile)
                Dim fndIsin As String
                Dim fndCrncy As String
                Dim k As Integer

                ' hide all funds first
                For r = 0 To iGridStrumenti.Rows.Count - 1
                    ' All funds are hidden first, so only funds found in the universe become
                    ' visible again.
                    If iGridStrumenti.Cells(r, "AssetType").Text = "FUND" Then iGridStrumenti.Rows(r).Visible = False
                Next

                ' For each universe entry, every FUND row is scanned, at a cost of entries times
                ' rows.
                For k = 0 To TeoricUniverse.GetUpperBound(0)
                    fndIsin = TeoricUniverse(k).Isin
                    fndCrncy = TeoricUniverse(k).Crncy
                    For r = 0 To iGridStrumenti.Rows.Count - 1
                        ' search inside FUND list
                        If iGridStrumenti.Cells(r, "AssetType").Text = "FUND" Then
                            ' A fund shows only if both its ISIN and its currency match. The same
                            ' ISIN in EUR stays hidden when the universe lists it in USD.
                            If iGridStrumenti.Cells(r, "AssetId").Text = fndIsin And iGridStrumenti.Cells(r, "AssetCrncy").Text = fndCrncy Then iGridStrumenti.Rows(r).Visible = True
                        End If
                    Next
                Next
            Else
            End If
        End If

    End Sub

    Private Sub ApplyCrncyFilter()
    End Sub

    Private Sub ApplyExchangeFilter()
    End Sub

    ''' <summary>
    ''' Sets the visibility of ETP rows only; FUND rows keep their state.
    ''' </summary>
    Private Sub ApplyEtpFilter(ByVal ShowEtp As Boolean)

        Dim r As Integer

        For r = 0 To iGridStrumenti.Rows.Count - 1
            If iGridStrumenti.Cells(r, "AssetType").Text = "ETP" Then
                iGridStrumenti.Rows(r).Visible = ShowEtp
            Else
            End If

        Next

        ' The combos are refilled after the visibility change.
        populateCombos()

    End Sub

    Private Sub ApplyRhoFilter()
    End Sub

    Private Sub CbFndHouse_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbFndHouse.SelectedIndexChanged

        ApplyAllFilters()

    End Sub

    Private Sub CbCrncy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbCrncy.SelectedIndexChanged

        ApplyAllFilters()

    End Sub

    ''' <summary>
    ''' Rebuilding clears both columns and rows, so calling it again discards every instrument
    ''' already entered. Column order matters: iGridWeights_AfterCommitEdit tests column indexes 1,
    ''' 2 and 4 for InputSetting, Weight and Qty.
    ''' </summary>
    Public Sub SetupGridWeights()

        iGridWeights.Cols.Clear()
        iGridWeights.Rows.Clear()

        '   ------- Column 1 -------
        Dim colonna As iGCol = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Text = "Descrizione"
        colonna.Width = 180
        colonna.CellStyle.BackColor = Color.LightGray
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        ' Every column gets a Key, and all other code reaches cells through these keys.
        colonna.Key = "Name"

        '   ------- Column 2 -------
        Dim ilDropDownList = New iGDropDownList()
        ' The item texts are compared literally in iGridWeights_AfterCommitEdit, where "peso" is
        ' checked by name.
        ilDropDownList.Items.Add("peso")
        ilDropDownList.Items.Add("quantità")
        colonna = iGridWeights.Cols.Add()
        colonna.Text = "Input mode"
        colonna.Width = 90
        colonna.CellStyle.DropDownControl = ilDropDownList
        ' New rows start in weight mode, which matches the yellow backcolor given to the Weight
        ' column.
        colonna.DefaultCellValue = ilDropDownList.Items(0)
        colonna.Key = "InputSetting"

        '   ------- Column 3 -------
        colonna = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Text = "Peso %"
        colonna.Width = 65
        colonna.CellStyle.BackColor = Color.LightYellow
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        colonna.CellStyle.SingleClickEdit = iGBool.True
        colonna.Key = "Weight"

        '   ------- Column 4 -------
        colonna = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Width = 60
        colonna.CellStyle.BackColor = Color.LightYellow
        colonna.CellStyle.SingleClickEdit = iGBool.True
        colonna.Text = "Ultimo prezzo"
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        colonna.Key = "PxLast"

        '   ------- Column 5 -------
        colonna = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.CellStyle.BackColor = Color.LightGray
        colonna.CellStyle.SingleClickEdit = iGBool.True
        colonna.Width = 60
        colonna.Text = "Qtà"
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        colonna.Key = "Qty"

        '   ------- Column 6 -------
        colonna = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Width = 60
        colonna.Text = "Valuta"
        colonna.CellStyle.BackColor = Color.LightGray
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Key = "Crncy"

        '   ------- Column 7 -------
        colonna = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Width = 140
        colonna.Text = "Mercato di rif."
        colonna.CellStyle.BackColor = Color.LightGray
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        colonna.Key = "MktName"

        '   ------- Column 8 -------
        colonna = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Width = 75
        colonna.Text = "Codice"
        colonna.CellStyle.BackColor = Color.LightGray
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        colonna.Key = "Id"

        '   ------- Column 9 -------
        colonna = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Width = 55
        colonna.Text = "FX rate"
        colonna.CellStyle.BackColor = Color.LightGray
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        colonna.Key = "FxCrossRate"

        '   ------- Column 10 -------
        colonna = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Width = 60
        colonna.Text = "FxAdjPrice."
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        ' AdjPrice is the price converted by the FX rate, and both weight and quantity
        ' calculations divide or multiply by it.
        colonna.Key = "AdjPrice"

        '   ------- Column 11 -------
        colonna = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Width = 60
        colonna.Text = "Beta"
        colonna.CellStyle.BackColor = Color.LightGray
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        colonna.Key = "Beta"

        '   ------- Column 12 -------
        colonna = iGridWeights.Cols.Add()
        colonna.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Width = 50
        colonna.Text = "Tipo"
        colonna.CellStyle.BackColor = Color.LightGray
        colonna.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        colonna.Key = "Type"

    End Sub

    ''' <summary>
    ''' Only clicks in column 0, the check column, act; clicks in other columns do nothing.
    ''' </summary>
    Private Sub iGridStrumenti_CellClick(sender As Object, e As EvteRio.Windows.iGridLib.iGCellClickEventArgs) Handles iGridStrumenti.CellClick

        Dim column As Integer = iGridStrumenti.CurCell.ColIndex()

        Select Case column
            Case 0
                ' The comparison yields a Boolean that is then compared with True. An unchecked
                ' state leads to adding the instrument, any other state to removing it.
                If iGridStrumenti.CurCell.EffectiveCheckState = CheckState.Unchecked = True Then
                    AddCurrentInstrument()
                Else
                    RemoveCurrentInstrument()
                End If
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Appends the current instrument row to iGridWeights and fills its price. If no price is
    ''' found, the new row is removed again.
    ''' </summary>
    Private Sub AddCurrentInstrument()

        ' Prices are fetched online, so the method stops before any row is added when there is no
        ' connection.
        If Not InternetConnection() Then
            Dim strError As String
            strError = "Connessione ad Internet assente" & Chr(13)
            strError = strError & "Questa funzionalità non può funzionare offline"
            Dim strTitle As String = "Errore"
            MsgBox(strError, MsgBoxStyle.Information, strTitle)
            Exit Sub
        End If

        Dim column As Integer = iGridStrumenti.CurCell.ColIndex

        ' The row is added before the price is known, so each failure branch below must remove it.
        Dim rowPtf As iGRow = iGridWeights.Rows.Add()

        rowPtf.Cells("Name").Value = iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetName").Text
        rowPtf.Cells("Crncy").Value = iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetCrncy").Text
        rowPtf.Cells("MktName").Value = CBmktName.SelectedItem
        rowPtf.Cells("Id").Value = iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetId").Text
        ' The cross rate between the portfolio currency and the asset currency is stored and later
        ' used as a divisor for the price.
        rowPtf.Cells("FxCrossRate").Value = EUR_FX_CrossRate(CbPtfCrncy.SelectedItem, iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetCrncy").Text)
        rowPtf.Cells("Type").Value = iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetType").Text

        ' setting the default value of Beta Index equal to 1
        rowPtf.Cells("Beta").Value = 1

        Dim strUmessage As String

        ' either an ETP or a FUND has been selected
        If iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetType").Text = "ETP" Then

            Dim curIsin As String = iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetId").Text
            Dim curCrncy As String = iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetCrncy").Text
            Dim etpData(0) As EtpPrices.EtpRecord
            ' Only the first parsed record is used.
            etpData = ParseEtpData(GetHtmlCode(URL_EtpByIsinCrncy(curIsin, curCrncy)))
            Dim Last_ETP As MktPrices = EtpFromBorsaItaliana(etpData(0))
            ' A zero, negative or missing price counts as unavailable.
            If Not (Last_ETP.PriceVal > 0) Then
                strUmessage = "Prezzo non disponibile per l'ETP " + Chr(13) +
                    iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetId").Text & " - " &
                    iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetName").Text
                MsgBox(strUmessage, MsgBoxStyle.Critical, "Prezzo mancante")
                ' The row was already added to iGridWeights above, so it is removed before leaving.
                iGridWeights.Rows.RemoveAt(rowPtf.Index)
                Exit Sub
            Else
                rowPtf.Cells("PxLast").Value = Last_ETP.PriceVal
                ' GBp and GBX prices are in pence, so they are divided by 100 as well. For
                ' example, 250 GBp at a rate of 0.85 gives 250 / 0.85 / 100 ≈ 2.94.
                If rowPtf.Cells("Crncy").Value = "GBp" Or rowPtf.Cells("Crncy").Value = "GBX" Then
                    rowPtf.Cells("AdjPrice").Value = Last_ETP.PriceVal / CDbl(rowPtf.Cells("FxCrossRate").Text) / 100
                Else
                    rowPtf.Cells("AdjPrice").Value = Last_ETP.PriceVal / CDbl(rowPtf.Cells("FxCrossRate").Text)
                End If
            End If
        End If

        If iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetType").Text = "FUND" Then

            Dim curIsin As String = iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetId").Text
            Dim curCrncy As String = iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetCrncy").Text
            ' GetFundUrl returns the text "no data" when no page exists for this ISIN and currency
            ' pair.
            Dim mstar_URL As String = GetFundUrl(curIsin, curCrncy)
            Dim curFund As WebFunctions.Fund

            If mstar_URL <> "no data" Then

                curFund = MorningstarIT_basic(mstar_URL)
                rowPtf.Cells("PxLast").Value = curFund.PRICE_VAL

                If rowPtf.Cells("Crncy").Value = "GBp" Or rowPtf.Cells("Crncy").Value = "GBX" Then
                    rowPtf.Cells("AdjPrice").Value = curFund.PRICE_VAL / CDbl(rowPtf.Cells("FxCrossRate").Text) / 100
                Else
                    rowPtf.Cells("AdjPrice").Value = curFund.PRICE_VAL / CDbl(rowPtf.Cells("FxCrossRate").Text)
                End If

            Else ' URL not found, price not available
                curFund.ISIN = ""
                curFund.CRNCY = ""
                curFund.PRICE_VAL = 0

                strUmessage = "Prezzo non disponibile per la Sicav " + Chr(13) +
                    iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetId").Text & " - " &
                    iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex(), "AssetName").Text
                MsgBox(strUmessage, MsgBoxStyle.Critical, "Prezzo mancante")
                iGridWeights.Rows.RemoveAt(rowPtf.Index)
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' Removes every iGridWeights row whose Id equals the clicked instrument's AssetId, then
    ''' refreshes the total weight.
    ''' </summary>
    Private Sub RemoveCurrentInstrument()

        Dim column As Integer = iGridStrumenti.CurCell.ColIndex
        Dim curId As String = iGridStrumenti.Cells(iGridStrumenti.CurCell.RowIndex, "AssetId").Text

        Dim r As Integer = 0

        ' The index advances only when no row is removed, because RemoveAt shifts the later rows
        ' up. With Ids A, A, B, both A rows are removed at index 0, and B is kept.
        Do While r < iGridWeights.Rows.Count
            If iGridWeights.Cells(r, "Id").Text = curId Then
                iGridWeights.Rows.RemoveAt(r)
            Else
                r += 1
            End If
        Loop

        ' update figures
        UpdateTtlWeight()

    End Sub

    ''' <summary>
    ''' Reacts to committed edits by column index: 1 is the input mode, 2 the weight and 4 the
    ''' quantity. Each case keeps weight and quantity consistent through Pval and AdjPrice.
    ''' </summary>
    Private Sub iGridWeights_AfterCommitEdit(sender As Object, e As EvteRio.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles iGridWeights.AfterCommitEdit

        ' The check runs before every branch, so offline even a change of input mode is ignored.
        If Not InternetConnection() Then
            Dim strError As String
            strError = "No internet connection available" & Chr(13)
            strError = strError & "This portfolio building function cannot work"
            Dim strTitle As String = "Error"
            MsgBox(strError, MsgBoxStyle.Information, strTitle)
            Exit Sub
        End If

        ' ptfVal holds the portfolio value formatted by ptfVal_Leave, and CDbl reads it back.
        Dim Pval As Double = CDbl(ptfVal.Text)

        ' The input mode changes only backcolors, highlighting in yellow which cell is meant to be
        ' typed: Weight for "peso", Qty otherwise.
        If iGridWeights.CurCell.ColIndex = 1 Then
            If iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "InputSetting").Value.ToString = "peso" Then
                iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "Weight").BackColor = Color.LightYellow
                iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "PxLast").BackColor = Color.LightGray
                iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "Qty").BackColor = Color.LightGray
            Else
                iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "Weight").BackColor = Color.LightGray
                iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "PxLast").BackColor = Color.LightGray
                iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "Qty").BackColor = Color.LightYellow
            End If
        End If

        If iGridWeights.CurCell.ColIndex = 2 Then

            Dim tW As Double
            Dim sW As String = Replace(iGridWeights.CurCell.Text, "%", "")

            ' A trailing "%" is stripped first, so "25%" and "25" are read alike.
            tW = PublicFunctions.FixDecimalPoint(sW)

            ' Values above 1 are divided by 100 until they fit. "25" becomes 0.25, "2500" becomes
            ' 0.25, while "0.25" and "1" stay as typed.
            Do While tW > 1
                tW = tW / 100
            Loop

            iGridWeights.CurCell.Value = FormatPercent(tW, 2)
            ' Qty = Int(weight% / 100 × Pval / AdjPrice). For example, 25% of 100,000 at an
            ' adjusted price of 50 gives 500, and a result of 512.8 would become 512.
            iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "Qty").Value = Int(CDbl(Replace(iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "Weight").Text, "%", "")) / 100 * Pval / CDbl(PublicFunctions.FixDecimalPoint(iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "AdjPrice").Text)))

            UpdateTtlWeight()

        End If

        If iGridWeights.CurCell.ColIndex = 4 Then
            ' This is the inverse of the weight case: weight = AdjPrice × Qty / Pval. So 500 × 50
            ' / 100,000 shows as 25.00%.
            iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "Weight").Value = FormatPercent(CDbl(PublicFunctions.FixDecimalPoint(iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "AdjPrice").Text)) * CDbl(iGridWeights.Cells(iGridWeights.CurCell.RowIndex(), "Qty").Text) / CDbl(Pval), 2)
            UpdateTtlWeight()
        End If

    End Sub

    Private Sub ptfVal_Leave(sender As Object, e As EventArgs) Handles ptfVal.Leave

        ' Rounds to whole units and adds group separators. Empty or non-numeric text becomes 0,
        ' which the checks before building report as missing.
        If Not IsNumeric(ptfVal.Text) Then ptfVal.Text = 0
        ptfVal.Text = FormatNumber(ptfVal.Text, 0)

    End Sub

    ''' <summary>
    ''' Rebuilds the portfolio file by writing a temporary copy, then deleting the configured file
    ''' and renaming the copy in its place.
    ''' </summary>
    Private Sub SavePortfolio()

        Dim savedSettings As UserSettings = GetSavedUserSettings()
        Dim CliPtf As ClientPortfolio

        CliPtf.ClientCode = ptfClientCode.Text.ToString()
        CliPtf.PtfName = PortfolioName.Text.ToString()
        ' An empty name field asks for one, and an empty answer cancels the save.
        If CliPtf.PtfName = "" Then CliPtf.PtfName = InputBox("Portfolio name ", "Set a name for New portfolio", "")
        If CliPtf.PtfName = "" Then Exit Sub

        Dim rispo As DialogResult
        Dim WriteToDisk As Boolean

        ' WriteToDisk becomes True only when an existing portfolio is confirmed for overwrite. For
        ' a new name it stays False, so every old line is copied.
        If ClientPortfolioFunctions.IsExistingPortfolio(CliPtf.PtfName, savedSettings.CptfPath, savedSettings.CptfFile) Then
            rispo = MsgBox("A portfolio named " & CliPtf.PtfName & " already exists" & vbCr & "Do you want to overwrite it?", vbOKCancel)
            If rispo = vbOK Then
                WriteToDisk = True
            Else
                Exit Sub
            End If
        End If

        ' The currency check comes before the temporary file is opened, so an exit here leaves no
        ' temporary file behind.
        CliPtf.PtfCrncy = CbPtfCrncy.SelectedItem
        If CliPtf.PtfCrncy = "" Then
            MsgBox("Please, set a portfolio reference currency", MsgBoxStyle.Critical, "Not saved")
            Exit Sub
        End If

        CliPtf.ClientRiskProfile = ""
        ' The temporary file sits next to the configured file with "_temp" appended, and every
        ' early exit below closes it.
        Dim sw As New StreamWriter(savedSettings.CptfPath & "\" & savedSettings.CptfFile & "_temp")

        ' check if portfolio file exists
        Dim my_sCptfFile As String = savedSettings.CptfPath & "\" & savedSettings.CptfFile

        If Not FileIO.FileSystem.FileExists(my_sCptfFile) Then
            rispo = MessageBox.Show("Do you want to browse your disk?", "Default .cptf file Not found", MessageBoxButtons.YesNoCancel)
            ' A browsed file is only read from. The result still replaces the configured file
            ' name.
            If rispo = vbYes AndAlso OpenFileCldb.ShowDialog() = DialogResult.OK Then my_sCptfFile = OpenFileCldb.FileName
            If rispo = vbNo Then
                sw.Close()
                Exit Sub
            End If
        End If

        ' Whatever the answer above, saving goes on only if the configured or browsed file
        ' exists.
        If Not FileIO.FileSystem.FileExists(my_sCptfFile) Then
            sw.Close()
            Exit Sub
        End If

        Dim sr As New StreamReader(my_sCptfFile)
        ' Existing lines are copied unchanged, except an overwritten portfolio's own lines, and the
        ' new holdings are written after them.
        Do Until sr.EndOfStream
            Dim oldLine As String = sr.ReadLine()
            If Not (WriteToDisk AndAlso ParseSavedPortfolioData(oldLine).PtfName = CliPtf.PtfName) Then sw.WriteLine(oldLine)
        Loop
        sr.Close()
        sr.Dispose()

        Dim singHolding As PortfolioHolding
        Dim singOutput As ClientPortfolio

        Dim i As Integer

        ' Holdings are read from GridHoldings through GetHoldingFromGrid, not from iGridWeights,
        ' and hidden rows are left out.
        For i = 0 To GridHoldings.Rows.Count - 1

            If GridHoldings.Rows(i).Visible = False Then Continue For

            singHolding = GetHoldingFromGrid(i)

            singOutput.AssetCrncy = singHolding.AssetCrncy.ToString()
            singOutput.AssetID = singHolding.AssetID.ToString()
            singOutput.AssetName = singHolding.AssetName.ToString()
            singOutput.AssetType = singHolding.AssetType.ToString()
            singOutput.Beta = CDbl(singHolding.Beta.ToString())
            singOutput.ClientCode = CliPtf.ClientCode.ToString()
            singOutput.ClientRiskProfile = CliPtf.ClientRiskProfile
            ' Both dates are written as year-month-day without zero-padding of month or day.
            singOutput.CreationDate = Year(Today).ToString() & "-" & Month(Today).ToString() & "-" & DateAndTime.Day(Today).ToString()
            singOutput.FxCrossRate = CDbl(singHolding.FxCrossRate.ToString())
            singOutput.LastChange = Year(Today).ToString() & "-" & Month(Today).ToString() & "-" & DateAndTime.Day(Today).ToString()
            singOutput.LastPrice = CDbl(singHolding.LastPrice.ToString())
            singOutput.LastPriceAdj = CDbl(singHolding.LastPriceAdj.ToString())
            singOutput.PtfCrncy = CliPtf.PtfCrncy.ToString()
            singOutput.PtfName = CliPtf.PtfName.ToString()
            singOutput.Qty = CDbl(singHolding.Qty.ToString())
            singOutput.RefMarket = singHolding.RefMarket.ToString()
            singOutput.RefMktAdjExposure = CDbl(singHolding.RefMktAdjExposure.ToString())
            singOutput.HoldingID = singHolding.HoldingID.ToString()
            sw.WriteLine(EncodePortfolioData(singOutput))

        Next

        sr.Close()

        sw.Close()

        ' The configured file is deleted before the rename, because RenameFile fails when the
        ' target name already exists.
        If FileIO.FileSystem.FileExists(savedSettings.CptfPath & "\" & savedSettings.CptfFile) Then My.Computer.FileSystem.DeleteFile(savedSettings.CptfPath & "\" & savedSettings.CptfFile)
        ' RenameFile takes only the new file name, so the result stays in the CptfPath folder.
        My.Computer.FileSystem.RenameFile(savedSettings.CptfPath & "\" & savedSettings.CptfFile & "_temp", savedSettings.CptfFile)

        MsgBox("Portfolio succesfully saved", MsgBoxStyle.OkOnly, "OK")

    End Sub

End Class
