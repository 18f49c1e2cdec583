' Drives the bond-entry and portfolio-loading parts of the Portfolio_analyser form. The bond
' combos pick a benchmark market, btnGetPrice_Click tries several exchange price lookups in turn,
' and btnAddBond_Click validates the inputs and builds a PortfolioHolding for AddStockEtp.
' btnLoad_Click reads a saved portfolio and reprices each holding by asset type. It converts
' prices through FX rates cached in the shared Currencies array and fills the iGholdings grid
' before PortfolioRefresh runs. The remaining handlers toggle the load and save panels, read the
' client file into DataGridClients and switch between new-portfolio and update modes.
Imports System.IO
Imports EvteRio.Windows.iGridLib

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the suggested bond benchmark from the four bond combos and writes its description
    ''' to ManualMkt3 and its code to bondMktCode; each combo's SelectedIndexChanged handler calls
    ''' it, so the benchmark always follows the latest selection.
    ''' </summary>
    Private Sub SetBondBench()
        Dim BondDur As String = txtBondDur.Text
        Dim BondRtg As String = txtBondRtg.Text
        Dim BondType As String = txtBondType.Text
        Dim Bondcrncy As String = txtBondCrncy.Text
        ' Only EUR, USD and GBP are passed through to GetBondBenchmark; any other code, for
        ' example CHF, is looked up as "other".
        If Bondcrncy <> "EUR" And Bondcrncy <> "USD" And Bondcrncy <> "GBP" Then
            Bondcrncy = "other"
        End If
        Dim BondBenchmark As Market = GetBondBenchmark(BondDur, BondRtg, BondType, Bondcrncy)
        ManualMkt3.Text = BondBenchmark.Des
        bondMktCode.Text = BondBenchmark.MktCode
    End Sub

    Private Sub txtBondDur_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtBondDur.SelectedIndexChanged
        SetBondBench()
    End Sub

    Private Sub txtBondType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtBondType.SelectedIndexChanged
        SetBondBench()
    End Sub

    Private Sub txtBondCrncy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtBondCrncy.SelectedIndexChanged
        SetBondBench()
        ' The currency label follows the combo text after the benchmark has been refreshed.
        lblCrncy.Text = txtBondCrncy.Text
    End Sub

    Private Sub txtBondRtg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtBondRtg.SelectedIndexChanged
        SetBondBench()
    End Sub

    Private Sub btnGetPrice_Click(sender As Object, e As EventArgs) Handles btnGetPrice.Click
        Dim ISIN As String = txtBondIsin.Text.ToString
        ' A length check of 12 also rejects the empty string, so the first test adds nothing
        ' beyond it.
        If ISIN = "" Or Len(ISIN) <> 12 Then
            MsgBox("Please, enter a valid ISIN code", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Upper-casing happens after validation, so the length rule applies to the text exactly as
        ' typed.
        ISIN = UCase(ISIN)
        txtBondPrice.Text = ""
        ' Each Refresh repaints the control at once, because the lookups below run on the UI
        ' thread and block painting until they return.
        txtBondPrice.Refresh()
        txtBondName.Text = ""
        txtBondName.Refresh()
        lblSrch.Text = "searching the web..."
        lblSrch.Text = "searching EuroMot...."
        lblSrch.Refresh()
        ' Sources are tried in a fixed order: EuroMot, Berlin, EuroTlx, then GetEtlxPriceBis. The
        ' first result with a positive LastPrice fills the price (three decimals) and name and
        ' ends the search.
        Dim MyBond As BondInfo = GetEuroMotPrice(ISIN)
        If IsNumeric(MyBond.LastPrice) And MyBond.LastPrice > 0 Then
            txtBondPrice.Text = FormatNumber(MyBond.LastPrice, 3)
            txtBondName.Text = MyBond.BondNAme
            lblSrch.Text = ""
            Exit Sub
        End If
        lblSrch.Text = "searching Berlin exch...."
        lblSrch.Refresh()
        MyBond = GetBerlinPrice(ISIN)
        If IsNumeric(MyBond.LastPrice) And MyBond.LastPrice > 0 Then
            txtBondPrice.Text = FormatNumber(MyBond.LastPrice, 3)
            txtBondName.Text = MyBond.BondNAme
            lblSrch.Text = ""
            Exit Sub
        End If
        lblSrch.Text = "searching EuroTlx...."
        lblSrch.Refresh()
        MyBond = GetEtlxPrice(ISIN)
        If IsNumeric(MyBond.LastPrice) And MyBond.LastPrice > 0 Then
            txtBondPrice.Text = FormatNumber(MyBond.LastPrice, 3)
            txtBondName.Text = MyBond.BondNAme
            lblSrch.Text = ""
            Exit Sub
        Else
            MyBond = GetEtlxPriceBis(ISIN)
            If IsNumeric(MyBond.LastPrice) And MyBond.LastPrice > 0 Then
                txtBondPrice.Text = FormatNumber(MyBond.LastPrice, 3)
                txtBondName.Text = MyBond.BondNAme
                lblSrch.Text = ""
                Exit Sub
            End If
        End If
        ' Reached only when every source gave no positive price; the user can still type the price
        ' and name by hand before adding the bond.
        lblSrch.Text = ""
        Dim msg As String = "An error occurred while getting price info for " & ISIN & vbCrLf &
            "Please retry later or enter bond data manually"
        MsgBox(msg)
    End Sub

    Private Sub btnAddBond_Click(sender As Object, e As EventArgs) Handles btnAddBond.Click
        ' A non-numeric price gets one chance through an InputBox; cancelling returns an empty
        ' string, which fails the second IsNumeric test and stops the add.
        If Not IsNumeric(txtBondPrice.Text) Then
            txtBondPrice.Text = InputBox("Please enter market price for" & Chr(13) & txtBondPrice.Text,
                                         "Missing price information")
            If Not IsNumeric(txtBondPrice.Text) Then
                MsgBox("Please, enter the bond market price", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If
        ' OrElse keeps CDbl from running on non-numeric text, and a zero notional is rejected as
        ' well.
        If Not IsNumeric(txtNotional.Text) OrElse CDbl(txtNotional.Text) = 0 Then
            MsgBox("Please, enter the held notional amount", MsgBoxStyle.Information)
            Exit Sub
        End If
        If txtBondName.Text = "" Then
            MsgBox("Please, enter a name/description for the bond", MsgBoxStyle.Information)
            Exit Sub
        End If
        If Not IsNumeric(txtBondBeta.Text) Then
            MsgBox("Please, enter a value for the Beta", MsgBoxStyle.Information)
            Exit Sub
        End If
        If IsValidMktName(ManualMkt3.Text) = False Then
            MsgBox("Please select a valid benchmark market", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Only the length of the currency text is checked, so any three-character code passes.
        If Len(txtBondCrncy.Text) <> 3 Then
            MsgBox("Please enter a valid bond currency", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim MsgPrompt As String = "Add " & FormatNumber(txtNotional.Text, 0) & " " & txtBondName.Text & " to your portfolio?"
        Dim UserChoice As DialogResult = MsgBox(MsgPrompt, MsgBoxStyle.OkCancel)
        If UserChoice = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim MyHolding As PortfolioHolding
        MyHolding.AssetType = "Bond"
        MyHolding.AssetID = UCase(txtBondIsin.Text.ToString)
        MyHolding.AssetName = txtBondName.Text.ToString
        MyHolding.AssetCrncy = txtBondCrncy.Text.ToString
        MyHolding.Beta = CDbl(txtBondBeta.Text)
        ' A returned rate of 0 is treated as a failed lookup and replaced by 1, which also keeps
        ' the division below from dividing by zero.
        MyHolding.FxCrossRate = EUR_FX_CrossRate(PtfCrncy.Text, txtBondCrncy.Text.ToString)
        If MyHolding.FxCrossRate = 0 Then
            MyHolding.FxCrossRate = 1
            MsgBox("Unable to get " & PtfCrncy.Text & "|" & txtBondCrncy.Text.ToString & " cross rate" & Chr(13) & Chr(10) & "Relevant cross rate has been set to 1",
                   MsgBoxStyle.Critical)
        End If
        MyHolding.LastPrice = CDbl(FixDecimalPoint(txtBondPrice.Text.ToString))
        ' The adjusted price is the quoted price divided by the cross rate; with price 110 and
        ' rate 1.10 it is 100 in portfolio currency.
        MyHolding.LastPriceAdj = CDbl(MyHolding.LastPrice / MyHolding.FxCrossRate)
        MyHolding.PtfCrncy = PtfCrncy.Text
        MyHolding.Qty = CDbl(FixDecimalPoint(txtNotional.Text))
        MyHolding.RefMarket = ManualMkt3.Text
        ' Bond prices are quoted per 100 of par, hence the division by 100: notional 10,000 at
        ' price 98.5, rate 1 and beta 1 gives an exposure of 10,000 × 98.5 × 1 / 100 = 9,850.
        MyHolding.RefMktAdjExposure = MyHolding.Qty * MyHolding.LastPriceAdj * MyHolding.Beta / 100
        ' The ID joins year, month, day, hour, minute and second of the current time with no
        ' separators or padding.
        MyHolding.HoldingID = Year(Now).ToString & Month(Now).ToString & DateAndTime.Day(Now).ToString & Hour(Now).ToString &
            Minute(Now).ToString & Second(Now).ToString
        AddStockEtp(MyHolding)
        ' Only the value fields are cleared; the rating, duration and type combos and the
        ' benchmark keep their values for the next bond.
        txtNotional.Text = ""
        txtBondPrice.Text = ""
        txtBondName.Text = ""
        txtBondIsin.Text = ""
        txtBondCrncy.Text = ""
        txtBondBeta.Text = ""
    End Sub

    Private Sub txtBeta1_TextChanged(sender As Object, e As EventArgs) Handles txtBeta1.TextChanged
        ' Empty text is left alone, so the box can be cleared without running FixDecimalPoint.
        If txtBeta1.Text <> "" Then
            txtBeta1.Text = FixDecimalPoint(txtBeta1.Text)
        End If
    End Sub

    ''' <summary>
    ''' Opens the ManageCustomers form only when isFormOpened reports it closed, then brings it to
    ''' the front whenever it is open.
    ''' </summary>
    Private Sub btnSrchClient_Click(sender As Object, e As EventArgs)
        If Not isFormOpened(ManageCustomers) Then
            ManageCustomers.Show()
        End If
        If isFormOpened(ManageCustomers) Then
            ManageCustomers.BringToFront()
        End If
    End Sub

    Private Sub BtnSavePortfolio_Click(sender As Object, e As EventArgs) Handles BtnSavePortfolio.Click
        ' Saving comes before the panel toggle, so the save panel changes state only after
        ' SavePortfolio has returned.
        SavePortfolio()
        OpenCloseSavePanel()
    End Sub


    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        ' Loading reprices every holding online, so the whole load is refused without a
        ' connection.
        If Not InternetConnection() Then
            MsgBox("L'analizzatore di portafoglio non funziona in assenza di connessione ad Internet", MsgBoxStyle.Critical,
                   "Connessione ad Internet assente")
            Exit Sub
        End If
        Dim UserSetting As UserSettings
        UserSetting = GetSavedUserSettings()
        ' The panel is toggled by its height: 25 is collapsed and 200 is open, the same convention
        ' LoadImg_Click uses.
        If LoadPanel.Height = 25 Then
            LoadPanel.Height = 200
            LoadImg.Image = ImgClose
            LoadPanel.BorderStyle = BorderStyle.FixedSingle
            LoadLabel.Text = ""
            LoadPanel.BackColor = Color.WhiteSmoke
        Else
            LoadPanel.Height = 25
            LoadImg.Image = ImgOpen
            LoadPanel.BorderStyle = BorderStyle.None
            LoadLabel.Text = "Load existing portfolio"
            LoadPanel.BackColor = Color.Transparent
        End If
        ' The grid is cleared before the selection check, so an empty selection leaves the grid
        ' empty.
        iGholdings.Rows.Clear()
        Me.Refresh()


        Dim ptfcode As String = ListOfPtfByCode.Text
        If ptfcode = "" Then
            MsgBox("Si prega di selezionare un portafoglio")
            Exit Sub
        End If
        ' Checking BoxUpdate switches the save panel to update mode through
        ' BoxUpdate_CheckedChanged, and ComboPtf gets the loaded code so a later save targets the
        ' same portfolio.
        BoxUpdate.Checked = True
        ComboPtf.Text = ptfcode
        Dim myptf As ClientPortfolio() = LoadPortfolioComposition(UserSetting.CptfPath, UserSetting.CptfFile, ptfcode, True)
        ' The portfolio currency and client code come from element 0, so this relies on
        ' LoadPortfolioComposition returning at least one holding.
        PtfCrncy.Text = myptf(0).PtfCrncy
        txtClientCode.Text = myptf(0).ClientCode
        Dim MyHolding As PortfolioHolding

        ' MyHolding is a single structure reused for every row; each case below sets the fields it
        ' needs before the row is written.
        For hln As Integer = 0 To myptf.GetUpperBound(0)
            lblLoading.Text = "Analisi della posizione " & hln + 1 & " di " & myptf.GetUpperBound(0) + 1
            lblLoading.Refresh()
            MyHolding.AssetCrncy = myptf(hln).AssetCrncy
            MyHolding.AssetID = myptf(hln).AssetID
            MyHolding.AssetName = myptf(hln).AssetName
            MyHolding.AssetType = myptf(hln).AssetType
            MyHolding.Beta = myptf(hln).Beta
            MyHolding.CreationDate = myptf(hln).CreationDate
            MyHolding.PtfCrncy = myptf(hln).PtfCrncy
            MyHolding.Qty = myptf(hln).Qty
            MyHolding.RefMarket = myptf(hln).RefMarket
            MyHolding.RefMktAdjExposure = myptf(hln).RefMktAdjExposure
            MyHolding.RefPtf = myptf(hln).PtfName
            ' Currencies caches rates by pair; a stored Fx1|Fx2 pair answers both directions. For
            ' example, a stored EUR|USD rate of 1.10 serves a USD portfolio holding an EUR asset
            ' as 1 / 1.10 ≈ 0.9091, and a stored 0 stays 0 instead of being inverted.
            If Not IsNothing(Currencies) Then
                For i As Integer = 0 To Currencies.GetUpperBound(0)
                    If Currencies(i).Fx1 = myptf(hln).PtfCrncy And Currencies(i).Fx2 = myptf(hln).AssetCrncy Then
                        MyHolding.FxCrossRate = Currencies(i).FxRate
                        GoTo NextStep
                    End If
                    If Currencies(i).Fx2 = myptf(hln).PtfCrncy And Currencies(i).Fx1 = myptf(hln).AssetCrncy Then
                        MyHolding.FxCrossRate = If(Currencies(i).FxRate = 0, 0, 1 / Currencies(i).FxRate)
                        GoTo NextStep
                    End If
                Next
            End If
            ' Reached only on a cache miss. The fetched rate is appended even when it is 0, so
            ' later holdings with the same pair take that 0 from the cache and show the manual
            ' prompt again.
            MyHolding.FxCrossRate = EUR_FX_CrossRate(myptf(hln).PtfCrncy, myptf(hln).AssetCrncy)
            If IsNothing(Currencies) Then
                ReDim Currencies(0)
                Currencies(0).Fx1 = myptf(hln).PtfCrncy
                Currencies(0).Fx2 = myptf(hln).AssetCrncy
                Currencies(0).FxRate = MyHolding.FxCrossRate
            Else
                ReDim Preserve Currencies(Currencies.GetUpperBound(0) + 1)
                Currencies(Currencies.GetUpperBound(0)).Fx1 = myptf(hln).PtfCrncy
                Currencies(Currencies.GetUpperBound(0)).Fx2 = myptf(hln).AssetCrncy
                Currencies(Currencies.GetUpperBound(0)).FxRate = MyHolding.FxCrossRate
            End If
NextStep:
            ' A manually entered rate applies to this holding only; it is not written back to
            ' Currencies.
            If MyHolding.FxCrossRate = 0 Then
                Dim msg As String = "Impossibile recuperare il cambio " & myptf(hln).PtfCrncy & "|" & myptf(hln).AssetCrncy & vbCrLf
                msg &= "Si prega di inserire un valore manuale"
                ' The prompt defaults to 1; a cancelled or non-numeric answer also gives 1.
                Dim fxInput As String = InputBox(msg, "Inserire il cambio manualmente", 1)
                If IsNumeric(fxInput) Then
                    MyHolding.FxCrossRate = CDbl(fxInput)
                Else
                    MyHolding.FxCrossRate = 1
                End If
            End If
            Select Case MyHolding.AssetType
                Case "Single stock"
                    ' A 12-character ID is looked up on Borsa Italiana as an ISIN, falling back to
                    ' PrezzoUfficiale when no positive last price comes back; shorter IDs go to
                    ' GetAlphaVantageLastPrice.
                    If Len(myptf(hln).AssetID) = 12 Then
                        Dim MyStock As StockPrice
                        MyStock.ISIN = myptf(hln).AssetID
                        MyStock.Name = myptf(hln).AssetName
                        MyStock = GetBorsaItalianaStockPrice(MyStock)
                        If MyStock.LastPrice > 0 Then
                            MyHolding.LastPrice = MyStock.LastPrice
                        Else
                            MyHolding.LastPrice = MyStock.PrezzoUfficiale
                        End If
                    End If
                    If Len(myptf(hln).AssetID) < 12 Then
                        MyHolding.LastPrice = GetAlphaVantageLastPrice(myptf(hln).AssetID)
                    End If
                    ' When no positive price was obtained, the price saved with the portfolio is
                    ' used.
                    If Not IsNumeric(MyHolding.LastPrice) Or MyHolding.LastPrice <= 0 Then
                        MyHolding.LastPrice = myptf(hln).LastPrice
                    End If
                    MyHolding.LastPriceAdj = MyHolding.LastPrice / MyHolding.FxCrossRate
                    ' GBp prices are in pence: 250 GBp at rate 1 becomes 2.50 after this step.
                    If MyHolding.AssetCrncy = "GBp" Then MyHolding.LastPriceAdj /= 100
                    ' Unlike bonds, equity-like exposure is quantity × adjusted price × beta with
                    ' no division by 100.
                    MyHolding.RefMktAdjExposure = MyHolding.Qty * MyHolding.LastPriceAdj * MyHolding.Beta
                Case "Fund"
                    Dim MyFund As MktPrices = SicavOnlinePriceInfo(myptf(hln).AssetID, myptf(hln).AssetCrncy)
                    ' A positive SicavOnlinePriceInfo price wins; otherwise the saved price is
                    ' used.
                    If IsNumeric(MyFund.PriceVal) And MyFund.PriceVal > 0 Then MyHolding.LastPrice = MyFund.PriceVal Else MyHolding.LastPrice = myptf(hln).LastPrice
                    MyHolding.LastPriceAdj = MyHolding.LastPrice / MyHolding.FxCrossRate
                    If MyHolding.AssetCrncy = "GBp" Then MyHolding.LastPriceAdj /= 100
                    MyHolding.RefMktAdjExposure = MyHolding.Qty * MyHolding.LastPriceAdj * MyHolding.Beta
                Case "ETP"
                    Dim MyEtps As MktPrices() = GetFndEtpPrices(myptf(hln).AssetID, myptf(hln).AssetCrncy)
                    If IsNothing(MyEtps) Then
                        MyHolding.LastPrice = myptf(hln).LastPrice
                    Else
                        ' Only element 0 is checked for being numeric, but the price is taken from
                        ' the last element of the returned series.
                        If IsNumeric(MyEtps(0).PriceVal) Then
                            MyHolding.LastPrice = MyEtps(MyEtps.GetUpperBound(0)).PriceVal
                        End If
                        If Not IsNumeric(MyHolding.LastPrice) Or MyHolding.LastPrice <= 0 Then
                            MyHolding.LastPrice = myptf(hln).LastPrice
                        End If
                    End If
                    MyHolding.LastPriceAdj = MyHolding.LastPrice / MyHolding.FxCrossRate
                    If MyHolding.AssetCrncy = "GBp" Then MyHolding.LastPriceAdj /= 100
                    MyHolding.RefMktAdjExposure = MyHolding.Qty * MyHolding.LastPriceAdj * MyHolding.Beta
                Case "Bond"
                    ' Reset so that a price left by the previous holding cannot count as this
                    ' bond's price; sources are tried as in btnGetPrice_Click, without the
                    ' GetEtlxPriceBis fallback.
                    MyHolding.LastPrice = 0
                    Dim MyBond As BondInfo = GetEuroMotPrice(myptf(hln).AssetID)
                    If IsNumeric(MyBond.LastPrice) And MyBond.LastPrice > 0 Then
                        MyHolding.LastPrice = MyBond.LastPrice
                    Else
                        MyBond = GetBerlinPrice(myptf(hln).AssetID)
                        If IsNumeric(MyBond.LastPrice) And MyBond.LastPrice > 0 Then
                            MyHolding.LastPrice = MyBond.LastPrice
                        Else
                            MyBond = GetEtlxPrice(myptf(hln).AssetID)
                            If IsNumeric(MyBond.LastPrice) And MyBond.LastPrice > 0 Then
                                MyHolding.LastPrice = MyBond.LastPrice
                            End If
                        End If
                    End If
                    If MyHolding.LastPrice > 0 Then
                        ' The saved per-unit price is replaced by the live quote divided by 100;
                        ' with no live quote the saved value is used unchanged. A quote of 98.5 on
                        ' 10,000 notional at rate 1 and beta 1 gives 0.985 × 10,000 = 9,850,
                        ' matching btnAddBond_Click.
                        myptf(hln).LastPrice = MyHolding.LastPrice / 100
                    End If
                    MyHolding.LastPriceAdj = myptf(hln).LastPrice / MyHolding.FxCrossRate
                    If MyHolding.AssetCrncy = "GBp" Then MyHolding.LastPriceAdj /= 100
                    MyHolding.RefMktAdjExposure = MyHolding.Qty * MyHolding.LastPriceAdj * MyHolding.Beta
                    ' The grid shows a bond's adjusted price per 100 of par, as adding or editing a bond does.
                    MyHolding.LastPriceAdj = MyHolding.LastPrice / MyHolding.FxCrossRate
                Case Else
                    ' Other asset types keep the exposure read from the file, and only the
                    ' adjusted price is recomputed.
                    MyHolding.LastPriceAdj = MyHolding.LastPrice / MyHolding.FxCrossRate
            End Select


            MyHolding.HoldingID = myptf(hln).HoldingID
            If MyHolding.AssetType = "Fund" Then
                ' A fund whose HoldingID contains "_1/" (case-sensitive) gets an extra header row
                ' above it. Its FX cell spans 8 columns as a note, and its exposure is divided by
                ' beta to show quantity × adjusted price.
                If InStr(MyHolding.HoldingID, "_1/", CompareMethod.Binary) > 0 Then
                    Dim fundNote As iGRow = iGholdings.Rows.Add()
                    fundNote.Cells("Remove").ImageIndex = 33
                    fundNote.Cells("Type").Value = MyHolding.AssetType
                    fundNote.Cells("AssetName").Value = MyHolding.AssetName
                    fundNote.Cells("ID").Value = MyHolding.AssetID
                    fundNote.Cells("Crncy").Value = MyHolding.AssetCrncy
                    fundNote.Cells("FX").SpanCols = 8
                    fundNote.Cells("FX").TextAlign = iGContentAlignment.MiddleLeft
                    fundNote.Cells("FX").BackColor = Color.AntiqueWhite
                    fundNote.Cells("FX").Selectable = iGBool.False
                    fundNote.Cells("FX").Value = "Posizione declinata su benchmark composito (vedi sotto)"
                    fundNote.Cells("Exposure").Value = FormatNumber(MyHolding.RefMktAdjExposure / MyHolding.Beta, 2) & " " & MyHolding.PtfCrncy
                    fundNote.Cells("Exposure").BackColor = Color.AntiqueWhite
                End If
            End If
            ' Quantity and prices are greyed; FX is not selectable.
            Dim row As iGRow = iGholdings.Rows.Add()
            row.Height = 20
            row.Cells("Remove").ImageIndex = 33
            row.Cells("Type").Value = MyHolding.AssetType
            row.Cells("AssetName").Value = MyHolding.AssetName
            row.Cells("ID").Value = MyHolding.AssetID
            row.Cells("Crncy").Value = MyHolding.AssetCrncy
            row.Cells("FX").Value = FormatNumber(MyHolding.FxCrossRate, 4)
            row.Cells("FX").Selectable = iGBool.False
            row.Cells("Qty").Value = FormatNumber(MyHolding.Qty, 2)
            row.Cells("Qty").ForeColor = Color.DarkGray
            row.Cells("LastPrice").Value = FormatNumber(MyHolding.LastPrice, 4) & " " & MyHolding.AssetCrncy
            row.Cells("LastPrice").ForeColor = Color.DarkGray
            row.Cells("AdjPrice").Value = FormatNumber(MyHolding.LastPriceAdj, 4) & " " & MyHolding.PtfCrncy
            row.Cells("AdjPrice").ForeColor = Color.DarkGray
            row.Cells("RefMkt").Value = MyHolding.RefMarket
            row.Cells("Beta").Value = MyHolding.Beta
            row.Cells("Exposure").Value = FormatNumber(MyHolding.RefMktAdjExposure, 2) & " " & MyHolding.PtfCrncy
            row.Cells("HoldingID").Value = MyHolding.HoldingID
            row.Cells("TradeDate").Value = FormatDateTime(MyHolding.CreationDate, DateFormat.ShortDate)
            ' Refreshing after each row makes progress visible while the remaining holdings are
            ' still being priced.
            iGholdings.Refresh()
        Next
        lblLoading.Text = ""
        ' Runs once after all rows exist, so the portfolio-wide figures see every reloaded
        ' holding.
        PortfolioRefresh()
    End Sub

    ''' <summary>
    ''' The year comes from the first four characters and the month from
    ''' ExtractStringDoubleOccurrence between the first and second "-". The day starts after the
    ''' year-month text rebuilt from the parsed integers; with a zero-padded month that text is not
    ''' found, so InStr gives 0 and the start is just its length.
    ''' </summary>
    Function GetHoldingDate(ByVal DateAsString As String) As Date
        Dim YY As Integer = CInt(Mid(DateAsString, 1, 4))
        Dim MM As Integer = CInt(ExtractStringDoubleOccurrence(DateAsString, "-", 1, "-", 2))
        Dim StartOfDayNUm As Integer =
            InStr(DateAsString, YY & "-" & MM, CompareMethod.Binary) +
            Len(YY & "-" & MM)
        Dim DD As Integer = CInt(GetRightTxt(DateAsString, StartOfDayNUm + 1))
        Return DateSerial(YY, MM, DD)
    End Function

    Private Sub LoadImg_Click(sender As Object, e As EventArgs) Handles LoadImg.Click
        ' Toggles the load panel between open (200) and collapsed (25) heights.
        If LoadPanel.Height = 25 Then
            LoadPanel.Height = 200
            LoadImg.Image = ImgClose
            LoadPanel.BorderStyle = BorderStyle.FixedSingle
            LoadLabel.Text = ""
            LoadPanel.BackColor = Color.WhiteSmoke
        Else
            LoadPanel.Height = 25
            LoadImg.Image = ImgOpen
            LoadPanel.BorderStyle = BorderStyle.None
            LoadLabel.Text = "Load existing portfolio"
            LoadPanel.BackColor = Color.Transparent
        End If
    End Sub

    Private Sub LoadLabel_Click(sender As Object, e As EventArgs) Handles LoadLabel.Click
        ' Clicking the label only opens the panel; closing goes through LoadImg or btnLoad.
        If LoadPanel.Height = 25 Then
            LoadPanel.Height = 200
            LoadImg.Image = ImgClose
            LoadPanel.BorderStyle = BorderStyle.FixedSingle
            LoadLabel.Text = ""
            LoadPanel.BackColor = Color.WhiteSmoke
        End If
    End Sub
    Private Sub LoadClientData()
        Dim UserSetting As UserSettings
        UserSetting = GetSavedUserSettings()
        OpenFileCldb.InitialDirectory = UserSetting.CldbPath
        OpenFileCldb.FileName =
            OpenFileCldb.InitialDirectory & "\" &
            UserSetting.CldbFile
        ' When the default file is missing, Yes opens a file dialog and No stops; Cancel falls
        ' through to the existence check below, which stops unless a file now exists.
        If Not FileIO.FileSystem.FileExists(OpenFileCldb.FileName) Then
            Dim userchoice As DialogResult =
         MessageBox.Show("Do you want to browse your disk?",
                         "Default .cldb file not found", MessageBoxButtons.YesNoCancel)
            If userchoice = Windows.Forms.DialogResult.Yes Then
                OpenFileCldb.ShowDialog()
            End If
            If userchoice = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        Dim MySourceFile As String =
            OpenFileCldb.FileName
        ' This also covers a cancelled file dialog, which leaves the missing default path in
        ' FileName.
        If Not FileIO.FileSystem.FileExists(OpenFileCldb.FileName) Then
            Exit Sub
        End If
        Dim fIn As New StreamReader(MySourceFile)
        DataGridClients.Rows.Clear()
        DataGridClients.RowTemplate.Height = 18
        Dim line As String
        While Not fIn.EndOfStream
            line = fIn.ReadLine()
            Dim MyCust As Customer = ParseClientData(line)
            ' One grid row per line, with code, name and surname in that order.
            DataGridClients.Rows.Add({CStr(MyCust.CustCode), MyCust.CustName, MyCust.CustSurname})
        End While
        fIn.Close()
    End Sub

    Private Sub SaveImg_Click(sender As Object, e As EventArgs) Handles SaveImg.Click
        OpenCloseSavePanel()
    End Sub

    Private Sub SaveLbl_Click(sender As Object, e As EventArgs) Handles SaveLbl.Click
        OpenCloseSavePanel()
    End Sub

    Private Sub BoxUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles BoxUpdate.CheckedChanged
        ' BoxNew always mirrors the opposite state. New mode enables name, currency, client code
        ' and ComboCRP and disables ComboPtf; update mode reverses all five.
        BoxNew.Checked = Not (BoxUpdate.Checked)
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
End Class
