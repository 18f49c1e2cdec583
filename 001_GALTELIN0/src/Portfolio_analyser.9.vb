' Handlers on the portfolio form that search for funds, filter the results by currency and add
' funds or ETPs to the portfolio as holdings. A fund search fills gridFunds and comboCrncy from
' parsed HTML. Picking a currency hides the other rows, and clicking a row copies its ISIN and
' currency into the match fields and fires btnFndToMatch. A fund is added as one holding per
' GrigliaBenchmark row, weighted by that row's Weight. An ETP is looked up by ISIN and currency
' and added as a single holding with one beta. Both convert the price with EUR_FX_CrossRate and
' pass each holding to AddStockEtp.
Imports System.Xml.XPath
Imports EvteRio
Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    Private Sub btnSearchFnd_Click(sender As Object, e As EventArgs) Handles btnSearchFnd.Click

        ' With no connection the handler stops before any request. The page fetched here is used
        ' only to check that it contains a table, and the parse below downloads it again.
        If Not InternetConnection() Then MsgBox("Nessuna connessione Internet rilevata", vbCritical, "Necessaria connessione a Internet") : Exit Sub
        Dim fundList() As CorrelatedFund
        Dim MyString As String = GetHtmlCode(URLFundSearch(txtFndName.Text))

        ' InStr returns 0 when "table" is absent, so a result page without a table stops here
        ' before parsing.
        If InStr(MyString, "table") <= 0 Then
            MsgBox("Nessun risulato dal server", vbInformation)
            Exit Sub
        End If

        fundList = ParseSrchFndResults(GetHtmlCode(URLFundSearch(txtFndName.Text)))
        gridFunds.Rows.Clear()
        gridFunds.RowTemplate.Height = 18

        ' "all" is always the first entry, which is the value the currency filter treats as "show
        ' every row".
        comboCrncy.Items.Clear()
        comboCrncy.Items.Add("all")

        ' Rows are added for every array entry. Because the grid was cleared above, row index J
        ' always matches array index J.
        Dim uBound As Integer = fundList.GetUpperBound(0)
        ' skipAdd marks a currency that is already in the combo and is reset after each fund, so
        ' every distinct currency is added once, in order of first appearance; funds in EUR, USD,
        ' EUR give the list all, EUR, USD.
        Dim skipAdd As Boolean = False

        For J As Integer = 0 To uBound

            gridFunds.Rows.Add()
            gridFunds.Item(0, J).Value = fundList(J).CRNCY
            gridFunds.Item(1, J).Value = fundList(J).ISIN
            gridFunds.Item(2, J).Value = fundList(J).Name

            For I As Integer = 0 To comboCrncy.Items.Count - 1
                If comboCrncy.Items.Item(I) = fundList(J).CRNCY Then
                    skipAdd = True
                    Exit For
                End If
            Next

            If skipAdd Then
                skipAdd = False
            Else
                comboCrncy.Items.Add(fundList(J).CRNCY)
            End If

        Next

        Exit Sub

    End Sub
    Private Sub comboCrncy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles comboCrncy.SelectedIndexChanged
        Dim ccy As String = comboCrncy.Text
        For I As Integer = 0 To gridFunds.Rows.Count - 1
            ' Column 0 holds the currency, so choosing USD hides the EUR rows and shows the USD
            ' rows.
            If gridFunds.Item(0, I).Value <> ccy Then
                gridFunds.Rows(I).Visible = False
            Else
                gridFunds.Rows(I).Visible = True
            End If
            ' This check runs after the comparison, so "all" overrides any hide made above.
            If ccy = "all" Then gridFunds.Rows(I).Visible = True
        Next
    End Sub
    Private Sub gridFunds_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridFunds.CellContentClick
        ' The row comes from the grid's current cell, and columns 1 and 0 give the ISIN and the
        ' currency.
        Dim I As Integer = gridFunds.CurrentCell.RowIndex
        txtFndIsin.Text = CType(gridFunds.Item(1, I).Value, String)
        txtFndCrncy.Text = CType(gridFunds.Item(0, I).Value, String)
        ' The label is repainted before PerformClick runs the match synchronously, so the wait
        ' message is visible while it works.
        Label81.Text = "Please wait..."
        Label81.Refresh()
        btnFndToMatch.PerformClick()
    End Sub
    Private Sub BtnAddFnd_Click(sender As Object, e As EventArgs) Handles BtnAddFnd.Click
        ' A non-numeric NAV gets one prompt that shows the current text, and the answer is checked
        ' again further down.
        If Not IsNumeric(txtFndPrice.Text) Then txtFndPrice.Text = InputBox("Inserire un valore del NAV" & vbCr & txtFndPrice.Text, "Mancanza del NAV")
        ' OrElse makes sure the comparison with 0 only runs on numeric text, because comparing
        ' non-numeric text with 0 would throw a conversion error.
        If Not IsNumeric(fndUnits.Text) OrElse fndUnits.Text = 0 Then
            MsgBox("Inserire la quantità detenuta", vbInformation)
            Exit Sub
        End If

        If Not IsNumeric(txtFndPrice.Text) Then
            MsgBox("Inserire il valore del NAV", vbInformation)
            Exit Sub
        End If

        ' The text is numeric by this point, so the comparison is safe, and a zero NAV is
        ' rejected.
        If txtFndPrice.Text = 0 Then
            MsgBox("Inserire il valore del NAV", vbInformation)
            Exit Sub
        End If
        If lblFndName.Text = "" Then
            MsgBox("Inserire il codice ISIN", vbInformation)
            Exit Sub
        End If
        ' With no benchmark rows no holding could be added, so this exits and keeps the inputs.
        If GrigliaBenchmark.Rows.Count <= 0 Then
            MsgBox("Definire un benchmark di replica per il fondo corrente", vbInformation)
            TabControl2.SelectedIndex = 1
            Exit Sub
        End If


        Dim Amount As Integer
        Dim confirmAdd As String
        Dim answer As DialogResult

        ' Cancel exits with all inputs kept, so the user can edit them and retry.
        confirmAdd = "Aggiungere " & FormatNumber(fndUnits.Text, 2) & " unità di " & lblFndName.Text.ToString & " al portafoglio?"
        answer = MsgBox(confirmAdd, vbOKCancel)

        If answer = vbCancel Then
            Exit Sub
        End If

        ' The same Holding is refilled on each pass, and fields assigned only when I = 0 (Qty and
        ' the timestamp part of HoldingID) carry over to the later rows.
        Dim Holding As PortfolioHolding
        For I As Integer = 0 To GrigliaBenchmark.Rows.Count - 1
            Holding.AssetType = "Fund"
            Holding.AssetID = UCase(lblFndIsin.Text.ToString)
            Holding.AssetName = lblFndName.Text.ToString
            Holding.AssetCrncy = lblFndCrncy.Text.ToString
            ' A Weight cell such as "60%" becomes 0.6 and is used as this row's beta.
            Holding.Beta = CDbl(Replace(GrigliaBenchmark.Cells(I, "Weight").Text, "%", "")) / 100
            Holding.FxCrossRate = EUR_FX_CrossRate(PtfCrncy.Text, lblFndCrncy.Text.ToString)
            Holding.LastPrice = CDbl(FixDecimalPoint(txtFndPrice.Text.ToString))
            ' The price is divided by the cross rate, and GBp quotes are divided by 100 again; for
            ' example 250 at a rate of 0.85 gives 294.12, then 2.94.
            Holding.LastPriceAdj = Holding.LastPrice / Holding.FxCrossRate
            If Holding.AssetCrncy = "GBp" Then Holding.LastPriceAdj = Holding.LastPriceAdj / 100
            Holding.PtfCrncy = PtfCrncy.Text
            If I = 0 Then Holding.Qty = CDbl(FixDecimalPoint(fndUnits.Text)) ' update ONLY for the first benchmark of the stack
            Holding.RefMarket = GrigliaBenchmark.Cells(I, "MktName").Value
            ' Exposure is units × adjusted price × weight; 100 units at 10 with weight 0.6 give
            ' 600, so the rows split the position by their weights.
            Holding.RefMktAdjExposure = CDbl(FixDecimalPoint(fndUnits.Text)) * Holding.LastPriceAdj * Holding.Beta

            ' Create a unique ID for each position added 
            If I = 0 Then Holding.HoldingID = Year(Now).ToString & Month(Now).ToString & DateAndTime.Day(Now).ToString & Hour(Now).ToString & Minute(Now).ToString & Second(Now).ToString

            ' each benchmark beta (with related market weightings) will be added as a separate holding with the same ID
            ' so we need to add a counter to differentiate different betas/exposures for the unique first part of the ID 
            Amount = I + 1
            ' With three benchmark rows the counters are 1/3, 2/3 and 3/3. Each row after the
            ' first rebuilds the suffix from the text before the first underscore, so every row
            ' shares the same timestamp prefix.
            If I = 0 Then
                Holding.HoldingID = Holding.HoldingID & "_" & Amount.ToString & "/" & GrigliaBenchmark.Rows.Count.ToString
            Else
                Holding.HoldingID = GetLeftTxt(Holding.HoldingID, InStr(Holding.HoldingID, "_")) & "_" & Amount.ToString & "/" & GrigliaBenchmark.Rows.Count.ToString
            End If
            AddStockEtp(Holding)
        Next
        ' The inputs are cleared only after every benchmark row has been added.
        lblFndName.Text = ""
        lblFndCrncy.Text = ""
        lblFndIsin.Text = ""
        txtFndPrice.Text = ""
        fndUnits.Text = ""

    End Sub
    Private Sub btnGetEtpData_Click(sender As Object, e As EventArgs) Handles btnGetEtpData.Click
        Dim Isin As String = txtEtpIsin.Text
        Dim CCY As String = txtEtpCrncy.Text

        ' An ISIN must be exactly 12 characters and a currency exactly 3, and both checks run
        ' before any download.
        If Isin = "" Or Not Len(Isin) = 12 Then
            MsgBox("Inserire un codice ISIN corretto (12 caratteri)", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If CCY = "" Or Not Len(CCY) = 3 Then
            MsgBox("Inserire un identificativo di valuta corretto (i.e. EUR, USD...)", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim EtpData(0) As EtpPrices.EtpRecord
        ' Only the first parsed record is read below.
        EtpData = ParseEtpData(GetHtmlCode(URL_EtpByIsinCrncy(Isin, CCY)))

        Dim P As MktPrices = EtpFromBorsaItaliana(EtpData(0))
        txtEtpPrice.Text = FormatNumber(P.PriceVal, 2)
        txtEtpCur.Text = EtpData(0).Crncy
        txtEtpName.Text = EtpData(0).Name
        txtIsinEtp.Text = EtpData(0).ISIN
        lblEtpMktCode.Text = EtpData(0).RefMktCode
        ' The market name is resolved from the code and written before GetMktCrncy reads it back
        ' from the label, so these lines must stay in this order.
        lblEtpMktName.Text = GetMktName(EtpData(0).RefMktCode)
        lblEtpMktCrncy.Text = GetMktCrncy(lblEtpMktName.Text)
        ' The cross rate between the portfolio currency and the ETP currency is shown to 4
        ' decimals.
        lblEtpFx.Text = FormatNumber(EUR_FX_CrossRate(PtfCrncy.Text, EtpData(0).Crncy), 4)

        Exit Sub

    End Sub
    Private Sub ManualMkt2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ManualMkt2.SelectedIndexChanged
        ' handles the selection of benchmark market
        If ManualMkt2.SelectedItem = "Automatic selection" Then Exit Sub
        If txtEtpName.Text = "" Then txtEtpName.Text = CType(ManualMkt2.SelectedItem, String)
        lblEtpMktName.Text = CType(ManualMkt2.SelectedItem, String)
        lblEtpMktAdjBeta.Text = txtManualBeta2.Text
    End Sub
    Private Sub BtnAddEtp_Click(sender As Object, e As EventArgs) Handles BtnAddEtp.Click
        ' Missing units get one prompt, and the answer is validated on the next line.
        If Not IsNumeric(EtpUnits.Text) Then EtpUnits.Text = InputBox("Please enter the number of ETF/ETC units for" & vbCr & EtpUnits.Text, "Missing units information")

        If Not IsNumeric(EtpUnits.Text) OrElse EtpUnits.Text = 0 Then
            MsgBox("Please, enter the number of ETF/ETC units", vbInformation)
            Exit Sub
        End If

        If txtEtpName.Text = "" Then
            MsgBox("Please, enter and validate ISIN", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' The beta label has to be numeric, because it is converted to Beta below.
        If Not IsNumeric(lblEtpMktAdjBeta.Text) Then
            MsgBox("Please, associate a becnhmark market to " & txtEtpName.Text, vbInformation)
            Exit Sub
        End If
        If Not IsValidMktName(lblEtpMktName.Text) Then
            MsgBox("Invalid benchmark name", vbInformation)
            Exit Sub
        End If

        Dim confirmAdd As String
        Dim answer As DialogResult

        confirmAdd = "Add " & FormatNumber(EtpUnits.Text, 2) & " units of " & txtEtpName.Text.ToString & " to your portfolio?"
        answer = MsgBox(confirmAdd, vbOKCancel)

        If answer = vbCancel Then
            Exit Sub
        End If

        Dim Holding As PortfolioHolding

        ' An ETP is added as a single holding. Its exposure is Qty × adjusted price × beta, using
        ' the same cross-rate and GBp handling as a fund.
        Holding.AssetType = "ETP"
        Holding.AssetID = UCase(txtIsinEtp.Text.ToString)
        Holding.AssetName = txtEtpName.Text.ToString
        Holding.AssetCrncy = txtEtpCur.Text.ToString
        Holding.Beta = CDbl(FixDecimalPoint(lblEtpMktAdjBeta.Text))
        Holding.FxCrossRate = EUR_FX_CrossRate(PtfCrncy.Text, txtEtpCur.Text.ToString)
        Holding.LastPrice = CDbl(FixDecimalPoint(txtEtpPrice.Text.ToString))
        Holding.LastPriceAdj = Holding.LastPrice / Holding.FxCrossRate
        If Holding.AssetCrncy = "GBp" Then Holding.LastPriceAdj = Holding.LastPriceAdj / 100
        Holding.PtfCrncy = PtfCrncy.Text
        Holding.Qty = CDbl(FixDecimalPoint(EtpUnits.Text))
        Holding.RefMarket = lblEtpMktName.Text
        Holding.RefMktAdjExposure = Holding.Qty * Holding.LastPriceAdj * Holding.Beta
        ' The ID is the bare timestamp, with no counter suffix, because only one holding is added.
        Holding.HoldingID = Year(Now).ToString & Month(Now).ToString & DateAndTime.Day(Now).ToString & Hour(Now).ToString & Minute(Now).ToString & Second(Now).ToString
        AddStockEtp(Holding)

        ' Every ETP field and market label is cleared and the first tab is reselected, so the next
        ' ETP needs a new lookup.
        txtEtpName.Text = ""
        txtEtpCur.Text = ""
        txtEtpCrncy.Text = ""
        txtIsinEtp.Text = ""
        txtEtpPrice.Text = ""
        EtpUnits.Text = ""
        txtEtpIsin.Text = ""
        lblEtpAmt1.Text = ""
        lblEtpAmt2.Text = ""
        lblEtpMktName.Text = ""
        lblEtpMktAdjBeta.Text = ""
        lblEtpMktCode.Text = ""
        lblEtpMktCrncy.Text = ""
        lblEtpMktRho.Text = ""
        TabControl3.SelectedIndex = 0

    End Sub
End Class
