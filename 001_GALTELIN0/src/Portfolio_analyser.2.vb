' Loads the client's settings and saved portfolios when the form opens, fills the risk-profile and
' portfolio combos, then lets the user look up a ticker through Alpha Vantage, price it and add it
' as a row of the iGholdings grid. Every currency amount divides a value in the asset's currency
' by the cross rate shown in a label, after first dividing "GBp" quotes by 100 to turn pence into
' pounds. Changing the portfolio currency refreshes the cross-rate label, then recomputes the
' stock amounts and calls HoldingsRecalc. BtnAddStock_Click validates the inputs, builds a
' PortfolioHolding and passes it to AddStockEtp, which writes it into grid cells addressed by
' column key.
Imports EvteRio.Windows.iGridLib

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    Public Property ListOfFundBenchs As LocalListOfBenchs()

#Region "setup"

#Region "form load"
    ''' <summary>
    ''' Row heights are set before any grid is filled so new rows pick them up; client data is
    ''' loaded before the combos are populated, and the holdings grid is initialized last, after any
    ''' API-key dialog opened by PopulatePtfCombo has been closed.
    ''' </summary>
    Private Sub Portfolio_analyser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'load the client portfolio
        GridAllMkts1.RowTemplate.Height = 18
        GridPtfNames.RowTemplate.Height = 18
        LoadPanel.Height = 25
        SavePanel.Height = 25
        LoadImg.Image = ImgOpen
        SaveImg.Image = ImgSaveOpen
        SavePanel.Location = New Point(425, 283)

        LoadClientData()
        PopulateCRPbox()
        PopulatePtfCombo()
        PopulatePtfGrid()


        InitializeGridOfHoldings()

    End Sub

    ''' <summary>
    ''' Adds one entry for each risk profile P1 to P7 whose setting equals 1, in that order; if none
    ''' is enabled, the single "error 705" item keeps the combo from being empty.
    ''' </summary>
    Private Sub PopulateCRPbox()
        Dim MyUserSettings As UserSettings = GetSavedUserSettings()
        If MyUserSettings.P1 = 1 Then ComboCRP.Items.Add("P1 - Very Low risk")
        If MyUserSettings.P2 = 1 Then ComboCRP.Items.Add("P2 - Low risk")
        If MyUserSettings.P3 = 1 Then ComboCRP.Items.Add("P3 - Low/Medium risk")
        If MyUserSettings.P4 = 1 Then ComboCRP.Items.Add("P4 - Medium risk")
        If MyUserSettings.P5 = 1 Then ComboCRP.Items.Add("P5 - Medium/High risk")
        If MyUserSettings.P6 = 1 Then ComboCRP.Items.Add("P6 - High risk")
        If MyUserSettings.P7 = 1 Then ComboCRP.Items.Add("P7 - Very High risk")
        If ComboCRP.Items.Count = 0 Then ComboCRP.Items.Add("error 705")
    End Sub

    ''' <summary>
    ''' Clears the combo first, then adds one name per saved portfolio in the order of the returned
    ''' array, using the path and file stored in the user settings.
    ''' </summary>
    Private Sub PopulatePtfCombo()
        Dim MyUserSettings As UserSettings = GetSavedUserSettings()
        ComboPtf.Items.Clear()

        Dim SavedPtfList() As SavedPortfolio

        SavedPtfList = GetListOfPortfolios(MyUserSettings.CptfPath, MyUserSettings.CptfFile)

        ' When no portfolio list comes back, the combo stays empty; the key prompt below still runs.
        If Not IsNothing(SavedPtfList) Then
        For i As Integer = 0 To SavedPtfList.GetUpperBound(0)

            ComboPtf.Items.Add(SavedPtfList(i).PtfName)
        Next
        End If
        ' An empty Alpha Vantage key opens a modal dialog; ShowDialog blocks, so form loading
        ' resumes only after the user closes it.
        If MyUserSettings.AV_API = "" Then
            Dim NewModal As New Modal_Alpha_Vantage
            NewModal.ShowDialog()
        End If

    End Sub


#End Region

    Private Sub PopulateStockInfo()

    End Sub
#Region "PtfCrncy"


    ''' <summary>
    ''' The order matters: the cross-rate label must be refreshed before UpdateEqtyAmounts, because
    ''' that method reads the rate back from the label's text.
    ''' </summary>
    Private Sub PtfCrncy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PtfCrncy.SelectedIndexChanged
        'every time this dropdown changes the crncy names need to be updated
        lblAmnt1.Text = "Valore in " & PtfCrncy.Text
        ' The rate is rounded to 5 decimals for display, and every later calculation parses this
        ' rounded text, not the unrounded rate.
        lblCrossRate.Text = FormatNumber(YahooFunctions.EUR_FX_CrossRate(PtfCrncy.Text, lblStockCrncy.Text), 5)
        UpdateEqtyAmounts()
        HoldingsRecalc()

    End Sub

    ''' <summary>
    ''' "GBp" means the price is quoted in pence; the amount shown under this label is already
    ''' divided by 100, so the caption says GBP.
    ''' </summary>
    Private Sub lblStockCrncy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStockCrncy.TextChanged

        lblAmnt2.Text = "Valore in " & lblStockCrncy.Text
        If lblStockCrncy.Text = "GBp" Then lblAmnt2.Text = "Valore in GBP"

    End Sub


#Region "updatevalues"
    ''' <summary>
    ''' Computes the stock's value in its own currency and in the portfolio currency from the price,
    ''' share count and cross-rate labels. Example: 200 shares at 150 GBp with rate 0.85 gives
    ''' 200*150/100 = 300 GBP and 300/0.85 = 352.94 in the portfolio currency.
    ''' </summary>
    Private Sub UpdateEqtyAmounts()
        Dim Fxriferimento As Double
        Dim prezzo As Double
        Dim unita As Double
        Dim conversione As Double

        ' If any input is empty or the price is not a number, the shown amounts are left unchanged.
        If Not IsNumeric(lblLastPrice.Text) Or lblCrossRate.Text = "" Or NumOfShares.Text = "" Or PtfCrncy.Text = "" Then
            'do nothing
        Else
            prezzo = CDbl(lblLastPrice.Text)
            unita = CDbl(NumOfShares.Text)
            Fxriferimento = CDbl(lblCrossRate.Text)
            Dim PtfCrncyNoSpaces As String = Replace(PtfCrncy.Text, " ", "")
            Dim AssetCrncy As String = lblStockCrncy.Text
            conversione = unita * prezzo
            If AssetCrncy = "GBp" Then conversione = unita * prezzo / 100
            ' The portfolio-currency amount is the asset-currency amount divided by the cross
            ' rate, shown with 2 decimals.
            lblFx1.Text = FormatNumber((conversione / Fxriferimento), 2)
            lblAmnt1.Text = "Valore in " & PtfCrncy.Text
            lblFx2.Text = FormatNumber(conversione, 2)
            lblAmnt2.Text = "Valore in " & lblStockCrncy.Text
            If lblStockCrncy.Text = "GBp" Then lblAmnt2.Text = "Valore in GBP"
        End If

    End Sub

    ''' <summary>
    ''' Same calculation as UpdateEqtyAmounts for the ETP inputs, using lblEtpFx as the rate; when
    ''' the guard fails, the empty branch leaves the amounts unchanged.
    ''' </summary>
    Private Sub UpdateEtpAmounts()
        Dim Fxriferimento As Double
        Dim prezzo As Double
        Dim unita As Double
        Dim conversione As Double
        If txtEtpPrice.Text = "" Or lblEtpFx.Text = "" Or Not IsNumeric(EtpUnits.Text) Or PtfCrncy.Text = "" Then
        Else
            prezzo = CDbl(txtEtpPrice.Text)
            unita = CDbl(EtpUnits.Text)
            Fxriferimento = CDbl(lblEtpFx.Text)
            Dim PtfCrncyNoSpaces As String = Replace(PtfCrncy.Text, " ", "")
            Dim etpcrncy As String = txtEtpCur.Text
            conversione = unita * prezzo
            If etpcrncy = "GBp" Then conversione = unita * prezzo / 100
            lblEtpAmt2.Text = FormatNumber(conversione, 2)
            DesEtpAmt2.Text = "Valore in " & txtEtpCur.Text
            If etpcrncy = "GBp" Then DesEtpAmt2.Text = "Valore in GBP"
            lblEtpAmt1.Text = FormatNumber((conversione / Fxriferimento), 2)
            DesEtpAmt1.Text = "Valore in " & PtfCrncy.Text

        End If

    End Sub
    ''' <summary>
    ''' Fund version of the calculation: only the portfolio-currency amount is shown, and pence
    ''' quotes are again divided by 100 before dividing by lblFndFx.
    ''' </summary>
    Private Sub UpdateFndAmounts()
        Dim Fxriferimento As Double
        Dim prezzo As Double
        Dim unita As Double
        Dim conversione As Double
        If Not IsNumeric(txtFndPrice.Text) Or lblFndFx.Text = "" Or fndUnits.Text = "" Or PtfCrncy.Text = "" Then
        Else
            prezzo = CDbl(txtFndPrice.Text)
            unita = CDbl(fndUnits.Text)
            Fxriferimento = CDbl(lblFndFx.Text)
            Dim PtfCrncyNoSpaces As String = Replace(PtfCrncy.Text, " ", "")
            Dim fndcrncy As String = lblFndCrncy.Text
            conversione = unita * prezzo
            If fndcrncy = "GBp" Then conversione = unita * prezzo / 100
            lblFndAmount.Text = FormatNumber((conversione / Fxriferimento), 2)
            DesFndAmt.Text = "Valore in " & PtfCrncy.Text
        End If

    End Sub
