' Builds a sub-allocation that splits one market's weight across related markets. Selecting a
' top-level node in TreeMain fills the SubAssetList checklist from DataGridMarkets with markets of
' the same asset class: the same geographic area for Equity, the same currency for Debt, the whole
' class otherwise. ChkPositive can limit the list to markets with a positive expected return. The
' grid's columns are used by position throughout: 0 is the code, 1 the class, 4 the name, 5 the
' area and 6 the currency. Tree node texts follow the form "weight% -> name", which GetTreeName
' and GetTreeWgh parse back. The button copies the main allocation into TreeCanditate and hands
' the checked markets to the BG_SubOptim worker, which computes an efficient frontier.
Imports System.ComponentModel

Partial Public Class OptimChild
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every loop in this file declares its own loop variable i, so this field is shadowed inside
    ''' them.
    ''' </summary>
    Private i As Integer

    ''' <summary>
    ''' Scans the grid top to bottom for the first row whose name column (4) equals MarketName and
    ''' returns its currency column (6). If no row matches, it returns an empty string.
    ''' </summary>
    Private Function GetMktCrncy(MarketName As String) As String
        Dim ReturnString As String = ""

        For i As Integer = 0 To DataGridMarkets.Rows.Count - 1
            If DataGridMarkets(4, i).Value = MarketName Then
                ReturnString = DataGridMarkets(6, i).Value
                Exit For
            End If
        Next

        Return ReturnString
    End Function
    ''' <summary>
    ''' Same scan as GetMktCrncy, but returns the geographic-area column (5). Equity candidates are
    ''' filtered on this value.
    ''' </summary>
    Private Function GetGeoArea(MarketName As String) As String
        Dim ReturnString As String = ""

        For i As Integer = 0 To DataGridMarkets.Rows.Count - 1
            If DataGridMarkets(4, i).Value = MarketName Then
                ReturnString = DataGridMarkets(5, i).Value
                Exit For
            End If
        Next

        Return ReturnString
    End Function
    ''' <summary>
    ''' Reverse lookup from market code (column 0) to market name (column 4). The first matching row
    ''' wins, and the result is an empty string when the code is absent.
    ''' </summary>
    Private Function GetMktName(MarketCode As String) As String
        Dim ReturnString As String = ""

        For i As Integer = 0 To DataGridMarkets.Rows.Count - 1
            If DataGridMarkets(0, i).Value = MarketCode Then
                ReturnString = DataGridMarkets(4, i).Value
                Exit For
            End If
        Next

        Return ReturnString
    End Function


    ''' <summary>
    ''' Every change of selection rebuilds the candidate checklist from scratch.
    ''' </summary>
    Private Sub TreeMain_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeMain.AfterSelect
        PopulateSubMktsList()

    End Sub

    ''' <summary>
    ''' Rebuilds the candidate list for the market on the selected top-level node. lblSelected is
    ''' reset to 0 and becomes 1 only if that market itself appears in the list and is pre-checked.
    ''' </summary>
    Private Sub PopulateSubMktsList()
        Dim Ast As PublicStructures.AssetAllocation
        Dim MktIndex As Integer
        Dim MktName As String

        lblSelected.Text = 0

        'carica il pannello delle allocazioni
        Dim ThisAllocation(ListMain.Items.Count - 1) As PublicStructures.AssetAllocation
        ' Item 0 of ListMain is skipped, so element i is read from item i+1 and the last array
        ' slot is left at its defaults. Each field is cut out of the item text between a pair of
        ' markers, from #1..#2 up to #4..#5.
        For i As Integer = 0 To ListMain.Items.Count - 2
            ThisAllocation(i).MktCodes = DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#1", "#2")

            ThisAllocation(i).MktName = GetMktName(ThisAllocation(i).MktCodes)
            'Estrae e assegna i pesi
            ThisAllocation(i).WghValues = CDbl(DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#2", "#3"))
            'Estrae e assegna i segni dei pesi
            ThisAllocation(i).WghSigns = CInt(DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#3", "#4"))
            'Estrae e assegna i valori di leva
            ThisAllocation(i).Leverage = CDbl(DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#4", "#5"))

            ' The asset class is looked up by the resolved name, not directly by the code.
            ThisAllocation(i).AssetClass = GetAstClass(GetMktName(ThisAllocation(i).MktCodes))
            'legge dal database rendimenti e volatilita attese del mercato
            Dim RetVol As PublicStructures.SavedRetsAndVols = PublicFunctions.GetMktExpRetVol(ThisAllocation(i).MktName, GetSelectedRefReturn)

            ' The stored percentage is divided by 100 first, so a stored 6 becomes 0.06, and then
            ' rescaled from the 9-month to the 12-month base.
            ThisAllocation(i).ExpRet12m = PortfolioFunctions.ReturnBaseChanged(RetVol.ExpRet9m / 100, "9m", "12m")
            ' Weekly volatility, also converted from a percentage, is rescaled to a one-year
            ' horizon.
            ThisAllocation(i).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(RetVol.ExpVol1w / 100, "1w", "1y")
            ThisAllocation(i).GeoArea = GetGeoArea(ThisAllocation(i).MktName)
            ThisAllocation(i).Curncy = GetMktCrncy(ThisAllocation(i).MktName)

        Next

        ' Only top-level market nodes proceed. Child rows, or no selection at all, leave the
        ' checklist untouched, although the allocation array above has already been built.
        If TreeMain.SelectedNode Is Nothing OrElse TreeMain.SelectedNode.Parent IsNot Nothing Then Exit Sub
        ' The seventh child (index 6) of the selected node holds the sub-allocation flag text, so
        ' every top-level node must have at least seven children.
        Dim IsFieldAvailable As String = TreeMain.Nodes(TreeMain.SelectedNode.Index).Nodes(6).Text

        ' Only this exact text blocks the operation; any other text for that child lets it
        ' continue.
        If IsFieldAvailable = "Sub-allocazione: NO" Then
            MsgBox("sub allocazione non disponibile per" & Chr(13) &
                   "posizioni in leva e/o al ribasso", MsgBoxStyle.Critical, "Sub allocazione impossibile")
            Exit Sub
        End If

        ' While the worker is running, the list is not rebuilt, so the checked set it was given
        ' stays on screen.
        If BG_SubOptim.IsBusy Then
            MsgBox("Altra sub-allocazione in corso" & Chr(13) & "Attendere il completamento", MsgBoxStyle.Critical,
                   "Operazione non consentita")
            Exit Sub
        End If


        MktIndex = TreeMain.SelectedNode.Index
        If Not TreeMain.SelectedNode.Parent Is Nothing Then Exit Sub
        MktName = TreeMain.Nodes(MktIndex).Text
        ' Keeps the text after " -> ". For "25,00% -> Name", InStr finds the arrow at 7 and Mid
        ' starts at 11, giving "Name".
        MktName = Mid(MktName, InStr(MktName, " -> ") + 4)
        Ast.MktName = MktName
        Ast.MktCodes = GetMktCode(MktName)
        Ast.AssetClass = GetAstClass(MktName)
        Ast.GeoArea = GetGeoArea(MktName)
        Ast.Curncy = GetMktCrncy(MktName)

        ' Clearing first means that toggling ChkPositive or reselecting a node never duplicates
        ' entries.
        SubAssetList.Items.Clear()
        'Popola la checklist con i mercati della famiglia
        For i As Integer = 0 To DataGridMarkets.RowCount - 1
            'estrae i mercati azionari in zona geografica
            If Ast.AssetClass = "Equity" Then
                If DataGridMarkets(1, i).Value = "Equity" And
                    DataGridMarkets(5, i).Value = Ast.GeoArea Then
                    'seleziona i mercati con il ritorno atteso a 9 mesi >0
                    If ChkPositive.Checked Then

                        ' Expected returns are read again per candidate row using the currently
                        ' chosen forecast source. The raw 9-month value is tested, which has the
                        ' same sign as the scaled one.
                        If PublicFunctions.GetMktExpRetVol(DataGridMarkets(4, i).Value, GetSelectedRefReturn).ExpRet9m > 0 Then
                            SubAssetList.Items.Add(DataGridMarkets(4, i).Value)
                            ' The parent market is pre-checked when it appears. If the positive
                            ' filter drops it, nothing is checked and lblSelected stays 0.
                            If Ast.MktName = DataGridMarkets(4, i).Value Then
                                SubAssetList.SetItemChecked(SubAssetList.Items.Count - 1, True)
                                lblSelected.Text = 1
                            End If
                        End If
                    Else
                        SubAssetList.Items.Add(DataGridMarkets(4, i).Value)
                        If Ast.MktName = DataGridMarkets(4, i).Value Then
                            SubAssetList.SetItemChecked(SubAssetList.Items.Count - 1, True)
                            lblSelected.Text = 1
                        End If
                    End If

                End If
            End If

            'estrae i mercati daebitori  nella stessa valuta
            If Ast.AssetClass = "Debt" Then
                ' Debt candidates are matched on currency (column 6) instead of geographic area.
                If DataGridMarkets(1, i).Value = "Debt" And DataGridMarkets(6, i).Value = Ast.Curncy Then
                    'seleziona i mercati con il ritorno atteso a 9 mesi >0
                    If ChkPositive.Checked Then
                        If PublicFunctions.GetMktExpRetVol(DataGridMarkets(4, i).Value, GetSelectedRefReturn).ExpRet9m > 0 Then
                            SubAssetList.Items.Add(DataGridMarkets(4, i).Value)
                            If Ast.MktName = DataGridMarkets(4, i).Value Then
                                SubAssetList.SetItemChecked(SubAssetList.Items.Count - 1, True)
                                lblSelected.Text = 1
                            End If
                        End If
                    Else
                        SubAssetList.Items.Add(DataGridMarkets(4, i).Value)
                        If Ast.MktName = DataGridMarkets(4, i).Value Then
                            SubAssetList.SetItemChecked(SubAssetList.Items.Count - 1, True)
                            lblSelected.Text = 1
                        End If
                    End If
                End If
            End If

            'estrae i mercati Commodities
            If Ast.AssetClass = "Commodities" Then
                ' Commodities, Real Estate and Private Equity take every market of the class, with
                ' no area or currency restriction.
                If DataGridMarkets(1, i).Value = "Commodities" Then
                    'seleziona i mercati con il ritorno atteso a 9 mesi >0
                    If ChkPositive.Checked Then
                        If PublicFunctions.GetMktExpRetVol(DataGridMarkets(4, i).Value, GetSelectedRefReturn).ExpRet9m > 0 Then
                            SubAssetList.Items.Add(DataGridMarkets(4, i).Value)
                            If Ast.MktName = DataGridMarkets(4, i).Value Then
                                SubAssetList.SetItemChecked(SubAssetList.Items.Count - 1, True)
                                lblSelected.Text = 1
                            End If
                        End If
                    Else
                        SubAssetList.Items.Add(DataGridMarkets(4, i).Value)
                        If Ast.MktName = DataGridMarkets(4, i).Value Then
                            SubAssetList.SetItemChecked(SubAssetList.Items.Count - 1, True)
                            lblSelected.Text = 1
                        End If
                    End If
                End If
            End If

            'estrae i mercati Real Estate
            If Ast.AssetClass = "Real Estate" Then
                If DataGridMarkets(1, i).Value = "Real Estate" Then
                    'seleziona i mercati con il ritorno atteso a 9 mesi >0
                    If ChkPositive.Checked Then
                        If PublicFunctions.GetMktExpRetVol(DataGridMarkets(4, i).Value, GetSelectedRefReturn).ExpRet9m > 0 Then
                            SubAssetList.Items.Add(DataGridMarkets(4, i).Value)
                            If Ast.MktName = DataGridMarkets(4, i).Value Then
                                SubAssetList.SetItemChecked(SubAssetList.Items.Count - 1, True)
                                lblSelected.Text = 1
                            End If
                        End If
                    Else
                        SubAssetList.Items.Add(DataGridMarkets(4, i).Value)
                        If Ast.MktName = DataGridMarkets(4, i).Value Then
                            SubAssetList.SetItemChecked(SubAssetList.Items.Count - 1, True)
                            lblSelected.Text = 1
                        End If
                    End If
                End If
            End If
            'estrae i mercati in Private Equity
            If Ast.AssetClass = "Private Equity" Then
                If DataGridMarkets(1, i).Value = "Private Equity" Then
                    'seleziona i mercati con il ritorno atteso a 9 mesi >0
                    If ChkPositive.Checked Then
                        If PublicFunctions.GetMktExpRetVol(DataGridMarkets(4, i).Value, GetSelectedRefReturn).ExpRet9m > 0 Then
                            SubAssetList.Items.Add(DataGridMarkets(4, i).Value)
                            If Ast.MktName = DataGridMarkets(4, i).Value Then
                                SubAssetList.SetItemChecked(SubAssetList.Items.Count - 1, True)
                                lblSelected.Text = 1
                            End If
                        End If
                    Else
                        SubAssetList.Items.Add(DataGridMarkets(4, i).Value)
                        If Ast.MktName = DataGridMarkets(4, i).Value Then
                            SubAssetList.SetItemChecked(SubAssetList.Items.Count - 1, True)
                            lblSelected.Text = 1
                        End If
                    End If
                End If
            End If
            ' This is set on every loop pass. SubAllocation later strips this exact prefix to
            ' recover the market name, so the two literals must stay identical.
            lblCurrMkt.Text = "Costruzione della sub-allocazione per " & Ast.MktName
        Next

    End Sub

    Private Sub ChkPositive_CheckedChanged(sender As Object, e As System.EventArgs) Handles ChkPositive.CheckedChanged
        PopulateSubMktsList()

    End Sub

    ''' <summary>
    ''' Counts all checked items whenever the selection changes and enforces a limit of 12. Example:
    ''' checking a 13th item shows the message and unchecks the clicked item, while the labels keep
    ''' showing 12 selected and 0 available.
    ''' </summary>
    Private Sub SubAssetList_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles SubAssetList.SelectedIndexChanged
        Dim ThisIndex As Integer
        Dim ItemChecked As Integer = 0

        ThisIndex = SubAssetList.SelectedIndex

        For i As Integer = 0 To SubAssetList.Items.Count - 1
            If SubAssetList.GetItemCheckState(i) = CheckState.Checked Then ItemChecked += 1
        Next
        If ItemChecked > 12 Then
            Dim ThisRes As DialogResult
            Dim MsgString As String = "Non si possono scegliere più di 12 mercati"
            ThisRes = MsgBox(MsgString, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "")
            SubAssetList.SetItemCheckState(ThisIndex, CheckState.Unchecked)
            Exit Sub
        End If

        ' lblSelected holds the count that SubAllocation later uses to size its arrays.
        lblSelected.Text = ItemChecked

        lblAvailable.Text = 12 - ItemChecked

    End Sub

    ''' <summary>
    ''' Synchronous path: builds the asset list from the checked items, computes the frontier, and
    ''' keeps only the solutions with a positive return. It picks a portfolio by Sharpe ratio,
    ''' scales its weights into the parent market's weight, and writes them under the matching
    ''' TreeCanditate node.
    ''' </summary>
    Private Sub SubAllocation()

        ' Recovers the market name by cutting the fixed prefix written by PopulateSubMktsList.
        Dim MktName As String = Mid(lblCurrMkt.Text, Len("Costruzione della sub-allocazione per ") + 1)
        ' NumSelected comes from the label text, so it must equal the number of checked items.
        ' Otherwise the indexing of ActiveAssetList below goes out of range.
        Dim NumSelected As Integer = lblSelected.Text
        Dim Comb As Integer
        Dim NumAsset As Integer = 0
        Dim ActiveAssetList(NumSelected - 1) As PublicStructures.MarkowAssetClass
        Dim BestAllocation As PublicStructures.MarkowOpt

        'calcola il numero di combinazioni
        'n!/(h!(n-h)!)
        If NumSelected = 2 Then Comb = 101
        ' Comb only feeds the waiting message shown below.
        If NumSelected = 3 Then Comb = 5151
        If NumSelected = 4 Then Comb = 23426
        If NumSelected = 5 Then Comb = 23751
        If NumSelected = 6 Then Comb = 142506
        If NumSelected = 7 Then Comb = 8008
        If NumSelected = 8 Then Comb = 19448
        If NumSelected = 9 Then Comb = 12870
        If NumSelected = 10 Then Comb = 24310
        If NumSelected = 11 Then Comb = 3003
        If NumSelected = 12 Then Comb = 4368

        LblWait.Visible = True
        LblWait.Text = "Attendere. Simulazione di " & Comb & " allocazioni in corso..."
        ' Repaints before the long computation so the waiting label is visible while the UI thread
        ' is blocked.
        ActiveForm.Refresh()
        'Per tutti gli elementi selezionati
        For i As Integer = 0 To SubAssetList.Items.Count - 1
            If SubAssetList.GetItemCheckState(i) = CheckState.Checked Then
                ActiveAssetList(NumAsset).Name = SubAssetList.Items.Item(i)
                ActiveAssetList(NumAsset).Code = GetMktCode(ActiveAssetList(NumAsset).Name)
                ActiveAssetList(NumAsset).AssetClass = GetAstClass(ActiveAssetList(NumAsset).Name)

                'assegna i rendimenti e le volatilita aL portafoglio
                Dim RetVol As PublicStructures.SavedRetsAndVols = PublicFunctions.GetMktExpRetVol(ActiveAssetList(NumAsset).Name, GetSelectedRefReturn)
                ' The return is converted to a fraction before rescaling from 9 months to 1 year.
                ' Sigma1w is also kept as a fraction.
                ActiveAssetList(NumAsset).Return1y = PortfolioFunctions.ReturnBaseChanged(RetVol.ExpRet9m / 100, "9m", "1y")
                ActiveAssetList(NumAsset).Sigma1w = RetVol.ExpVol1w / 100
                'asegna il peso minimo e massimo
                ActiveAssetList(NumAsset).MinWgh = 0
                ActiveAssetList(NumAsset).MaxWgh = 1
                'Asegna il Leverage (dobbiamo prevedere la funzione di leva)
                ActiveAssetList(NumAsset).Leverage = 1
                'Asegna la disponibilta di posizioni corte
                ActiveAssetList(NumAsset).ShortEnabled = False
                'Asegna l'eventuale aggiustamento della correlazione temporale
                ActiveAssetList(NumAsset).AutocorrAdjusted = False
                'assegna la volatilita annuale
                ActiveAssetList(NumAsset).Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(ActiveAssetList(NumAsset).Sigma1w, "1w", "1y")

                NumAsset = NumAsset + 1
            End If
        Next

        Dim ThisAutoFrontier As PublicStructures.MarkowOpt() = PortfolioFunctions.GetAutoFrontier(ActiveAssetList)

        'elimina le soluzioni a ritorno negativo
        Dim Solutions As Integer = 0
        ' The first pass only counts positive-return solutions so that NewFrontier can be sized
        ' exactly. If none qualify, NewFrontier is an empty array.
        For i As Integer = 0 To ThisAutoFrontier.Length - 1
            If ThisAutoFrontier(i).ExpRet12m > 0 Then
                Solutions += 1
            End If
        Next

        Dim NewFrontier(Solutions - 1) As PublicStructures.MarkowOpt
        ' NumAsset is reused here as the write index into NewFrontier.
        NumAsset = 0

        For i As Integer = 0 To ThisAutoFrontier.Length - 1
            If ThisAutoFrontier(i).ExpRet12m > 0 Then
                NewFrontier(NumAsset) = ThisAutoFrontier(i)
                NumAsset += 1
            End If
        Next


        'Calcola il portafoglio con il massimo indice di Sharpe tra i primi 10 empirici
        BestAllocation = PortfolioFunctions.AvgSharpePortfolio(10, NewFrontier)

        ' The declared size does not matter, because the next line replaces the array with a copy
        ' of the chosen portfolio's asset list.
        Dim ReducedFrontier(NumSelected - 1) As PublicStructures.AssetAllocation
        ReducedFrontier = BestAllocation.AssetList.Clone
        ' The portfolio's return and volatility are recomputed from its asset list using the
        ' selected forecast source. GetPortfolioRetVol is called once for each value.
        BestAllocation.ExpRet12m = PortfolioFunctions.GetPortfolioRetVol(ReducedFrontier, GetSelectedRefReturn).ExpRet12m
        BestAllocation.ExpVol12m = PortfolioFunctions.GetPortfolioRetVol(ReducedFrontier, GetSelectedRefReturn).ExpVol12m

        Dim ParentAssetWgh As Double
        ' The parent weight is read from the TreeMain node whose name matches. The last match
        ' wins, and the weight stays 0 if no node matches.
        For i As Integer = 0 To TreeMain.Nodes.Count - 1
            If GetTreeName(TreeMain.Nodes(i).Text) = MktName Then
                ParentAssetWgh = GetTreeWgh(TreeMain.Nodes(i).Text)
            End If
        Next
        'Corregge i pesi della subasset
        Dim SumWgh As Double = 0
        ' The start value of 10 is above any fractional weight, so the first asset always sets the
        ' minimum.
        Dim MinWgh As Double = 10
        Dim MinIndex As Integer
        'update dei pesi secondo la prevalenza
        SumWgh = 0
        ' Each sub-weight becomes a share of the parent weight, rounded to two decimals. Example:
        ' with a parent weight of 0.35 and three weights of 1/3, each becomes 0.12, for a sum of
        ' 0.36.
        For i As Integer = 0 To BestAllocation.AssetList.Length - 1
            BestAllocation.AssetList(i).WghValues = Math.Round(ParentAssetWgh * BestAllocation.AssetList(i).WghValues, 2)
            If BestAllocation.AssetList(i).WghValues < MinWgh Then
                MinWgh = BestAllocation.AssetList(i).WghValues
                MinIndex = i
            End If
            SumWgh += BestAllocation.AssetList(i).WghValues
        Next

        ' The rounding residual goes to the first smallest weight, so the sub-weights add up to
        ' the parent weight. In the example above, -0.01 turns the first 0.12 into 0.11.
        Dim SumCorr As Double = ParentAssetWgh - SumWgh
        BestAllocation.AssetList(MinIndex).WghValues += SumCorr

        ' Only root nodes are examined. A node still in the form "x% -> MktName" is renamed and
        ' given children. The second test then sees the new text in the same pass, clears those
        ' children and adds them again. On later runs, the renamed node no longer parses to
        ' MktName, so only the clear-and-refill branch applies.
        For i As Integer = 0 To TreeCanditate.Nodes.Count - 1
            If TreeCanditate.Nodes(i).Level = 0 Then
                If GetTreeName(TreeCanditate.Nodes(i).Text) = MktName Then
                    TreeCanditate.Nodes(i).Text = "Sub-allocazione per: " & MktName
                    TreeCanditate.Nodes(i).ForeColor = Color.Green
                    For j = 0 To NumSelected - 1
                        'Condizione: se il peso è diverso da zero
                        If BestAllocation.AssetList(j).WghValues > 0 Then
                            Dim ThisMkt As String
                            ' The child text uses the same "weight% -> name" form, with the
                            ' percentage formatted in the current culture.
                            ThisMkt = FormatPercent(BestAllocation.AssetList(j).WghValues, 2) & " -> " & GetMktName(BestAllocation.AssetList(j).MktCodes)
                            TreeCanditate.Nodes(i).Nodes.Add(ThisMkt)
                        End If
                    Next
                End If
                If TreeCanditate.Nodes(i).Text = "Sub-allocazione per: " & MktName Then
                    TreeCanditate.Nodes(i).Nodes.Clear()
                    For j = 0 To NumSelected - 1
                        If BestAllocation.AssetList(j).WghValues > 0 Then
                            Dim ThisMkt As String
                            ThisMkt = FormatPercent(BestAllocation.AssetList(j).WghValues, 2) & " -> " & GetMktName(BestAllocation.AssetList(j).MktCodes)
                            TreeCanditate.Nodes(i).Nodes.Add(ThisMkt)
                        End If
                    Next
                End If
            End If
        Next
        LblWait.Visible = False

    End Sub

    ''' <summary>
    ''' Parses ListMain the same way as PopulateSubMktsList. TreeCanditate is seeded only when it is
    ''' empty, so sub-allocations already written there survive repeated button clicks.
    ''' </summary>
    Private Sub CopyAllocationTree()
        'carica il pennello delle allocazioni
        Dim NumAsset As Integer = ListMain.Items.Count
        Dim ThisAllocation(NumAsset - 1) As PublicStructures.AssetAllocation
        For i As Integer = 0 To NumAsset - 2
            ThisAllocation(i).MktCodes = DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#1", "#2")

            ThisAllocation(i).MktName = GetMktName(ThisAllocation(i).MktCodes)
            'Estrae e assegna i pesi
            ThisAllocation(i).WghValues = CDbl(DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#2", "#3"))
            'Estrae e assegna i segni dei pesi
            ThisAllocation(i).WghSigns = CInt(DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#3", "#4"))
            'Estrae e assegna i valori di leva
            ThisAllocation(i).Leverage = CDbl(DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#4", "#5"))

            ThisAllocation(i).AssetClass = GetAstClass(GetMktName(ThisAllocation(i).MktCodes))
            'legge dal database rendimenti e volatilita attese del mercato
            Dim ThisRetVol As PublicStructures.SavedRetsAndVols = PublicFunctions.GetMktExpRetVol(ThisAllocation(i).MktName, GetSelectedRefReturn)


            ' This path rescales the return to a "1y" base, where PopulateSubMktsList uses "12m".
            ThisAllocation(i).ExpRet12m = PortfolioFunctions.ReturnBaseChanged(ThisRetVol.ExpRet9m / 100, "9m", "1y")
            ThisAllocation(i).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(ThisRetVol.ExpVol1w / 100, "1w", "1y")
            ThisAllocation(i).GeoArea = GetGeoArea(ThisAllocation(i).MktName)
            ThisAllocation(i).Curncy = GetMktCrncy(ThisAllocation(i).MktName)


        Next

        If TreeCanditate.Nodes.Count = 0 Then
            For i As Integer = 0 To NumAsset - 2
                ' Root texts are written in the form that GetTreeName and GetTreeWgh parse back.
                TreeCanditate.Nodes.Add(FormatPercent(ThisAllocation(i).WghValues, 2) & " -> " & ThisAllocation(i).MktName)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the text after "-&gt; ". For "25,00% -&gt; Name", the arrow is at 8, the start is 11
    ''' and the length is 14 - 11 + 1 = 4, giving "Name". Without an arrow, InStr returns 0 and the
    ''' text is returned from its third character.
    ''' </summary>
    Private Function GetTreeName(TreeText As String) As String
        Dim Startsub As Integer
        Dim Endsub As Integer
        Dim MktName As String = ""

        Startsub = InStr(TreeText, "->") + 3
        Endsub = Len(TreeText) - Startsub + 1
        MktName = Mid(TreeText, Startsub, Endsub)

        Return MktName

    End Function
    ''' <summary>
    ''' Parses everything before the first "%" as a number in the current culture and divides it by
    ''' 100, so "25,00%" gives 0.25 under a comma-decimal culture. Without a "%", the length is -1
    ''' and Mid throws.
    ''' </summary>
    Private Function GetTreeWgh(TreeText As String) As Double
        Dim Startsub As Integer
        Dim Endsub As Integer
        Dim MktWgh As Double = 0

        Startsub = 1
        Endsub = InStr(TreeText, "%") - 1
        MktWgh = CDbl(Mid(TreeText, Startsub, Endsub)) / 100

        Return MktWgh

    End Function

    Private Sub BtnSubAllocation_Click(sender As Object, e As System.EventArgs) Handles BtnSubAllocation.Click
        Dim NumSelSub As Integer = SubAssetList.CheckedItems.Count
        ' At least two checked markets are needed; otherwise the click does nothing.
        If NumSelSub < 2 Then Exit Sub
        ' The candidate tree must exist before a result can be attached to it, so it is copied
        ' before the worker starts.
        CopyAllocationTree()
        Call SubAllocation_BG()


    End Sub

    ''' <summary>
    ''' Maps the forecast combo index to a source key. With no selection (-1) or an index above 4,
    ''' the default key is kept.
    ''' </summary>
    Private Function GetSelectedRefReturn() As String

        Dim ReturnString As String

        ReturnString = "NSF"

        If ComboPrevisioni.SelectedIndex = 0 Then ReturnString = "QLYS"
        If ComboPrevisioni.SelectedIndex = 1 Then ReturnString = "QLYSadj"
        If ComboPrevisioni.SelectedIndex = 2 Then ReturnString = "LT"
        If ComboPrevisioni.SelectedIndex = 3 Then ReturnString = "LTadj"
        If ComboPrevisioni.SelectedIndex = 4 Then ReturnString = "NSF"

        Return ReturnString
    End Function

    ''' <summary>
    ''' Prepares the asset list on the UI thread and aborts when no checked market has a positive
    ''' expected return. Otherwise it hands a copy of the list to BG_SubOptim.
    ''' </summary>
    Private Sub SubAllocation_BG()
        Dim MktName As String = Mid(lblCurrMkt.Text, 29)
        ' Here the size comes from the checklist's own checked count rather than from lblSelected.
        Dim NumSelected As Integer = SubAssetList.CheckedItems.Count
        Dim Comb As Integer
        Dim NumAsset As Integer = 0
        Dim ActiveAssetList(NumSelected - 1) As PublicStructures.MarkowAssetClass

        'calcola il numero di combinazioni
        'n!/(h!(n-h)!)
        If NumSelected = 2 Then Comb = 101
        If NumSelected = 3 Then Comb = 5151
        If NumSelected = 4 Then Comb = 23426
        If NumSelected = 5 Then Comb = 23751
        If NumSelected = 6 Then Comb = 142506
        If NumSelected = 7 Then Comb = 8008
        If NumSelected = 8 Then Comb = 19448
        If NumSelected = 9 Then Comb = 12870
        If NumSelected = 10 Then Comb = 24310
        If NumSelected = 11 Then Comb = 3003
        If NumSelected = 12 Then Comb = 4368

        LblWait.Visible = True
        Me.Refresh()

        'Perla nuova analisi
        Dim AutoFrontierNotAvailable As Boolean = True

        'Per tutti gli elementi selezionati
        For i As Integer = 0 To SubAssetList.Items.Count - 1
            If SubAssetList.GetItemCheckState(i) = CheckState.Checked Then
                ActiveAssetList(NumAsset).Name = SubAssetList.Items.Item(i)
                ActiveAssetList(NumAsset).Code = GetMktCode(ActiveAssetList(NumAsset).Name)
                ActiveAssetList(NumAsset).AssetClass = GetAstClass(ActiveAssetList(NumAsset).Name)

                'assegna i rendimenti e le volatilita aL portafoglio
                Dim RetVol As PublicStructures.SavedRetsAndVols = PublicFunctions.GetMktExpRetVol(ActiveAssetList(NumAsset).Name, GetSelectedRefReturn)

                ' This path rescales the raw percentage and then divides the result by 100.
                ActiveAssetList(NumAsset).Return1y = PortfolioFunctions.ReturnBaseChanged(RetVol.ExpRet9m, "9m", "12m") / 100
                'Nuova analisi
                If ActiveAssetList(NumAsset).Return1y > 0 Then AutoFrontierNotAvailable = False

                ActiveAssetList(NumAsset).Sigma1w = RetVol.ExpVol1w / 100
                'asegna il peso minimo e massimo
                ActiveAssetList(NumAsset).MinWgh = 0
                ActiveAssetList(NumAsset).MaxWgh = 1
                'Asegna il Leverage (dobbiamo prevedere la funzione di leva)
                ActiveAssetList(NumAsset).Leverage = 1
                'Asegna la disponibilta di posizioni corte
                ActiveAssetList(NumAsset).ShortEnabled = False
                'Asegna l'eventuale aggiustamento della correlazione temporale
                ActiveAssetList(NumAsset).AutocorrAdjusted = False
                'assegna la volatilita annuale
                ActiveAssetList(NumAsset).Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(ActiveAssetList(NumAsset).Sigma1w, "1w", "1y")

                NumAsset = NumAsset + 1
            End If
        Next

        ' When every chosen market has a non-positive expected return, the run is refused and the
        ' waiting label is hidden again.
        If AutoFrontierNotAvailable Then
            MsgBox("Impossibile eseguire la sub asset allocation" & vbCrLf & "Tutti i mercati scelti hanno attese di rendimento negativo", MsgBoxStyle.Critical)
            LblWait.Visible = False
            Exit Sub
        End If

        Dim OptimLogic As New BackGroundSubOptim
        ' The worker gets its own copy of the array, so later edits to ActiveAssetList on the UI
        ' thread do not reach it.
        OptimLogic.ActiveAssets = ActiveAssetList.Clone
        ' The worker starts only while the button shows this exact caption. Disabling the button,
        ' together with the IsBusy check in PopulateSubMktsList, blocks a second concurrent run.
        If BtnSubAllocation.Text = "Calcola sub-allocazione" Then
            BtnSubAllocation.Enabled = False
            LblWait.Text = "attendere..."
            BG_SubOptim.RunWorkerAsync(OptimLogic)
        End If


    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker thread, so it touches no controls. It computes the frontier
    ''' from a further copy of the assets.
    ''' </summary>
    Private Sub BG_SubOptim_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BG_SubOptim.DoWork
        Dim work As BackGroundSubOptim = CType(e.Argument, BackGroundSubOptim)
        Dim ActiveAssets() As PublicStructures.MarkowAssetClass = CType(work.ActiveAssets.Clone, PublicStructures.MarkowAssetClass())

        Dim ThisOpt As PublicStructures.MarkowOpt() = PortfolioFunctions.GetAutoFrontier(ActiveAssets)
        ' e.Result passes the frontier array to the worker's completion event on the UI thread.
        e.Result = ThisOpt

    End Sub
End Class
