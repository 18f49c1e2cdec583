' Loads a saved client portfolio into the iGholdings grid, builds sub-allocations in the PtfCompo
' optimal-composition grid, and saves that composition under a new name. Loading fetches an FX
' cross rate and a live price for each holding, converts the price to the portfolio currency,
' computes a beta-weighted exposure, adds the grid rows and then calls PortfolioRefresh. FX rates
' are kept in the form-level Currencies array across loads, so once a pair is stored it is read
' from there instead of being fetched again. Clicking a root row of PtfCompo spreads its weight
' over sub-markets chosen from a frontier built by GetAutoFrontier and inserts child rows;
' GapAnalysis and UpdateOptPtfStats then recompute. The save button stores whatever
' GetOptimalPtfCompo currently returns.
Imports System.Threading
Imports System.Threading.Thread
Imports EvteRio.Windows.iGridLib

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the portfolio selected in GridPtfNames into iGholdings, one grid row per stored
    ''' holding in stored order. Each holding is priced live, falling back to the price saved with
    ''' it. The whole load runs on the UI thread, and lblLoading shows progress for each position.
    ''' </summary>
    Private Sub btnLoad2_Click(sender As Object, e As EventArgs) Handles btnLoad2.Click

        If InternetConnection() = False Then
            MsgBox("L'analizzatore di portafoglio non funziona in assenza di connessione ad Internet", MsgBoxStyle.Critical, "Connessione ad Internet assente")
            Exit Sub
        End If

        Dim UserSets As UserSettings = GetSavedUserSettings()

        ' The panel switches between its collapsed height of 25 and its expanded height of 200 on
        ' every click. This happens before the selection is checked, so a click with no portfolio
        ' chosen still opens or closes the panel.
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
            LoadLabel.Text = "Apri portafoglio"
            LoadPanel.BackColor = Color.Transparent
        End If

        'clear any previous loading
        iGholdings.Rows.Clear()
        ' Repainting here shows the emptied grid before the possibly slow pricing loop starts.
        Me.Refresh()

        Dim PtfName As String

        ' A row must be selected in GridPtfNames; an empty grid has none.
        If Not IsNothing(GridPtfNames.CurrentCell) Then PtfName = GridPtfNames.Item(0, GridPtfNames.CurrentCell.RowIndex).Value

        ' With no current cell, PtfName stays Nothing, which VB treats as equal to "". This one
        ' check therefore covers both a missing selection and a blank name.
        If PtfName = "" Then
            MsgBox("Si prega di scegliere un portafoglio")
            Exit Sub
        End If
        BoxUpdate.Checked = True
        ComboPtf.Text = PtfName

        Dim PtfLoaded() As ClientPortfolio = LoadPortfolioComposition(UserSets.CptfPath, UserSets.CptfFile, PtfName, True)
        Dim MktPrices() As MktPrices
        Dim PricingPosition As MktPrices
        ' The portfolio currency and client code come only from the first loaded holding, so every
        ' holding is taken to share them.
        PtfCrncy.Text = PtfLoaded(0).PtfCrncy
        txtClientCode.Text = PtfLoaded(0).ClientCode
        Dim SinglePosition As PortfolioHolding

        For i = 0 To PtfLoaded.GetUpperBound(0)

            lblLoading.Text = "Analisi della posizione " & i + 1 & " di " & PtfLoaded.GetUpperBound(0) + 1
            lblLoading.Refresh()

            'caricamento valori da portfolio client
            SinglePosition.AssetCrncy = PtfLoaded(i).AssetCrncy
            SinglePosition.AssetID = PtfLoaded(i).AssetID
            SinglePosition.AssetName = PtfLoaded(i).AssetName
            SinglePosition.AssetType = PtfLoaded(i).AssetType
            SinglePosition.Beta = PtfLoaded(i).Beta
            SinglePosition.CreationDate = PtfLoaded(i).CreationDate
            SinglePosition.PtfCrncy = PtfLoaded(i).PtfCrncy
            SinglePosition.Qty = PtfLoaded(i).Qty
            SinglePosition.RefMarket = PtfLoaded(i).RefMarket
            SinglePosition.RefMktAdjExposure = PtfLoaded(i).RefMktAdjExposure
            SinglePosition.RefPtf = PtfLoaded(i).PtfName

            'caricam,ento cross currencies
            If Not IsNothing(Currencies) Then 'se sono già uscito una volta, allora magari....

                ' Stored pairs match in either order. A pair whose Fx1/Fx2 equals portfolio/asset
                ' currency is used as is, and a reversed pair gives its reciprocal: a stored 1.25
                ' read backwards gives 0.8. A stored 0 stays 0 instead of being divided.
                For k = 0 To Currencies.GetUpperBound(0)

                    If Currencies(k).Fx1 = PtfLoaded(i).PtfCrncy And Currencies(k).Fx2 = PtfLoaded(i).AssetCrncy Then
                        SinglePosition.FxCrossRate = Currencies(k).FxRate
                        GoTo SkipCross
                    ElseIf Currencies(k).Fx2 = PtfLoaded(i).PtfCrncy And Currencies(k).Fx1 = PtfLoaded(i).AssetCrncy Then
                        SinglePosition.FxCrossRate = If(Currencies(k).FxRate = 0, 0, 1 / Currencies(k).FxRate)
                        GoTo SkipCross
                    End If

                Next

            End If
            ' Only a pair not found in Currencies reaches this point. The code waits two seconds
            ' on the UI thread, fetches the rate, and appends it to Currencies in portfolio/asset
            ' order, even when the fetch returned 0.
            Threading.Thread.Sleep(2000)
            SinglePosition.FxCrossRate = EUR_FX_CrossRate(PtfLoaded(i).PtfCrncy, PtfLoaded(i).AssetCrncy)
            If IsNothing(Currencies) Then
                ReDim Currencies(0)
                Currencies(0).Fx1 = PtfLoaded(i).PtfCrncy
                Currencies(0).Fx2 = PtfLoaded(i).AssetCrncy
                Currencies(0).FxRate = SinglePosition.FxCrossRate
            Else
                ReDim Preserve Currencies(Currencies.GetUpperBound(0) + 1)
                Currencies(Currencies.GetUpperBound(0)).Fx1 = PtfLoaded(i).PtfCrncy
                Currencies(Currencies.GetUpperBound(0)).Fx2 = PtfLoaded(i).AssetCrncy
                Currencies(Currencies.GetUpperBound(0)).FxRate = SinglePosition.FxCrossRate
            End If

SkipCross:
            ' A zero rate, whether fetched or stored, makes the user type one in. The typed value
            ' is used for this position only and is not written into Currencies, so a stored 0
            ' prompts again at the next holding with that pair.
            If SinglePosition.FxCrossRate = 0 Then

                Dim iMsg As String
                iMsg = "Impossibile recuperare il cambio " & PtfLoaded(i).PtfCrncy & "|" & PtfLoaded(i).AssetCrncy & vbCrLf
                iMsg = iMsg & "Si prega di inserire un valore manuale"
                ' A cancelled or non-numeric answer gives 1, the prompt's default.
                Dim fxInput As String = InputBox(iMsg, "Alpha Vantage Error", 1)
                If IsNumeric(fxInput) Then
                    SinglePosition.FxCrossRate = CDbl(fxInput)
                Else
                    SinglePosition.FxCrossRate = 1
                End If

            End If

            ' The asset type decides where the price comes from. Each named branch divides the
            ' price by FxCrossRate to get LastPriceAdj in portfolio currency, and sets exposure as
            ' Qty × LastPriceAdj × Beta. For example, a price of 150 at a rate of 1.25 gives 120.
            Select Case SinglePosition.AssetType

                Case "Single stock"

                    ' A 12-character ID, the length of an ISIN, is priced on Borsa Italiana. If no
                    ' positive last price comes back, the official price (PrezzoUfficiale) is
                    ' used. Shorter IDs go to Alpha Vantage instead.
                    If Len(PtfLoaded(i).AssetID) = 12 Then
                        Dim MyStock As StockPrice
                        MyStock.ISIN = PtfLoaded(i).AssetID
                        MyStock.Name = PtfLoaded(i).AssetName
                        MyStock = GetBorsaItalianaStockPrice(MyStock)
                        If MyStock.LastPrice > 0 Then
                            SinglePosition.LastPrice = MyStock.LastPrice
                        Else
                            SinglePosition.LastPrice = MyStock.PrezzoUfficiale
                        End If
                    End If

                    If Len(PtfLoaded(i).AssetID) < 12 Then
                        SinglePosition.LastPrice = GetAlphaVantageLastPrice(PtfLoaded(i).AssetID)
                    End If

                    ' A non-positive result from either source falls back to the price stored with
                    ' the holding.
                    If IsNumeric(SinglePosition.LastPrice) = False Or SinglePosition.LastPrice <= 0 Then

                        'update della price sull'ultimo archive price info
                        SinglePosition.LastPrice = PtfLoaded(i).LastPrice

                    End If

                    SinglePosition.LastPriceAdj = SinglePosition.LastPrice / SinglePosition.FxCrossRate
                    ' GBp quotes are in pence, so the adjusted price is divided by another 100.
                    ' For example, 250 GBp at a rate of 0.85 gives 294.12, then 2.94.
                    If SinglePosition.AssetCrncy = "GBp" Then SinglePosition.LastPriceAdj = SinglePosition.LastPriceAdj / 100
                    SinglePosition.RefMktAdjExposure = SinglePosition.Qty * SinglePosition.LastPriceAdj * SinglePosition.Beta

                Case "Fund"

                    ' Funds are priced from SicavOnlinePriceInfo, and only a positive numeric
                    ' PriceVal replaces the stored price.
                    PricingPosition = SicavOnlinePriceInfo(PtfLoaded(i).AssetID, PtfLoaded(i).AssetCrncy)
                    If IsNumeric(PricingPosition.PriceVal) And PricingPosition.PriceVal > 0 Then

                        SinglePosition.LastPrice = PricingPosition.PriceVal

                    Else
                        SinglePosition.LastPrice = PtfLoaded(i).LastPrice
                    End If

                    SinglePosition.LastPriceAdj = SinglePosition.LastPrice / SinglePosition.FxCrossRate
                    If SinglePosition.AssetCrncy = "GBp" Then SinglePosition.LastPriceAdj = SinglePosition.LastPriceAdj / 100
                    SinglePosition.RefMktAdjExposure = SinglePosition.Qty * SinglePosition.LastPriceAdj * SinglePosition.Beta

                Case "ETP"

                    ' The ETP source returns a series, and the PriceVal of its last element is
                    ' taken as the price. That step is guarded by a numeric check on the first
                    ' element. A missing series or a non-positive price falls back to the stored
                    ' price.
                    MktPrices = GetFndEtpPrices(PtfLoaded(i).AssetID, PtfLoaded(i).AssetCrncy)
                    If IsNothing(MktPrices) Then

                        SinglePosition.LastPrice = PtfLoaded(i).LastPrice

                    Else

                        If IsNumeric(MktPrices(0).PriceVal) Then
                            SinglePosition.LastPrice = MktPrices(MktPrices.GetUpperBound(0)).PriceVal
                        End If

                        If IsNumeric(SinglePosition.LastPrice) = False Or SinglePosition.LastPrice <= 0 Then
                            'update della price sull'ultimo archive price info
                            SinglePosition.LastPrice = PtfLoaded(i).LastPrice

                        End If


                    End If

                    SinglePosition.LastPriceAdj = SinglePosition.LastPrice / SinglePosition.FxCrossRate
                    If SinglePosition.AssetCrncy = "GBp" Then SinglePosition.LastPriceAdj = SinglePosition.LastPriceAdj / 100
                    SinglePosition.RefMktAdjExposure = SinglePosition.Qty * SinglePosition.LastPriceAdj * SinglePosition.Beta

                Case "Bond"

                    ' Bond sources are tried in the order EuroMot, Berlin, ETLX, and the first
                    ' positive LastPrice wins. LastPrice is reset to 0 first so that a value left
                    ' by an earlier holding cannot pass for a found price.
                    SinglePosition.LastPrice = 0
                    Dim MyBond As BondInfo = GetEuroMotPrice(PtfLoaded(i).AssetID)
                    If IsNumeric(MyBond.LastPrice) And MyBond.LastPrice > 0 Then

                        SinglePosition.LastPrice = MyBond.LastPrice

                    Else

                        MyBond = GetBerlinPrice(PtfLoaded(i).AssetID)
                        If IsNumeric(MyBond.LastPrice) And MyBond.LastPrice > 0 Then

                            SinglePosition.LastPrice = MyBond.LastPrice

                        Else

                            MyBond = GetEtlxPrice(PtfLoaded(i).AssetID)
                            If IsNumeric(MyBond.LastPrice) And MyBond.LastPrice > 0 Then

                                SinglePosition.LastPrice = MyBond.LastPrice

                            End If

                        End If

                    End If

                    ' A found quote, per 100 of par, is stored back into PtfLoaded as a fraction,
                    ' and the exposure uses that fraction. For example, a quote of 98.5 at rate 1
                    ' with Qty 10000 and Beta 1 gives 0.985 × 10000 = 9850. If no source answers,
                    ' the exposure uses the stored price as loaded while the grid shows a
                    ' LastPrice of 0.
                    If SinglePosition.LastPrice > 0 Then
                        PtfLoaded(i).LastPrice = SinglePosition.LastPrice / 100
                    End If

                    SinglePosition.LastPriceAdj = PtfLoaded(i).LastPrice / SinglePosition.FxCrossRate
                    If SinglePosition.AssetCrncy = "GBp" Then SinglePosition.LastPriceAdj = SinglePosition.LastPriceAdj / 100
                    SinglePosition.RefMktAdjExposure = SinglePosition.Qty * SinglePosition.LastPriceAdj * SinglePosition.Beta
                    ' The grid shows a bond's adjusted price per 100 of par, as adding or editing a bond does.
                    SinglePosition.LastPriceAdj = SinglePosition.LastPrice / SinglePosition.FxCrossRate

                ' Other asset types get no price lookup. Their exposure stays at the stored
                ' RefMktAdjExposure copied from the loaded holding.
                Case Else
                    SinglePosition.LastPriceAdj = SinglePosition.LastPrice / SinglePosition.FxCrossRate

            End Select

            SinglePosition.HoldingID = PtfLoaded(i).HoldingID

            ' Every holding gets a grid row; a fund's first sub-position also gets a header row.
            If SinglePosition.AssetType = "Fund" Then

                ' A "_1/" in HoldingID marks the first sub-position of a fund. Only that one gets
                ' a header row, placed directly above its own row.
                If InStr(SinglePosition.HoldingID, "_1/") > 0 Then
                    Dim FundHeader As iGRow = iGholdings.Rows.Add
                    FundHeader.Cells("Remove").ImageIndex = 33
                    FundHeader.Cells("Type").Value = SinglePosition.AssetType
                    FundHeader.Cells("AssetName").Value = SinglePosition.AssetName
                    FundHeader.Cells("ID").Value = SinglePosition.AssetID
                    FundHeader.Cells("Crncy").Value = SinglePosition.AssetCrncy
                    ' The header's FX cell spans 8 columns, so the composite-benchmark note runs
                    ' across them as one cell.
                    FundHeader.Cells("FX").SpanCols = 8
                    FundHeader.Cells("FX").TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
                    FundHeader.Cells("FX").BackColor = Color.AntiqueWhite
                    FundHeader.Cells("FX").Selectable = EvteRio.Windows.iGridLib.iGBool.False
                    FundHeader.Cells("FX").Value = "Posizione declinata su benchmark composito (vedi sotto)"
                    ' Dividing by Beta undoes the beta weighting, so the header shows Qty ×
                    ' adjusted price of this first sub-position in portfolio currency.
                    FundHeader.Cells("Exposure").Value = FormatNumber(SinglePosition.RefMktAdjExposure / SinglePosition.Beta, 2) & " " & SinglePosition.PtfCrncy
                    FundHeader.Cells("Exposure").BackColor = Color.AntiqueWhite
                End If
            End If

                Dim iRow As iGRow = iGholdings.Rows.Add
                iRow.Height = 20
                iRow.Cells("Remove").ImageIndex = 33
                iRow.Cells("Type").Value = SinglePosition.AssetType
                iRow.Cells("AssetName").Value = SinglePosition.AssetName
                iRow.Cells("ID").Value = SinglePosition.AssetID
                iRow.Cells("Crncy").Value = SinglePosition.AssetCrncy
                iRow.Cells("FX").Value = FormatNumber(SinglePosition.FxCrossRate, 4)
                iRow.Cells("FX").Selectable = EvteRio.Windows.iGridLib.iGBool.False
                iRow.Cells("Qty").Value = FormatNumber(SinglePosition.Qty, 2)
                iRow.Cells("Qty").ForeColor = Color.DarkGray
                iRow.Cells("LastPrice").Value = FormatNumber(SinglePosition.LastPrice, 4) & " " & SinglePosition.AssetCrncy
                iRow.Cells("LastPrice").ForeColor = Color.DarkGray
                iRow.Cells("AdjPrice").Value = FormatNumber(SinglePosition.LastPriceAdj, 4) & " " & SinglePosition.PtfCrncy
                iRow.Cells("AdjPrice").ForeColor = Color.DarkGray
                iRow.Cells("RefMkt").Value = SinglePosition.RefMarket
                iRow.Cells("Beta").Value = SinglePosition.Beta
                iRow.Cells("Exposure").Value = FormatNumber(SinglePosition.RefMktAdjExposure, 2) & " " & SinglePosition.PtfCrncy
                iRow.Cells("HoldingID").Value = SinglePosition.HoldingID
                iRow.Cells("TradeDate").Value = FormatDateTime(SinglePosition.CreationDate, DateFormat.ShortDate)

                Me.iGholdings.Refresh()

        Next

        lblLoading.Text = ""
        ' PortfolioRefresh runs only after every holding has its row.
        PortfolioRefresh()

    End Sub

    ''' <summary>
    ''' Stores the efficient allocation picked on the frontier (PtfCompo) under a new unique name
    ''' with today's date.
    ''' </summary>
    Private Sub BtnSaveOptimalAllocation_Click(sender As Object, e As EventArgs) Handles BtnSaveOptimalAllocation.Click
        Dim CurrentAA() As AssetAllocation = GetOptimalPtfCompo()
        Dim AaName As String
        Dim iResp As DialogResult

        ' The name prompt repeats until the name is neither in use nor empty. Choosing Cancel on
        ' either warning abandons the save. A cancelled InputBox returns an empty string, so it
        ' goes down the empty-name path.
        Do

            'new AA name
            AaName = InputBox("Scegliere un nome per questa Asset Allocation", "Scegliere un nome")
            If ExistingAAname(AaName) Then

                iResp = MsgBox("Nome già in uso," & vbCr & "sceglierne uno diverso", MsgBoxStyle.OkCancel, "Impossibile salvare")
                If iResp = DialogResult.Cancel Then
                    MsgBox("Asset allocation non salvata", MsgBoxStyle.Information)
                    Exit Sub
                End If

            ElseIf AaName = "" Then

                iResp = MsgBox("Inserire un nome valido", MsgBoxStyle.OkCancel, "Nome non assegnato")
                If iResp = DialogResult.Cancel Then
                    MsgBox("Asset allocation non salvata", MsgBoxStyle.Information)
                    Exit Sub
                End If

            Else

                Exit Do

            End If

        Loop
        ' There is one record per position of the composition, and all records share the name and
        ' today's date. PosNum counts from 1 and TtlPos is the number of positions: 5 positions
        ' give PosNum 1 to 5, each with TtlPos 5.
        Dim AaToSave(CurrentAA.GetUpperBound(0)) As SavedAssetAllocation


        For i = 0 To CurrentAA.GetUpperBound(0)

            AaToSave(i).AA_name = AaName
            AaToSave(i).AA_date = Today

            AaToSave(i).AssetClass = GetMktClass(CurrentAA(i).MktName)
            AaToSave(i).Curncy = GetMktCrncy(CurrentAA(i).MktName)
            ' Expected return is converted from a 9-month basis to 12 months, and volatility from
            ' a weekly basis to 12 months. Both use the market stats for the currently selected
            ' reference return. Leverage and WghSign are fixed at 1.
            AaToSave(i).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(CurrentAA(i).MktName, GetSelectedRefReturn).ExpRet9m, "9m", "12m")
            AaToSave(i).ExpSigma12m = SigmaBasedChangedIID(GetMktExpRetVol(CurrentAA(i).MktName, GetSelectedRefReturn).ExpVol1w, "1w", "12m")
            AaToSave(i).GeoArea = GetMktArea(CurrentAA(i).MktName)
            AaToSave(i).Leverage = 1
            AaToSave(i).MktCode = CurrentAA(i).MktCodes
            AaToSave(i).MktName = CurrentAA(i).MktName
            AaToSave(i).PosNum = i + 1
            AaToSave(i).TtlPos = CurrentAA.GetUpperBound(0) + 1
            AaToSave(i).WghSign = 1
            AaToSave(i).WghValue = CurrentAA(i).WghValues

        Next

        'save new AA under AAs table
        SaveAssetAllocation(AaName, AaToSave)

    End Sub

    ''' <summary>
    ''' A click in column 0 of a weighted root row splits that row's weight across its sub-markets.
    ''' Any click that gets past the early exits then re-runs GapAnalysis and UpdateOptPtfStats.
    ''' </summary>
    Private Sub PtfCompo_CellClick(sender As Object, e As EvteRio.Windows.iGridLib.iGCellClickEventArgs) Handles PtfCompo.CellClick
        Dim TreeNodeClick As Boolean = False
        Dim RowRef, ColRef As Integer

        If Not IsNothing(PtfCompo.CurCell.RowIndex) Then

            RowRef = PtfCompo.CurCell.RowIndex
            ColRef = PtfCompo.CurCell.ColIndex

            ' A row counts as a tree node only when column 3 holds "root" and column 1 is not
            ' blank. Child rows added below carry "sub", so they can never be expanded. The
            ' non-blank weight also keeps the CDbl calls in GetOptPtfPosition from seeing empty
            ' text.
            If PtfCompo.Cells(RowRef, 3).Text = "root" And PtfCompo.Cells(RowRef, 1).Text <> "" Then
                TreeNodeClick = True
            Else
                TreeNodeClick = False
            End If

        End If

        If TreeNodeClick = True And ColRef = 0 Then

            Dim OptimalPos As AA_holding
            OptimalPos = GetOptPtfPosition(RowRef)

            'verifica se don't suballocate
            If OptimalPos.Notes = "Don't suballocate" Then
                Exit Sub
            End If

            'prendo asset allocation di riferimento da AA_sectors
            Dim MktSubGroups() As String = GetListOfSubMkts(OptimalPos.RefMktGroup)

            'poi necessito di due strutture "ottime" una per markov e una per l'altra

            Dim NewAA() As MarkowOpt
            Dim MkwOpt As MarkowOpt
            Dim ToOptimize(MktSubGroups.GetUpperBound(0)) As MarkowAssetClass

            'carico struttura di ottimizzazione
            For ix = 0 To ToOptimize.GetUpperBound(0)

                ToOptimize(ix).Name = MktSubGroups(ix)
                ToOptimize(ix).Code = GetMktCode(MktSubGroups(ix))
                ToOptimize(ix).Leverage = 1
                ToOptimize(ix).MaxWgh = 1
                ToOptimize(ix).MinWgh = 0
                ToOptimize(ix).AssetClass = GetMktClass(MktSubGroups(ix))
                ToOptimize(ix).Return1y = ReturnBaseChanged(GetMktExpRetVol(MktSubGroups(ix), GetSelectedRefReturn).ExpRet9m / 100, "9m", "12m")
                ToOptimize(ix).Sigma1w = GetMktExpRetVol(MktSubGroups(ix), GetSelectedRefReturn).ExpVol1w / 100
                ToOptimize(ix).Sigma1y = SigmaBasedChangedIID(ToOptimize(ix).Sigma1w, "1w", "12m")

            Next

            NewAA = GetAutoFrontier(ToOptimize)
            ' No frontier (under 2 or over 12 sub-markets, e.g. the 13 EUR bond markets): the row
            ' stays as it is.
            If IsNothing(NewAA) OrElse NewAA.Length = 0 Then Exit Sub
            ' AvgSharpePortfolio picks one allocation from the frontier. It is then rescaled by
            ' 0.02 divided by the parent weight; a parent at 25% gives 0.02 / 0.25 = 0.08.
            MkwOpt = AvgSharpePortfolio(10, NewAA)
            MkwOpt = RescaleAssetAllocation(MkwOpt, 0.02 / OptimalPos.Wgh)

            ' The parent row stays in place but is greyed out, gets image 25 and shows its weight
            ' in brackets, for example "[25.0%]". The brackets mark it as already split.
            PtfCompo.Cells(RowRef, 0).ImageIndex = 25
            PtfCompo.Cells(RowRef, 1).Value = ""
            PtfCompo.Cells(RowRef, 1).BackColor = Color.WhiteSmoke
            PtfCompo.Cells(RowRef, 1).ForeColor = Color.DarkGray
            PtfCompo.Cells(RowRef, 1).Value = "[" & FormatPercent(OptimalPos.Wgh, 1) & "]"
            PtfCompo.Cells(RowRef, 1).TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight

            PtfCompo.Cells(RowRef, 2).Value = OptimalPos.MktName
            PtfCompo.Cells(RowRef, 2).ForeColor = Color.DarkGray

            Dim IsLastRow As Boolean = True

            ' When the parent is the last row, children are appended at the end. Otherwise each
            ' child is inserted at RowRef + 1 + xx, where xx counts the children added so far, so
            ' they stay in AssetList order directly under the parent.
            If RowRef < PtfCompo.Rows.Count - 1 Then
                IsLastRow = False
            End If


            Dim xx As Integer = 0
            For ix = 0 To MkwOpt.AssetList.GetUpperBound(0)
                ' Only sub-markets with a positive weight get a row. A child's weight is its
                ' sub-weight times the parent weight, so 0.4 of a 25% parent shows as 10%. The -1
                ' argument formats it with the regional default number of decimals.
                If MkwOpt.AssetList(ix).WghValues > 0 Then

                    If IsLastRow = False Then
                        'inserisco e alimento
                        Dim MyNode As iGRow
                        MyNode = PtfCompo.Rows.Insert(RowRef + 1 + xx)
                        MyNode.Cells(0).ImageList = ImageList1
                        MyNode.Cells(0).ImageIndex = 26
                        MyNode.Cells(0).BackColor = Color.WhiteSmoke

                        PtfCompo.Cells(RowRef + 1 + xx, 1).Value = FormatPercent(MkwOpt.AssetList(ix).WghValues * OptimalPos.Wgh, -1)
                        PtfCompo.Cells(RowRef + 1 + xx, 2).Value = MkwOpt.AssetList(ix).MktName
                        PtfCompo.Cells(RowRef + 1 + xx, 3).Value = "sub"

                    Else
                        'alimento e basta
                        Dim MyNode As iGRow
                        MyNode = PtfCompo.Rows.Add
                        MyNode.Cells(0).ImageList = ImageList1
                        MyNode.Cells(0).ImageIndex = 26
                        MyNode.Cells(0).BackColor = Color.WhiteSmoke

                        PtfCompo.Cells(PtfCompo.Rows.Count - 1, 1).Value = FormatPercent(MkwOpt.AssetList(ix).WghValues * OptimalPos.Wgh, -1)
                        PtfCompo.Cells(PtfCompo.Rows.Count - 1, 2).Value = MkwOpt.AssetList(ix).MktName
                        PtfCompo.Cells(PtfCompo.Rows.Count - 1, 3).Value = "sub"

                    End If

                    xx = xx + 1

                End If
            Next

        End If

        ' These two calls run on every click that reaches this point, including clicks on ordinary
        ' cells.
        GapAnalysis()
        UpdateOptPtfStats()

    End Sub


    ''' <summary>
    ''' Rebuilds a composition row as an AA_holding from the PtfCompo cell text. Column 1 gives the
    ''' weight and column 2 the market name; the code, return, volatility and group are looked up by
    ''' that name.
    ''' </summary>
    Private Function GetOptPtfPosition(ByVal RefRow As Integer) As AA_holding
        'questa function recupera la posizione ottimale (suballocata o meno)
        Dim OptimalPos As AA_holding
        Dim SubClassStats As SavedRetsAndVols

        ' Both "[25.0%]" and "25.0%" parse to 0.25, and the bracketed form also sets the "Don't
        ' suballocate" note. CDbl reads text written by FormatPercent, and both follow the current
        ' culture.
        If InStr(PtfCompo.Cells(RefRow, 1).Text, "]") > 0 Then
            Dim strToFormat As String
            strToFormat = PtfCompo.Cells(RefRow, 1).Text
            strToFormat = Replace(strToFormat, "[", "")
            strToFormat = Replace(strToFormat, "]", "")
            OptimalPos.Wgh = CDbl(Replace(strToFormat, "%", "")) / 100
            OptimalPos.Notes = "Don't suballocate"
        Else
            OptimalPos.Wgh = CDbl(Replace(PtfCompo.Cells(RefRow, 1).Text, "%", "")) / 100
        End If

        OptimalPos.MktName = PtfCompo.Cells(RefRow, 2).Text
        OptimalPos.MktCode = GetMktCode(OptimalPos.MktName)
        SubClassStats = GetMktExpRetVol(OptimalPos.MktName, GetSelectedRefReturn)
        ' The stats come back in percent and are divided by 100 before the basis changes, matching
        ' the scaling used when the sub-market optimisation is built.
        OptimalPos.ExpRet1y = ReturnBaseChanged(SubClassStats.ExpRet9m / 100, "9m", "12m")
        OptimalPos.ExpVol1y = SigmaBasedChangedIID(SubClassStats.ExpVol1w / 100, "1w", "12m")
        OptimalPos.RefMktGroup = GetRefMktGroup(OptimalPos.MktName)

        GetOptPtfPosition = OptimalPos

    End Function
    ''' <summary>
    ''' Recomputes the expected 12-month return and volatility of the composition from
    ''' GetOptimalPtfCompo and shows them. It also shows return divided by volatility to three
    ''' decimals, so 6% over 12% gives 0.500.
    ''' </summary>
    Private Sub UpdateOptPtfStats()

        Dim CheckOptimalPtfCompo() As AssetAllocation = GetOptimalPtfCompo()
        Dim CheckPtfRetVol As MarkowOpt = GetPortfolioRetVol(CheckOptimalPtfCompo, GetSelectedRefReturn)

        lblOptExpVol.Text = FormatPercent(CheckPtfRetVol.ExpVol12m, 2)
        lblExpOptRet.Text = FormatPercent(CheckPtfRetVol.ExpRet12m, 2)
        lblOptRetVol.Text = FormatNumber(CheckPtfRetVol.ExpRet12m / CheckPtfRetVol.ExpVol12m, 3)

    End Sub


End Class