#End Region


#End Region

#End Region

#Region "1.Ricerca"

    Private Sub btnAVsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAVsearch.Click
        ' Clearing the chosen symbol means a ticker from an earlier search cannot be added by
        ' mistake after a new search.
        AVsymbol.Text = ""


        Dim SymbolSearchResults() As YahooFunctions.AlphaVantageResult
        ' Runs the Alpha Vantage keyword search on the text typed by the user; each result carries
        ' a symbol, name, currency and region.
        SymbolSearchResults = YahooFunctions.AV_SymbolLookup(txtKeyword.Text)


        With gridResults
            .BorderStyle = iGBorderStyle.Flat
            .BorderColor = Color.Gray
            .BorderWidth = 1
            .GridLines.Horizontal.Color = Color.LightGray
            .GridLines.Vertical.Color = Color.LightGray
            ' Columns and rows are both cleared because the columns are rebuilt on every search;
            ' without this, repeated searches would stack duplicate columns.
            .Cols.Clear()
            .Rows.Clear()

            'questa è chiaramente una bovinata ma al momento non riesco a fare meglio
            Dim ColSymbol As iGCol = .Cols.Add
            With ColSymbol
                .Visible = True
                .Text = "Ticker"
                .Width = 65
                .CellStyle.Type = iGCellType.Text
                .CellStyle.ReadOnly = iGBool.True
                .CellStyle.BackColor = Color.LightGray
                .ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleLeft
                ' The column keys set here are the names the fill loop below uses to address
                ' cells.
                .Key = "AVsymbol"
            End With


            Dim ColDescr As iGCol = .Cols.Add
            With ColDescr
                .Text = "Nome"
                .Width = 170
                .CellStyle.Type = iGCellType.Text
                .CellStyle.ReadOnly = iGBool.False
                .CellStyle.BackColor = Color.White
                .ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleLeft
                .CellStyle.ImageAlign = iGContentAlignment.MiddleLeft
                .Key = "AVname"
            End With


            Dim ColCrncy As iGCol = .Cols.Add
            With ColCrncy
                .Text = "Valuta"
                .Width = 50
                .CellStyle.Type = iGCellType.Text
                .CellStyle.ReadOnly = iGBool.False
                .CellStyle.BackColor = Color.White
                .ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleLeft
                .CellStyle.ImageAlign = iGContentAlignment.MiddleLeft
                .Key = "AVcrncy"
            End With

            Dim ColExchange As iGCol = .Cols.Add
            With ColExchange
                .Text = "Area"
                .Width = 100
                .CellStyle.Type = iGCellType.Text
                .CellStyle.ReadOnly = iGBool.False
                .CellStyle.BackColor = Color.White
                .ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleLeft
                .Key = "AVexch"
            End With

            Dim row As iGRow
            ' Adds one row per search result, in the order returned, putting the result's region
            ' into the "Area" column.
            For iRicerca As Integer = 0 To SymbolSearchResults.GetUpperBound(0)

                row = .Rows.Add
                row.Cells("AVsymbol").Value = SymbolSearchResults(iRicerca).AVsymbol
                row.Cells("AVname").Value = SymbolSearchResults(iRicerca).AVname
                row.Cells("AVcrncy").Value = SymbolSearchResults(iRicerca).AVcrncy
                row.Cells("AVexch").Value = SymbolSearchResults(iRicerca).AVregion

            Next
        End With
    End Sub


