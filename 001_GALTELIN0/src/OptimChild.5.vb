' Turns optimiser results and the two allocation trees into a final asset allocation. When the
' background sub-optimisation finishes, the completion handler keeps the portfolios with a
' positive expected return, averages them and scales the result to the weight of the current
' market in TreeMain. It then writes that split under the market's root node in TreeCanditate as
' "Sub-allocazione per:" children. GetAAfromBothTrees later reads ListMain together with those
' children to build one merged allocation, and both the save and calculate buttons start from it.
' A sub-allocation therefore has to be written to the candidate tree before saving or calculating
' can include it.
Imports System.Math
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting
Imports EvteRio.Windows.iGridLib
Partial Public Class OptimChild
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the UI thread when BG_SubOptim ends, with e.Result expected to hold a MarkowOpt
    ''' array. It re-enables BtnSubAllocation on every path that gets past the cast, so another run
    ''' can be started.
    ''' </summary>
    Private Sub BG_SubOptim_RunWorkerCompleted(ByVal sender As Object, _
    ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
    Handles BG_SubOptim.RunWorkerCompleted


        Dim TtlMet As Integer
        Dim PredoMet As Integer

        Dim MyOpt() As MarkowOpt
        Dim PtfVet() As MarkowOpt
        Dim AA() As AssetAllocation


        Dim ValOut As MarkowOpt

        ' On a worker exception the message replaces the wait text and the tree is left as it was.
        If e.Error IsNot Nothing Then
            LblWait.Text = e.Error.Message
            BtnSubAllocation.Enabled = True
            Exit Sub
        End If

        ' The selected count is read as text, so lblSelected must hold an integer string or CInt
        ' throws.
        PredoMet = CInt(lblSelected.Text)

        MyOpt = CType(e.Result, MarkowOpt())

        ' Two passes are used: the first counts the portfolios with ExpRet12m above zero so PtfVet
        ' can be sized exactly, and the second copies them in order. If none are positive, PtfVet
        ' becomes an empty array of length zero.
        Dim ValPos As Integer = 0
        For i As Integer = 0 To MyOpt.Length - 1
            If MyOpt(i).ExpRet12m > 0 Then
                ValPos = ValPos + 1
            End If
        Next

        ReDim PtfVet(ValPos - 1)
        TtlMet = 0
        For i As Integer = 0 To MyOpt.Length - 1
            If MyOpt(i).ExpRet12m > 0 Then
                PtfVet(TtlMet) = MyOpt(i)
                TtlMet = TtlMet + 1
            End If
        Next


        ' The filtered portfolios are combined into one, and its return and volatility are then
        ' recomputed from the asset list with the currently selected reference return.
        ValOut = AvgSharpePortfolio(10, PtfVet)

        ReDim AA(PredoMet - 1)
        AA = CType(ValOut.AssetList.Clone, AssetAllocation())
        ValOut.ExpRet12m = GetPortfolioRetVol(AA, GetSelectedRefReturn).ExpRet12m
        ValOut.ExpVol12m = GetPortfolioRetVol(AA, GetSelectedRefReturn).ExpVol12m


        ' Everything from the 39th character of the label onward is taken as the market name used
        ' to match tree nodes.
        Dim MktCurr As String = Mid$(lblCurrMkt.Text, 39)

        ' The two loops below read that many entries of AssetList.
        PredoMet = ValOut.AssetList.Length

        'DEVO TROVARE IL CORRISPONDENTE MERCATO SELEZIONATO PER AVERE IL PESO
        'DA TENERE IN CONSIDERAZIONE
        Dim WghSub As Double
        ' WghSub takes the weight of the TreeMain root whose name matches MktCurr, and a later
        ' match overwrites an earlier one. With no match it stays 0, so every sub-weight below
        ' becomes 0.
        For i As Integer = 0 To TreeMain.Nodes.Count - 1
            If GetTreeName(TreeMain.Nodes(i).Text) = MktCurr Then
                WghSub = GetTreeWgh(TreeMain.Nodes(i).Text)
            End If
        Next

        'COMPLETO CON IL PESO MONETARIO (DA TREE)
        'VERIFICANDO CHE NON SIA VALORE UNICO !!
        Dim RetPos As Integer
        Dim GivenWgh As Double
        Dim GivenMinor As Double
        Dim DiffFromVal As Double
        GivenWgh = 0.0
        ' GivenMinor starts at 10.0, so the first weight below 10 becomes the first candidate for
        ' the smallest one, and RetPos stays 0 until one is found.
        GivenMinor = 10.0


        ' Each sub-weight is scaled to the market's share and rounded to 2 decimals. The loop also
        ' tracks the smallest weight and the running total, and a strict < keeps the first index
        ' on ties.
        For i As Integer = 0 To ValOut.AssetList.Length - 1
            ValOut.AssetList(i).WghValues = _
                        Round((WghSub * ValOut.AssetList(i).WghValues), 2)


            If ValOut.AssetList(i).WghValues < GivenMinor Then
                GivenMinor = ValOut.AssetList(i).WghValues
                RetPos = i
            End If
            GivenWgh = GivenWgh + ValOut.AssetList(i).WghValues
        Next

        ' The rounding residual goes to the smallest weight, which may be zero. Example: WghSub
        ' 0.25 and three weights of 1/3 give 0.08 each and a sum of 0.24, so 0.01 is added to
        ' index 0, which becomes 0.09.
        DiffFromVal = WghSub - GivenWgh
        ValOut.AssetList(RetPos).WghValues = ValOut.AssetList(RetPos).WghValues + DiffFromVal


        'COMPLETO CON IL MEZZO DI ESECUZIONE
        Dim MktString As String


        ' Only level-0 nodes are examined. A node whose name matches MktCurr is renamed, coloured
        ' green and given one child per positive weight, formatted as "12.50% -> name".
        For i As Integer = 0 To TreeCanditate.Nodes.Count - 1
            If TreeCanditate.Nodes(i).Level = 0 Then
                If GetTreeName(TreeCanditate.Nodes(i).Text) = MktCurr Then
                    TreeCanditate.Nodes(i).Text = "Sub-allocazione per: " & MktCurr
                    TreeCanditate.Nodes(i).ForeColor = Color.Green
                    For j As Integer = 0 To PredoMet - 1
                        If ValOut.AssetList(j).WghValues > 0 Then
                            MktString = FormatPercent(ValOut.AssetList(j).WghValues, 2) _
                            & " -> " & GetMktName(ValOut.AssetList(j).MktCodes)
                            TreeCanditate.Nodes(i).Nodes.Add(MktString)
                        End If
                    Next
                End If
                ' Right after the rename above, this test also matches the same node, so its
                ' children are cleared and the same list is added again. A node renamed on an
                ' earlier run reaches only this branch, which replaces its old sub-allocation.
                If TreeCanditate.Nodes(i).Text = "Sub-allocazione per: " & MktCurr Then
                    TreeCanditate.Nodes(i).Nodes.Clear()
                    For j As Integer = 0 To PredoMet - 1
                        If ValOut.AssetList(j).WghValues > 0 Then
                            MktString = FormatPercent(ValOut.AssetList(j).WghValues, 2) _
                            & " -> " & GetMktName(ValOut.AssetList(j).MktCodes)
                            TreeCanditate.Nodes(i).Nodes.Add(MktString)
                        End If
                    Next
                End If
            End If
        Next


        BtnSubAllocation.Enabled = True
        LblWait.Text = ""

    End Sub

    ''' <summary>
    ''' Builds the combined allocation by starting from the ListMain rows, swapping in each market's
    ''' tree sub-allocation where one exists, merging repeated markets and forcing the total weight
    ''' to 1.0.
    ''' </summary>
    Private Function GetAAfromBothTrees() As AssetAllocation()

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim OutGoing() As AssetAllocation

        ' The first ListMain item is skipped (each row is read from i + 1), so the array holds
        ' Count - 1 entries.
        ReDim OutGoing(ListMain.Items.Count - 1 - 1)

        Dim NewAa() As AssetAllocation
        Dim StrPar As String
        Dim Trovato As Boolean
        Dim AAold() As AssetAllocation
        Dim AAnext As AssetAllocation

        Dim WgOld As Double
        Dim WgNew As Double

        Dim RetVol As SavedRetsAndVols

        '------------------------------------
        'GENERO UN'AA PRIMARIA DA LIST MAIN
        For i = 0 To ListMain.Items.Count - 1 - 1
            ' Each row carries its fields between the markers #1 to #5: market code, weight, sign
            ' and leverage.
            OutGoing(i).MktCodes = ExtractString(CStr(ListMain.Items(i + 1)), "#1", "#2")
            OutGoing(i).MktName = GetMktName(OutGoing(i).MktCodes)
            OutGoing(i).WghValues = CDbl((ExtractString(CStr(ListMain.Items(i + 1)), "#2", "#3")))
            OutGoing(i).WghSigns = CInt(ExtractString(CStr(ListMain.Items(i + 1)), "#3", "#4"))
            OutGoing(i).Leverage = CDbl((ExtractString(CStr(ListMain.Items(i + 1)), "#4", "#5")))
            OutGoing(i).AssetClass = GetAstClass(GetMktName(OutGoing(i).MktCodes))

            RetVol = GetMktExpRetVol(OutGoing(i).MktName, GetSelectedRefReturn)
            ' The 9-month expected return and the 1-week volatility, both in percent, are divided
            ' by 100 and converted to one-year figures.
            OutGoing(i).ExpRet12m = ReturnBaseChanged(RetVol.ExpRet9m / 100, "9m", "1y")
            OutGoing(i).ExpSigma12m = SigmaBasedChangedIID((RetVol.ExpVol1w) / 100, "1w", "1y")
            OutGoing(i).GeoArea = GetGeoArea(OutGoing(i).MktName)
            OutGoing(i).Curncy = GetMktCrncy(OutGoing(i).MktName)


        Next

        'PULISCO LE VECCHIE POSIZIONI
        '---------------------------------
        For i = 0 To OutGoing.GetUpperBound(0)
            ' A market that has a "Sub-allocazione per:" root in TreeCanditate is replaced by that
            ' root's children. Otherwise Trovato stays False and the ListMain row is copied
            ' through unchanged.
            Trovato = False
            For j = 0 To TreeCanditate.Nodes.Count - 1
                If TreeCanditate.Nodes(j).Level = 0 Then
                    StrPar = TreeCanditate.Nodes(j).Text
                    If StrPar = "Sub-allocazione per: " & OutGoing(i).MktName Then
                        If IsNothing(NewAa) Then
                            ReDim NewAa(0)
                        Else
                            ReDim Preserve NewAa(NewAa.GetUpperBound(0) + 1)
                        End If
                        For k = 0 To TreeCanditate.Nodes(j).Nodes.Count - 1
                            Trovato = True
                            NewAa(NewAa.GetUpperBound(0)).MktName = GetTreeName(TreeCanditate.Nodes(j).Nodes(k).Text)
                            NewAa(NewAa.GetUpperBound(0)).WghValues = GetTreeWgh(TreeCanditate.Nodes(j).Nodes(k).Text)
                            NewAa(NewAa.GetUpperBound(0)).MktCodes = GetMktCode(NewAa(NewAa.GetUpperBound(0)).MktName)

                            ' Tree children carry only a name and a weight, so they are entered as
                            ' long positions with leverage 1.
                            NewAa(NewAa.GetUpperBound(0)).Leverage = 1
                            NewAa(NewAa.GetUpperBound(0)).WghSigns = 1

                            NewAa(NewAa.GetUpperBound(0)).AssetClass = GetAstClass(NewAa(NewAa.GetUpperBound(0)).MktName)
                            NewAa(NewAa.GetUpperBound(0)).GeoArea = GetMktArea(NewAa(NewAa.GetUpperBound(0)).MktName)
                            NewAa(NewAa.GetUpperBound(0)).Curncy = GetMktCrncy(NewAa(NewAa.GetUpperBound(0)).MktName)

                            If k < TreeCanditate.Nodes(j).Nodes.Count - 1 Then
                                If IsNothing(NewAa) Then
                                    ReDim NewAa(0)
                                Else
                                    ReDim Preserve NewAa(NewAa.GetUpperBound(0) + 1)
                                End If
                            End If
                        Next
                    End If
                End If
            Next
            If Not Trovato Then
                If IsNothing(NewAa) Then
                    ReDim NewAa(0)
                Else
                    ReDim Preserve NewAa(NewAa.GetUpperBound(0) + 1)
                End If

                NewAa(NewAa.GetUpperBound(0)).AssetClass = OutGoing(i).AssetClass
                NewAa(NewAa.GetUpperBound(0)).Curncy = OutGoing(i).Curncy
                NewAa(NewAa.GetUpperBound(0)).MktName = OutGoing(i).MktName
                NewAa(NewAa.GetUpperBound(0)).GeoArea = OutGoing(i).GeoArea
                NewAa(NewAa.GetUpperBound(0)).Leverage = OutGoing(i).Leverage
                NewAa(NewAa.GetUpperBound(0)).MktCodes = OutGoing(i).MktCodes
                NewAa(NewAa.GetUpperBound(0)).WghSigns = OutGoing(i).WghSigns

                NewAa(NewAa.GetUpperBound(0)).WghValues = OutGoing(i).WghValues

            End If
        Next

        'PULISCO L'ALLOCAZIONE DAI DOPPI MERCATI
        '-----------------------------------------------

        For i = 0 To NewAa.GetUpperBound(0)
            AAnext.MktName = NewAa(i).MktName
            AAnext.AssetClass = NewAa(i).AssetClass
            AAnext.Curncy = NewAa(i).Curncy
            AAnext.GeoArea = NewAa(i).GeoArea
            AAnext.MktCodes = NewAa(i).MktCodes
            AAnext.WghSigns = NewAa(i).WghSigns
            AAnext.Leverage = NewAa(i).Leverage
            AAnext.WghValues = NewAa(i).WghValues

            RetVol = GetMktExpRetVol(AAnext.MktName, GetSelectedRefReturn)
            AAnext.ExpRet12m = ReturnBaseChanged(RetVol.ExpRet9m / 100, "9m", "1y")
            AAnext.ExpSigma12m = SigmaBasedChangedIID((RetVol.ExpVol1w) / 100, "1w", "1y")

            ' Later entries with the same MktName are folded into AAnext and their weight is set
            ' to 0, so their own outer pass is dropped by the non-zero test.
            For j = i + 1 To NewAa.GetUpperBound(0)
                WgOld = 0
                WgNew = 0
                If NewAa(i).MktName = NewAa(j).MktName Then
                    WgOld = AAnext.WghValues * AAnext.WghSigns * AAnext.Leverage
                    WgNew = (NewAa(j).WghValues * NewAa(j).WghSigns * NewAa(j).Leverage)
                    AAnext.WghValues = AAnext.WghValues + NewAa(j).WghValues
                    AAnext.WghSigns = Math.Sign(WgOld + WgNew)
                    ' The merge keeps the net exposure: the weights are summed, and sign and
                    ' leverage are derived from the signed, levered total. Example: 0.2 (+1, lev
                    ' 1) and 0.1 (+1, lev 2) give weight 0.3, sign +1 and leverage 0.4 / 0.3 ≈
                    ' 1.33.
                    AAnext.Leverage = Math.Abs((WgOld + WgNew) / (AAnext.WghValues))
                    NewAa(j).WghValues = 0
                End If
            Next
            ' Entries whose summed weight is exactly 0 are left out of the result.
            If AAnext.WghValues <> 0 Then
                If IsNothing(AAold) Then
                    ReDim AAold(0)
                Else
                    ReDim Preserve AAold(AAold.GetUpperBound(0) + 1)
                End If
                AAold(AAold.GetUpperBound(0)).MktName = AAnext.MktName
                AAold(AAold.GetUpperBound(0)).AssetClass = AAnext.AssetClass
                AAold(AAold.GetUpperBound(0)).Curncy = AAnext.Curncy
                AAold(AAold.GetUpperBound(0)).GeoArea = AAnext.GeoArea
                AAold(AAold.GetUpperBound(0)).Leverage = AAnext.Leverage
                AAold(AAold.GetUpperBound(0)).MktCodes = AAnext.MktCodes
                AAold(AAold.GetUpperBound(0)).WghSigns = AAnext.WghSigns
                AAold(AAold.GetUpperBound(0)).WghValues = AAnext.WghValues

                RetVol = GetMktExpRetVol(AAnext.MktName, GetSelectedRefReturn)
                AAold(AAold.GetUpperBound(0)).ExpRet12m = ReturnBaseChanged(RetVol.ExpRet9m / 100, "9m", "1y")
                AAold(AAold.GetUpperBound(0)).ExpSigma12m = SigmaBasedChangedIID((RetVol.ExpVol1w) / 100, "1w", "1y")

            End If
        Next

        'CONTROLLO A CHE IL PESO TOTALE NON SUPERI IL 100% E IN CASO LO CORREGGO
        '---------------------------------------------

        Dim WghTTL As Double = 0.0
        Dim WghMax As Integer = 0   'PROPONGO DI VARIARE IL PESO PIU' ELEVATO
        Dim WghOld As Double = -1000

        ' The largest weight is found with a strict >, so the first one wins on ties; WghOld
        ' starts at -1000 so any weight can qualify.
        For i = 0 To AAold.GetUpperBound(0)
            WghTTL = WghTTL + AAold(i).WghValues
            If AAold(i).WghValues > WghOld Then
                WghMax = i
                WghOld = AAold(i).WghValues
            End If
        Next
        ' The gap to 1.0 is added to the largest weight in both directions: a total of 0.95 raises
        ' it by 0.05, and a total of 1.10 lowers it by 0.10.
        AAold(WghMax).WghValues = AAold(WghMax).WghValues + (1.0 - WghTTL)
        Return AAold
    End Function

    ''' <summary>
    ''' Saves the combined allocation under a name the user enters, one SavedAssetAllocation row per
    ''' position.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles BtnSave.Click

        Dim myAA() As AssetAllocation
        Dim myNewAa() As SavedAssetAllocation
        Dim StrName As String
        Dim myAns As DialogResult

        myAA = GetAAfromBothTrees()
        ReDim myNewAa(myAA.GetUpperBound(0))
Start:

        ' InputBox returns an empty string when Cancel is pressed, so cancelling here leads to the
        ' "Inserire un nome valido" prompt. Only Cancel on a following message box stops the save.
        StrName = InputBox("Dare un nome all'attuale Asset Allocation", "Scegli un nome", "")

        ' The name-in-use check runs before the empty-name check, and both send the user back to
        ' Start for a new name.
        If ExistingAAname(StrName) Then
            myAns = CType(MsgBox("Nome già in uso," & vbCr & "sceglierne un altro", _
             vbOKCancel, "Impossibile salvare"), DialogResult)
            If myAns = DialogResult.Cancel Then
                MsgBox("Allocazione NON salvata", MsgBoxStyle.Information)
                Exit Sub
            Else
                GoTo Start
            End If
        ElseIf StrName = "" Then
            myAns = CType(MsgBox("Inserire un nome valido", _
             vbOKCancel, "Nessun nome inserito"), DialogResult)
            If myAns = DialogResult.Cancel Then
                MsgBox("Allocazione NON salvata", MsgBoxStyle.Information)
                Exit Sub
            Else
                GoTo Start
            End If
        End If


        For i As Integer = 0 To myAA.GetUpperBound(0)
            myNewAa(i).AA_name = StrName
            myNewAa(i).AA_date = CStr(Today)
            myNewAa(i).AssetClass = GetMktClass(myAA(i).MktName)
            myNewAa(i).Curncy = GetMktCrncy(myAA(i).MktName)
            ' Saved return and volatility are recomputed with the fixed "NSF" reference and the
            ' "12m" label, not with the selected reference used elsewhere in this file.
            myNewAa(i).ExpRet12m = ReturnBaseChanged(((GetMktExpRetVol(myAA(i).MktName, "NSF")).ExpRet9m) / 100, "9m", "12m")
            myNewAa(i).ExpSigma12m = SigmaBasedChangedIID(((GetMktExpRetVol(myAA(i).MktName, "NSF")).ExpVol1w) / 100, "1w", "12m")
            myNewAa(i).GeoArea = GetMktArea(myAA(i).MktName)
            myNewAa(i).Leverage = myAA(i).Leverage
            myNewAa(i).MktCode = myAA(i).MktCodes
            myNewAa(i).MktName = myAA(i).MktName
            ' PosNum is 1-based, and TtlPos repeats the position count on every row.
            myNewAa(i).PosNum = i + 1
            myNewAa(i).TtlPos = myAA.GetUpperBound(0) + 1
            myNewAa(i).WghSign = myAA(i).WghSigns
            myNewAa(i).WghValue = myAA(i).WghValues
        Next

        SaveAssetAllocation(StrName, myNewAa)


    End Sub

    ''' <summary>
    ''' Clearing the candidate tree removes every sub-allocation, so later saves and calculations
    ''' use only the ListMain rows.
    ''' </summary>
    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles BtnClear.Click

        TreeCanditate.Nodes.Clear()
        lblDivPower.Text = ""

    End Sub

    ''' <summary>
    ''' Shows the expected return and volatility of the combined allocation in two pairs of labels,
    ''' then reruns the suitability check.
    ''' </summary>
    Private Sub btnCalc_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnCalc.Click

        Dim AA() As AssetAllocation
        Dim Ptf As MarkowOpt

        AA = GetAAfromBothTrees()
        Ptf = GetPortfolioRetVol(AA, GetSelectedRefReturn)
        lblNewExpRet.Text = FormatPercent(Ptf.ExpRet12m, 2)
        lblNewExpRetBis.Text = FormatPercent(Ptf.ExpRet12m, 2)
        lblNewExpVol.Text = FormatPercent(Ptf.ExpVol12m, 2)
        lblNewExpVolBis.Text = FormatPercent(Ptf.ExpVol12m, 2)

        PtfSuitability()


    End Sub


End Class