#End Region

#Region "2.a addstock2"


    ''' <summary>
    ''' Checks run in a fixed order, and the first failure shows a message and exits before anything
    ''' is added. The price, share count and beta go through FixDecimalPoint before IsNumeric and
    ''' CDbl.
    ''' </summary>
    Private Sub BtnAddStock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAddStock.Click
        'This button allows to add a stock
        'In order to add the holding to the PtfHoldings, a PortfolioHolding variable is instantiated and filled in
        'check for key fields completion.


        If AVsymbol.Text = "" Then
            MsgBox("Inserire un simbolo AlphaVantage valido", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' A non-numeric price first asks the user to type the price by hand. If that is still not
        ' numeric, the add stops.
        If IsNumeric(FixDecimalPoint(lblLastPrice.Text)) = False Then lblLastPrice.Text = InputBox("Inserire il prezzo di mercato per" & vbCr & lblStockName.Text, "Manca il prezzo")
        If IsNumeric(FixDecimalPoint(lblLastPrice.Text)) = False Then
            MsgBox("Inserire il prezzo di mercato per" & vbCr & lblStockName.Text, MsgBoxStyle.Information)
            Exit Sub
        End If
        If IsNumeric(FixDecimalPoint(NumOfShares.Text)) = False Or NumOfShares.Text = "0" Then
            MsgBox("Inserire il numero di azioni", MsgBoxStyle.Information)
            Exit Sub
        End If
        If lblStockName.Text = "" Then
            MsgBox("Inserire il nome della società", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' A beta that is missing, non-numeric or not above zero is reported to the user as a
        ' missing market choice.
        If IsNumeric(FixDecimalPoint(txtStockBeta.Text)) = False Then
            MsgBox("Scegliere un mercato da associare al titolo " & lblStockName.Text, MsgBoxStyle.Information)
            Exit Sub
        End If
        If CDbl(FixDecimalPoint(txtStockBeta.Text)) <= 0 Then
            MsgBox("Scegliere un mercato da associare al titolo " & lblStockName.Text, MsgBoxStyle.Information)

            Exit Sub
        End If
        ' The market name must also pass IsValidMktName; a positive beta alone is not enough.
        If IsValidMktName(txtMktStock.Text) = False Then
            MsgBox("Mercato non riconosciuto", MsgBoxStyle.Information)
            Exit Sub
        End If


        'ask for confirmation
        Dim Modal As String = "Aggiungere " & FormatNumber(FixDecimalPoint(NumOfShares.Text), 2) & " " & lblStockName.Text & " al portafoglio?"
        Dim Result As DialogResult
        ' Choosing Cancel leaves the portfolio and all inputs untouched.
        Result = MsgBox(Modal, MsgBoxStyle.OkCancel)
        If Result = DialogResult.Cancel Then Exit Sub


        'Fill in the fields
        Dim NewHolding As New PortfolioHolding
        With NewHolding
            .AssetType = "Single stock"
            .AssetID = UCase(AVsymbol.Text.ToString)
            .AssetName = lblStockName.Text.ToString
            .AssetCrncy = lblStockCrncy.Text.ToString
            .Beta = CDbl(FixDecimalPoint(txtStockBeta.Text))
            .FxCrossRate = CDbl(FixDecimalPoint(lblCrossRate.Text.ToString))
            .LastPrice = CDbl(FixDecimalPoint(lblLastPrice.Text.ToString))
            ' Adjusted price = last price divided by the cross rate, then by 100 for pence quotes.
            ' Example: 150 GBp at rate 0.85 gives 150/0.85/100 = 1.7647 per share in the portfolio
            ' currency.
            .LastPriceAdj = .LastPrice / .FxCrossRate
            If .AssetCrncy = "GBp" Then .LastPriceAdj = .LastPriceAdj / 100
            .PtfCrncy = PtfCrncy.Text
            .Qty = CDbl(FixDecimalPoint(NumOfShares.Text))
            .RefMarket = txtMktStock.Text
            ' Exposure weights the position's portfolio-currency value by beta: 200 shares *
            ' 1.7647 * beta 1.2 = 423.53.
            .RefMktAdjExposure = .Qty * .LastPriceAdj * .Beta
            ' The ID joins the current year, month, day, hour, minute and second as plain numbers,
            ' without zero padding or separators.
            .HoldingID = Year(Now).ToString & Month(Now).ToString & DateAndTime.Day(Now).ToString & Hour(Now).ToString & Minute(Now).ToString & Second(Now).ToString

        End With


        'Add to Portfolio.
        AddStockEtp(NewHolding)

        TabEquityBench.SelectedIndex = 0 'return back to Etf tab

        'reset inputs
        lblStockCrncy.Text = ""
        ' Clearing lblStockCrncy just above also fires lblStockCrncy_TextChanged, which leaves
        ' lblAmnt2 reading "Valore in " with no currency until a new stock is chosen.
        lblStockName.Text = ""
        lblLastPrice.Text = ""
        lblCrossRate.Text = ""
        NumOfShares.Text = ""
        lblFx1.Text = ""
        lblFx2.Text = ""
        txtMktStock.Text = ""
        txtStockBeta.Text = ""


        ' These three boxes are also reset after each add, although nothing in this part of the
        ' form reads them.
        txtRho1.Text = ""
        txtBeta1.Text = ""
        txtMkt1.Text = ""
    End Sub

    ''' <summary>
    ''' Adds exactly one new row per call, with no check for an existing holding with the same ID.
    ''' Cells are addressed by column key, so iGholdings must already have columns with these keys.
    ''' FX, Qty and Beta are stored as numbers, while LastPrice, AdjPrice and Exposure are stored as
    ''' formatted text with a currency suffix.
    ''' </summary>
    Private Sub AddStockEtp(ByVal position As PortfolioHolding)
        'This function is one of the two general instructions that add a stock, an Etp, a fund to the portfolio.


        'feed the data into the grid


        Dim StockRow As iGRow = iGholdings.Rows.Add()
        With StockRow
            .Height = 20
            .Cells("Remove").ImageIndex = 33
            .Cells("Type").Value = position.AssetType
            .Cells("AssetName").Value = position.AssetName
            .Cells("ID").Value = position.AssetID
            .Cells("Crncy").Value = position.AssetCrncy
            .Cells("FX").Value = position.FxCrossRate
            .Cells("Qty").Value = position.Qty
            .Cells("LastPrice").Value = FormatNumber(position.LastPrice, 4) & " " & position.AssetCrncy
            .Cells("AdjPrice").Value = FormatNumber(position.LastPriceAdj, 4) & " " & position.PtfCrncy
            .Cells("RefMkt").Value = position.RefMarket
            .Cells("EditMkt").ImageIndex = 32
            .Cells("Beta").Value = position.Beta
            .Cells("RefreshBeta").ImageIndex = 2
            .Cells("Exposure").Value = FormatNumber(position.RefMktAdjExposure, 2) & " " & position.PtfCrncy
            .Cells("HoldingID").Value = position.HoldingID
            ' The trade date is the date the row is inserted, not a field of the holding.
            .Cells("TradeDate").Value = FormatDateTime(Today, DateFormat.ShortDate)
        End With
    End Sub

#End Region

End Class
