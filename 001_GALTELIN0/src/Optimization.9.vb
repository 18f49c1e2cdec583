Imports System.Windows.Forms.DataVisualization
Imports EvteRio.Windows.iGridLib
Imports System.Data.OleDb


Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    ' ================================================================================================
    ' ================================================================================================
    Private Sub GridPortfolios_Click(sender As Object, e As EventArgs) Handles GridPortfolios.Click

        ' Handles a click on GridPortfolios. It highlights the chosen portfolio on EFChart,
        ' computes each asset's marginal risk and each asset class's contribution, fills RiskChart
        ' and TreeViewRisk, then lays out GridDetails. Every output is cleared and rebuilt, so
        ' repeated clicks do not pile up points, nodes or rows.
        Dim poptim As PublicStructures.OptimalPortfolios
        ' Set from poptim.NumOfAssets once GetPortfolio has returned. It is the upper bound of
        ' each per-asset loop that follows: the expected-figure lookup, both marginal-risk loops,
        ' the asset-class totals and every drill-down loop in TreeViewRisk. The correlation matrix
        ' and the grid's Select Case read poptim.NumOfAssets directly, not this variable. If the
        ' two ever differed, the matrix and these loops would go out of step.
        Dim numasset As Integer

        ' Row index of the portfolio to load. It comes from CurrentCell, not from the mouse
        ' position. The row read is therefore whichever row holds the current cell when the Click
        ' event is raised, and the column of that cell does not affect which portfolio is loaded.
        Dim rowOpt As Integer
        ' Expected return of the chosen portfolio, in percent units such as 7.46. It feeds three
        ' things below: the SFexpRet label, the first argument to GetPortfolio, and the key that
        ' picks the matching point on the efficient frontier. All three rely on the same parsed
        ' number, so a change to how the grid formats this column affects all of them at once.
        Dim exp_ret_searched As Double
        ' Expected volatility of the chosen portfolio, in percent units. Besides going to
        ' GetPortfolio, it becomes the denominator of every MarginalRisk once divided by 100, so a
        ' grid value of 14.42 divides each sum by 0.1442. It is read from the grid text and not
        ' recomputed from the weights and sigmas used below.
        Dim exp_vol_searched As Double

        ' --- fronte efficiente

        ' --- estrae i valori cliccati nel Grid

        If GridPortfolios.Rows.Count <= 0 Then
            ' With no rows there is nothing to select.
            Exit Sub
        ElseIf GridPortfolios.CurrentCell.RowIndex < 0 Then
            ' A negative RowIndex means the current cell is not on a data row.
            Exit Sub
        End If

        ' Both guards above have passed by now, so rowOpt is a non-negative index of an existing
        ' row. The return and volatility cells read next both come from this one row.
        rowOpt = GridPortfolios.CurrentCell.RowIndex

        ' Return and volatility sit in the third-last and second-last columns as percent text.
        ' Removing "%" lets the implicit String-to-Double conversion succeed, so "7.46%" becomes
        ' 7.46. The conversion follows the current culture's decimal separator, and text that is
        ' not a number raises InvalidCastException. Both values stay in percent units for the rest
        ' of the method.
        exp_ret_searched = Replace(GridPortfolios.Item(GridPortfolios.ColumnCount - 3, rowOpt).Value, "%", "")
        ' Both reads are placed relative to the last column, not at fixed indices. Columns can be
        ' added on the left without affecting them. A column added after the volatility column
        ' would shift both reads onto different cells.
        exp_vol_searched = Replace(GridPortfolios.Item(GridPortfolios.ColumnCount - 2, rowOpt).Value, "%", "")

        ' Back to a fraction for FormatPercent: 7.46 / 100 = 0.0746, shown as "7.5%" with one
        ' decimal.
        SFexpRet.Text = FormatPercent(exp_ret_searched / 100, 1)

        ' GetPortfolio receives the values in percent as parsed, for example 7.46 rather than
        ' 0.0746.
        poptim = GetPortfolio(exp_ret_searched, exp_vol_searched)


        ' ------ evidenzia il portafoglio di interesse sul fronte efficiente
        Dim punto As DataVisualization.Charting.DataPoint
        ' - riporta tutti i punti al loro stato iniziale (rimuove l'evidenziazione della volta precedente)
        For Each punto In EFChart.Series("Frontiera").Points
            ' A white marker is how the previous click's highlighted point is recognised. It gets
            ' SteelBlue and size 7 back, every other point also gets size 7, and all borders return to
            ' width 1. This pass must run before the highlighting pass, or the new selection would
            ' be reset straight away.
            If punto.MarkerColor = Color.White Then
                ' Restoring SteelBlue takes this point out of the White test, so the next click
                ' treats it as an ordinary point. Points that were never highlighted keep whatever
                ' colour they already had, since only White ones are recoloured.
                punto.MarkerColor = Color.SteelBlue
                ' Size 7 is the normal size used in both branches, undoing the size 12 of the
                ' earlier highlight.
                punto.MarkerSize = 7
            Else
                ' Non-white points are also set to 7. After this pass every point has the same
                ' size whatever state it was in before, and only the highlighting pass below
                ' decides which point is enlarged.
                punto.MarkerSize = 7
            End If
            ' This sits outside the If, so it runs for every point. It undoes the border width 3
            ' of any earlier highlight and leaves all points at width 1 before the new selection
            ' is marked.
            punto.MarkerBorderWidth = 1
        Next punto

        ' - evidenzia il punto selezionato
        For Each punto In EFChart.Series("Frontiera").Points
            ' A point matches when its Y value, converted to percent and rounded to 2 decimals,
            ' equals the number parsed from the grid. For example, Y = 0.07456 becomes 7.46 and
            ' matches the text "7.46%". Grid text with another number of decimals, such as "7.5%",
            ' matches no point. Every point sharing the rounded return is highlighted, and if none
            ' matches nothing is.
            If (exp_ret_searched = Math.Round(100 * punto.YValues(0), 2)) Then
                ' White, size 12 and border 3 form the highlight. The reset pass recognises it by
                ' the white colour alone, so any other point coloured White would also be treated
                ' as the previous selection.
                punto.MarkerColor = Color.White
                ' Size 12 against the normal 7. The reset pass puts every point back to 7 on the
                ' next click, so an earlier enlargement never carries over into a new selection.
                punto.MarkerSize = 12
                ' Width 3 against the width 1 restored for all points in the reset pass. Colour,
                ' size and border are set together inside one If, so a matching point always shows
                ' the full highlight.
                punto.MarkerBorderWidth = 3
            End If
        Next punto

        ' ------ costruisce array con allocazione
        ' ------ costruisce array con allocazione
        ' ------ costruisce array con allocazione
        Dim OptPort_assetalloc() As PublicStructures.AssetAllocation
        ' Loop index shared by every later loop: the expected figures, the correlation vector, the
        ' rho matrix, the marginal risk, the class totals and the drill-down children. Each For
        ' statement sets its own start, so no loop depends on the value another one leaves behind.
        Dim i As Integer
        ' Next free slot in OptPort_assetalloc. The twelve blocks below test it and then advance
        ' it, so after the last block it equals the number of slots filled, between 0 and
        ' numasset.
        Dim counter_asset As Integer
        ' numasset drives every later loop. The fixed Code1..Code12 fields mean at most 12 assets
        ' are read.
        numasset = poptim.NumOfAssets



        ' A fresh array each click. With NumOfAssets 0 the range 0 To -1 gives an empty array and
        ' the loops below do nothing.
        ReDim OptPort_assetalloc(0 To (numasset - 1))
        ' Packing starts at slot 0 on every click. A higher starting value would leave the first
        ' slots unfilled, with zero weight and zero sigma.
        counter_asset = 0

        ' Non-empty codes are packed into consecutive slots, so a blank CodeN is skipped rather
        ' than leaving a gap. The counter check stops writing once NumOfAssets slots are full, so
        ' codes beyond that count are ignored. If there are fewer non-empty codes than
        ' NumOfAssets, the trailing slots keep their initial zero weight and add nothing to any
        ' risk total.
        If (poptim.Code1 <> "" And counter_asset <= (numasset - 1)) Then

            ' MktCodes is the key the rest of the method matches on. It is compared with
            ' GetMktCode of each ComboAsset text, copied into Mkt1 and Mkt2 of the rho matrix, and
            ' turned into a display name for the drill-down tree. A code that no ComboAsset row
            ' maps to keeps ExpSigma12m at zero.
            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code1
            ' Weight, sign and leverage are copied unchanged from the Wgh1, Sign1 and Lev1 fields.
            ' Their product w × s × L is the signed, levered weight used in the marginal-risk sum
            ' and in the class totals. For example, 0.25 × -1 × 2 gives -0.5.
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh1
            ' The sign is stored apart from the weight. The risk formulas multiply by it exactly
            ' as given, while the grid further down only tests whether it is above or below zero.
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign1
            ' Leverage scales the weight in every risk product, so Lev 2 on a weight of 0.3 counts
            ' as 0.6 in the sums.
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev1
            ' Class and area are looked up from the market name, so the code is first turned into
            ' a name with GetMktName.
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))

            ' The area comes from the same market name as the class, through a second GetMktName
            ' call on the same code rather than reuse of the first result.
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            ' Advance only after a slot is filled, so the next non-empty code lands in the next
            ' free slot.
            counter_asset += 1
        End If

        ' Second field. If Code1 was blank, counter_asset is still 0 and Code2 goes into slot 0.
        ' With NumOfAssets 1 and Code1 filled, counter_asset is 1 here, the test 1 <= 0 fails, and
        ' Code2 is dropped.
        If (poptim.Code2 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code2
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh2
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign2
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev2
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            counter_asset += 1
        End If

        ' With NumOfAssets 2 and both earlier codes filled, counter_asset is 2 here. The test 2 <=
        ' 1 fails, so Code3 is ignored even when it is filled.
        If (poptim.Code3 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code3
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh3
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign3
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev3
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            counter_asset += 1
        End If

        ' Example of packing: NumOfAssets 3 with Code1 filled, Code2 blank, and Code3 and Code4
        ' filled. Code1 goes to slot 0, Code3 to slot 1 and Code4 to slot 2. Slot order follows
        ' field order with blanks removed, so slot numbers do not match field numbers once a blank
        ' has been skipped.
        If (poptim.Code4 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code4
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh4
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign4
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev4
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            counter_asset += 1
        End If

        ' The blocks run strictly in field order. When more codes are filled than NumOfAssets
        ' allows, the lowest-numbered fields take the slots and the highest-numbered ones are
        ' dropped.
        If (poptim.Code5 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code5
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh5
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign5
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev5
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            counter_asset += 1
        End If

        ' Each filled slot triggers two GetMktName calls, one for the class and one for the area.
        ' With six assets these blocks make twelve such calls.
        If (poptim.Code6 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code6
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh6
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign6
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev6
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            counter_asset += 1
        End If

        ' Every block repeats the same assignments with only the field number changed. A new field
        ' added to the per-asset copy has to be added to all twelve blocks, or slots filled from
        ' the other fields will keep its default.
        If (poptim.Code7 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code7
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh7
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign7
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev7
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            counter_asset += 1
        End If

        ' Eighth field. If the first seven codes were all filled, counter_asset is 7 here, so with
        ' NumOfAssets 8 this block fills the last slot, index 7.
        If (poptim.Code8 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code8
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh8
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign8
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev8
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            counter_asset += 1
        End If

        ' Ninth field. With NumOfAssets 9 and one blank among the first eight codes, counter_asset
        ' is 7 here, and Code9 lands in slot 7 rather than slot 8.
        If (poptim.Code9 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code9
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh9
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign9
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev9
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            counter_asset += 1
        End If

        ' Tenth field. The And test evaluates both comparisons, and the slot index is only used
        ' inside the block, after the bound has been checked.
        If (poptim.Code10 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code10
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh10
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign10
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev10
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            counter_asset += 1
        End If

        ' Eleventh field. It follows the same pattern: Code11 is copied only if it is non-empty
        ' and a slot is still free.
        If (poptim.Code11 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code11
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh11
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign11
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev11
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            counter_asset += 1
        End If

        ' Last of the twelve fields. With NumOfAssets 12 and every code filled, this fills slot
        ' 11. If one earlier code was blank, Code12 lands in slot 10 and slot 11 keeps its default
        ' values.
        If (poptim.Code12 <> "" And counter_asset <= (numasset - 1)) Then

            OptPort_assetalloc(counter_asset).MktCodes = poptim.Code12
            OptPort_assetalloc(counter_asset).WghValues = poptim.Wgh12
            OptPort_assetalloc(counter_asset).WghSigns = poptim.Sign12
            OptPort_assetalloc(counter_asset).Leverage = poptim.Lev12
            OptPort_assetalloc(counter_asset).AssetClass = GetMktClass( _
                                                                    GetMktName( _
                                                                    OptPort_assetalloc(counter_asset).MktCodes))
            OptPort_assetalloc(counter_asset).GeoArea = GetMktArea( _
                                                                GetMktName( _
                                                                OptPort_assetalloc(counter_asset).MktCodes))
            ' After this block, counter_asset holds the number of filled slots. Slots from that
            ' index up to numasset - 1 keep their default field values.
            counter_asset = counter_asset + 1
        End If

        ' - aggancia volatilita' attese e rendimenti attesi
        For i = 0 To (numasset - 1)

            ' Every allocated slot is compared with all twelve input rows. When a row's ComboAsset
            ' text maps to the slot's code, that row's Vol and Ret boxes supply the expected
            ' figures. If two rows map to the same code, the later one wins. If none does,
            ' ExpSigma12m stays zero and the asset adds nothing to any marginal risk.
            If (GetMktCode(ComboAsset1.Text) = OptPort_assetalloc(i).MktCodes) Then
                ' The Vol box holds percent text, so "15%" becomes 0.15 before
                ' SigmaBasedChangedIID is applied with "1w" and "1y". The Ret box goes through the
                ' same percent-to-fraction step but no rescaling.
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol1.Text, "%", "") / 100, "1w", "1y")
                ' Ret1 text "8%" gives 0.08. Text without a percent sign passes through Replace
                ' unchanged, so "8" and "8%" give the same value. When this row matches, an empty
                ' or non-numeric Ret1 or Vol1 box raises InvalidCastException, because the
                ' String-to-Double conversion happens at the division.
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret1.Text, "%", "") / 100
            End If

            ' Row 2 is tested even when row 1 has already matched this slot, because the tests are
            ' separate Ifs, not ElseIf. GetMktCode runs once per row for every slot, so with 5
            ' slots this loop makes 60 such calls.
            If (GetMktCode(ComboAsset2.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol2.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret2.Text, "%", "") / 100
            End If

            ' Vol3 text "12%" becomes 0.12 before SigmaBasedChangedIID is applied, the same path
            ' as every other row.
            If (GetMktCode(ComboAsset3.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol3.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret3.Text, "%", "") / 100
            End If

            ' Sigma and return for a slot are always taken from the same row. A later matching row
            ' replaces both values at once, so the pair stays consistent.
            If (GetMktCode(ComboAsset4.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol4.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret4.Text, "%", "") / 100
            End If

            If (GetMktCode(ComboAsset5.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol5.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret5.Text, "%", "") / 100
            End If

            If (GetMktCode(ComboAsset6.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol6.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret6.Text, "%", "") / 100
            End If

            ' The order of rows 1 to 12 matters only when two combos map to the same code.
            ' Otherwise at most one of the twelve tests is true for a slot.
            If (GetMktCode(ComboAsset7.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol7.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret7.Text, "%", "") / 100
            End If

            If (GetMktCode(ComboAsset8.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol8.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret8.Text, "%", "") / 100
            End If

            If (GetMktCode(ComboAsset9.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol9.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret9.Text, "%", "") / 100
            End If

            If (GetMktCode(ComboAsset10.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol10.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret10.Text, "%", "") / 100
            End If

            If (GetMktCode(ComboAsset11.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol11.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret11.Text, "%", "") / 100
            End If

            ' Twelfth row, and the last test for the slot, so a match here overrides any earlier
            ' one. After the loop, each slot's ExpSigma12m comes from its last matching row or is
            ' still zero.
            If (GetMktCode(ComboAsset12.Text) = OptPort_assetalloc(i).MktCodes) Then
                OptPort_assetalloc(i).ExpSigma12m = SigmaBasedChangedIID( _
                                                                Replace(Vol12.Text, "%", "") / 100, "1w", "1y")
                OptPort_assetalloc(i).ExpRet12m = Replace(Ret12.Text, "%", "") / 100
            End If
        Next


        ' --- calcola contributo relativo al risc, per ogni asset  (contributo proporzionale)
        ' --- calcola contributo relativo al risc, per ogni asset  (contributo proporzionale)
        ' --- contributo proporzionale alla correlazione e alla settoriale

        ' carica array con le correlazioni 
        Dim j As Integer
        ' Row count of DataGridRho, which is the number of market pairs handed to
        ' GetRhoCoefficient. With 3 rows, rhovector gets indices 0 to 2.
        Dim numcorr As Double
        ' Square table with one cell for each ordered pair of slots. Four assets give 16 cells,
        ' including the 4 on the diagonal.
        Dim rhoMatrix(,) As PublicStructures.RhoPairs
        ' Flat list of pairs in DataGridRho's row order. The whole list is passed to every
        ' GetRhoCoefficient call below.
        Dim rhovector() As PublicStructures.RhoPairs

        ' numcorr holds a row count although declared Double. It is used only as a loop and array
        ' bound.
        numcorr = DataGridRho.Rows.Count
        ' Sized by NumOfAssets, the same count as numasset, so indices line up with
        ' OptPort_assetalloc.
        ReDim rhoMatrix(0 To (poptim.NumOfAssets - 1), 0 To (poptim.NumOfAssets - 1))
        ' An empty DataGridRho gives an empty vector, and every lookup then runs against no pairs.
        ReDim rhovector(0 To (numcorr - 1))


        ' Copies every row from index 0 to Rows.Count - 1, with no filter on the market or rho
        ' columns. rhovector(i) always mirrors DataGridRho row i.
        For i = 0 To (numcorr - 1)
            ' Columns 0, 2 and 4 hold the first market, the second market and rho. The other
            ' columns are not read.
            rhovector(i).Mkt1 = DataGridRho.Rows(i).Cells(0).Value
            rhovector(i).Mkt2 = DataGridRho.Rows(i).Cells(2).Value
            rhovector(i).Rho = DataGridRho.Rows(i).Cells(4).Value
        Next


        ' carica le correlazioni in matrice
        For i = 0 To (poptim.NumOfAssets - 1)
            ' Both loops cover the full range, so with 12 assets GetRhoCoefficient is called 144
            ' times, once for each ordered pair, not only for one triangle of the matrix.
            For j = 0 To (poptim.NumOfAssets - 1)
                ' Both orders, (i, j) and (j, i), are looked up separately, so the matrix depends
                ' on how GetRhoCoefficient treats reversed pairs in rhovector. The diagonal uses
                ' whatever it returns for a market paired with itself.
                rhoMatrix(i, j).Mkt1 = OptPort_assetalloc(i).MktCodes
                rhoMatrix(i, j).Mkt2 = OptPort_assetalloc(j).MktCodes
                ' Mkt1 and Mkt2 are stored in the cell first and then read back as the arguments
                ' of the call. Only the Rho field is read later, by the marginal-risk loop.
                rhoMatrix(i, j).Rho = GetRhoCoefficient(rhoMatrix(i, j).Mkt1, rhoMatrix(i, j).Mkt2, rhovector)
            Next
        Next

        ' Each pass fills MarginalRisk for one asset. It needs the complete rhoMatrix and every
        ' slot's sigma, weight, sign and leverage, which is why it comes after both the allocation
        ' blocks and the matrix loop.
        For i = 0 To (numasset - 1)
            ' In the two-asset example, and assuming GetRhoCoefficient returns 1 for a market
            ' paired with itself, the j = i term for the first asset adds 0.20 × 0.20 × 0.6 =
            ' 0.024. The cross term adds 0.20 × 0.10 × 0.4 × 0.5 = 0.004, giving the sum 0.028
            ' that is then divided by 0.1442. An asset whose own sigma is zero gets a marginal
            ' risk of zero, whatever its weight.
            For j = 0 To (numasset - 1)
                ' Marginal risk of asset i is sigma_i times the sum over j of sigma_j times j's
                ' weight, sign and leverage times rho(i, j). Weight, sign and leverage of j enter
                ' together, so a short position (negative sign) lowers the marginal risk of assets
                ' it is positively correlated with. The += relies on MarginalRisk starting at
                ' zero, which holds because the array is re-dimensioned on every click.
                OptPort_assetalloc(i).MarginalRisk += (OptPort_assetalloc(i).ExpSigma12m _
                                                                                * OptPort_assetalloc(j).ExpSigma12m _
                                                                                * OptPort_assetalloc(j).WghValues _
                                                                                * OptPort_assetalloc(j).WghSigns _
                                                                                * OptPort_assetalloc(j).Leverage _
                                                                                * rhoMatrix(i, j).Rho)
            Next
            ' Dividing by the portfolio volatility, turned from percent text back into a fraction,
            ' gives the marginal risk per unit of weight. Take two long assets at leverage 1,
            ' weights 0.6 and 0.4, sigmas 0.20 and 0.10, rho 0.5. Portfolio vol = sqrt(0.0208) ≈
            ' 0.1442. MR1 = 0.20 × (0.12 + 0.02) / 0.1442 ≈ 0.1942 and MR2 = 0.10 × (0.06 + 0.04)
            ' / 0.1442 ≈ 0.0693. A volatility of zero makes this Double division yield Infinity or
            ' NaN rather than raising an error.
            OptPort_assetalloc(i).MarginalRisk = OptPort_assetalloc(i).MarginalRisk / (exp_vol_searched / 100)
        Next


        ' ------ contributo di asset class
        ' ------ contributo di asset class
        ' ------ contributo di asset class
        Dim equity_risk As Double
        ' Each class total is a local Double, so it starts at zero on every click and needs no
        ' reset. These seven totals are the only inputs to RiskChart and to the parent nodes of
        ' TreeViewRisk.
        Dim debt_risk As Double
        Dim liq_risk As Double
        Dim comdty_risk As Double
        Dim privequity_risk As Double
        Dim realest_risk As Double
        Dim other_risk As Double

        ' Each class total adds MarginalRisk × weight × sign × leverage per asset. In the
        ' two-asset example, 0.6 × 0.1942 ≈ 0.1165 and 0.4 × 0.0693 ≈ 0.0277 sum to 0.1442, the
        ' portfolio volatility. The totals add up to the volatility divided by only when that
        ' figure agrees with the sigmas, weights and correlations used here. Short positions can
        ' give negative contributions.
        For i = 0 To (numasset - 1)
            ' Class names must equal GetMktClass's text exactly, including case and the spaces in
            ' "Private Equity" and "Real Estate". Any other text falls to Case Else and is summed
            ' into other_risk. That includes the unset class of an unfilled slot, which adds zero
            ' there.
            Select Case OptPort_assetalloc(i).AssetClass
                ' Every slot falls into exactly one Case. Adding the seven totals therefore gives
                ' the same figure as adding w × s × L × MarginalRisk over all slots.
                Case "Equity"
                    equity_risk += (OptPort_assetalloc(i).MarginalRisk _
                                                        * OptPort_assetalloc(i).WghValues _
                                                        * OptPort_assetalloc(i).WghSigns _
                                                        * OptPort_assetalloc(i).Leverage)
                ' Example: a long debt asset with weight 0.3, leverage 1 and MarginalRisk 0.05
                ' adds 0.015 to debt_risk.
                Case "Debt"
                    debt_risk += (OptPort_assetalloc(i).MarginalRisk _
                                                        * OptPort_assetalloc(i).WghValues _
                                                        * OptPort_assetalloc(i).WghSigns _
                                                        * OptPort_assetalloc(i).Leverage)
                ' A liquidity asset whose sigma is 0 has MarginalRisk 0 whatever its weight, so it
                ' adds 0 here. If it is the only liquidity asset, liq_risk stays 0 and Liquidity
                ' gets neither a chart point nor a tree node.
                Case "Liquidity"
                    liq_risk += (OptPort_assetalloc(i).MarginalRisk _
                                                        * OptPort_assetalloc(i).WghValues _
                                                        * OptPort_assetalloc(i).WghSigns _
                                                        * OptPort_assetalloc(i).Leverage)
                ' Example: a short commodity position with sign -1, weight 0.1, leverage 2 and
                ' MarginalRisk 0.08 adds -0.016, which lowers comdty_risk.
                Case "Commodities"
                    comdty_risk += (OptPort_assetalloc(i).MarginalRisk _
                                                        * OptPort_assetalloc(i).WghValues _
                                                        * OptPort_assetalloc(i).WghSigns _
                                                        * OptPort_assetalloc(i).Leverage)
                ' The Case text "Private Equity" is the same text the tree's child filter uses
                ' further down. Children listed under that node are therefore exactly the assets
                ' summed here.
                Case "Private Equity"
                    privequity_risk += (OptPort_assetalloc(i).MarginalRisk _
                                                        * OptPort_assetalloc(i).WghValues _
                                                        * OptPort_assetalloc(i).WghSigns _
                                                        * OptPort_assetalloc(i).Leverage)
                ' "Real Estate" is matched the same way, with the same text used by the tree
                ' filter below.
                Case "Real Estate"
                    realest_risk += (OptPort_assetalloc(i).MarginalRisk _
                                                        * OptPort_assetalloc(i).WghValues _
                                                        * OptPort_assetalloc(i).WghSigns _
                                                        * OptPort_assetalloc(i).Leverage)
                ' Catches every class text not named in the six cases above. The tree's Other
                ' branch uses the same six exclusions, so its children are exactly the assets
                ' summed into other_risk.
                Case Else
                    other_risk += (OptPort_assetalloc(i).MarginalRisk _
                                                        * OptPort_assetalloc(i).WghValues _
                                                        * OptPort_assetalloc(i).WghSigns _
                                                        * OptPort_assetalloc(i).Leverage)
            End Select
        Next

        ' Everything in this block works on RiskChart's series collection. Other chart settings
        ' are not touched here.
        With Me.RiskChart
            ' Clearing and re-adding leaves exactly one series, "MarginalRisk", so the points
            ' below never mix with the previous click's.
            .Series.Clear()
            ' The series is created empty. Its name is how sr finds it on the next line.
            .Series.Add("MarginalRisk")
            ' sr is the same series as Series.Item(0) used further down. Points added through sr
            ' and the chart type and label format set through Item(0) all apply to this one
            ' series.
            Dim sr As Charting.Series = .Series.Item("MarginalRisk")
            ' A class is left out only when its total is exactly zero. Negative totals from short
            ' positions are still added as points.
            If (equity_risk = 0) Then
            Else
                ' AddXY with a string X value makes the class name a category label and the class
                ' total the Y value. Points appear in the order added, Equity first and Other
                ' last, with zero classes skipped.
                sr.Points.AddXY("Equity", equity_risk)
            End If

            If (debt_risk = 0) Then
            Else
                sr.Points.AddXY("Debt", debt_risk)
            End If

            If (liq_risk = 0) Then
            Else
                sr.Points.AddXY("Liquidity", liq_risk)
            End If

            If (comdty_risk = 0) Then
            Else
                ' The chart uses short labels, "Comdty", "PrivEqty" and "RealEst.", while the Case
                ' texts and tree labels use longer names. Renaming one set does not change the
                ' other.
                sr.Points.AddXY("Comdty", comdty_risk)
            End If

            If (privequity_risk = 0) Then
            Else
                sr.Points.AddXY("PrivEqty", privequity_risk)
            End If

            If (realest_risk = 0) Then
            Else
                sr.Points.AddXY("RealEst.", realest_risk)
            End If

            If (other_risk = 0) Then
            Else
                sr.Points.AddXY("Other", other_risk)
            End If

            ' Item(0) is the series added above, since the collection was cleared first.
            .Series.Item(0).ChartType = Charting.SeriesChartType.Doughnut
            ' Shows each point's Y value on its slice. LabelFormat below turns that value into a
            ' percent.
            .Series.Item(0).IsValueShownAsLabel = True
            ' "{0.0%}" multiplies by 100, so 0.1165 shows as "11.7%". Labels give each class's
            ' contribution in volatility units, not its share of the whole, while slice sizes stay
            ' proportional.
            .Series.Item(0).LabelFormat = "{0.0%}"

        End With


        ' ------ comodita' drill down
        ' ------ comodita' drill down
        ' ------ comodita' drill down

        Dim asscl As Integer
        ' asscl counts the top-level nodes added so far, so Nodes(asscl) is always the node just
        ' created. It advances only inside a block that added a node, which keeps children under
        ' the right parent when zero-total classes are skipped. The blocks must keep the same
        ' order as their increments.
        TreeViewRisk.Nodes.Clear()
        ' Reset together with the tree clear above, so index 0 refers to the first class node
        ' created in this click.
        asscl = 0

        ' The parent node pairs the class total, as a percent with two decimals, with the class
        ' label, for example "11.65% Equity". As in the chart, a class whose total is exactly zero
        ' gets no node.
        If (equity_risk <> 0) Then
            ' Nodes.Add appends at the end of the collection. That is why Nodes(asscl) reaches the
            ' node just created and not an earlier one.
            TreeViewRisk.Nodes.Add(FormatPercent(equity_risk, 2) _
                            & " Equity")

            ' Children are added in slot order, so within a class the assets appear in the packing
            ' order of Code1 to Code12 with blanks skipped.
            For i = 0 To (numasset - 1)

                ' Uses the same "Equity" text as the Case above, so the children listed are
                ' exactly the assets summed into equity_risk.
                If (OptPort_assetalloc(i).AssetClass = "Equity") Then
                    ' Child text repeats the per-asset product used for the class total, so a
                    ' class's children add up to its parent figure apart from rounding. An asset
                    ' with zero contribution is still listed when its class total is nonzero.
                    TreeViewRisk.Nodes(asscl).Nodes.Add( _
                                    FormatPercent((OptPort_assetalloc(i).MarginalRisk * OptPort_assetalloc(i).WghValues _
                                    * OptPort_assetalloc(i).WghSigns _
                                    * OptPort_assetalloc(i).Leverage), 2) _
                                    & " " & GetMktName(OptPort_assetalloc(i).MktCodes))
                End If
            Next
            ' Example: if equity_risk is 0 and both debt_risk and liq_risk are nonzero, Equity
            ' gets no node and asscl stays 0. Debt becomes Nodes(0), and after its increment
            ' Liquidity becomes Nodes(1).
            asscl += 1
        End If

        ' The Debt node is Nodes(0) when Equity had no node and Nodes(1) otherwise. asscl already
        ' holds the right index in both cases.
        If (debt_risk <> 0) Then
            TreeViewRisk.Nodes.Add(FormatPercent(debt_risk, 2) _
                            & " Debt")

            For i = 0 To (numasset - 1)

                If (OptPort_assetalloc(i).AssetClass = "Debt") Then
                    TreeViewRisk.Nodes(asscl).Nodes.Add( _
                                    FormatPercent((OptPort_assetalloc(i).MarginalRisk * OptPort_assetalloc(i).WghValues _
                                    * OptPort_assetalloc(i).WghSigns _
                                    * OptPort_assetalloc(i).Leverage), 2) _
                                    & " " & GetMktName(OptPort_assetalloc(i).MktCodes))
                End If
            Next
            asscl += 1
        End If

        ' Liquidity follows the same pattern: its children are the slots whose class text is
        ' exactly "Liquidity".
        If (liq_risk <> 0) Then
            TreeViewRisk.Nodes.Add(FormatPercent(liq_risk, 2) _
                            & " Liquidity")

            For i = 0 To (numasset - 1)

                If (OptPort_assetalloc(i).AssetClass = "Liquidity") Then
                    TreeViewRisk.Nodes(asscl).Nodes.Add( _
                                    FormatPercent((OptPort_assetalloc(i).MarginalRisk * OptPort_assetalloc(i).WghValues _
                                    * OptPort_assetalloc(i).WghSigns _
                                    * OptPort_assetalloc(i).Leverage), 2) _
                                    & " " & GetMktName(OptPort_assetalloc(i).MktCodes))
                End If
            Next
            asscl += 1
        End If

        ' The parent label "Commodities" is the full class text, while the chart shows "Comdty"
        ' for the same total.
        If (comdty_risk <> 0) Then
            TreeViewRisk.Nodes.Add(FormatPercent(comdty_risk, 2) _
                            & " Commodities")

            For i = 0 To (numasset - 1)

                If (OptPort_assetalloc(i).AssetClass = "Commodities") Then
                    TreeViewRisk.Nodes(asscl).Nodes.Add( _
                                    FormatPercent((OptPort_assetalloc(i).MarginalRisk * OptPort_assetalloc(i).WghValues _
                                    * OptPort_assetalloc(i).WghSigns _
                                    * OptPort_assetalloc(i).Leverage), 2) _
                                    & " " & GetMktName(OptPort_assetalloc(i).MktCodes))
                End If
            Next
            asscl += 1
        End If

        If (privequity_risk <> 0) Then
            ' The parent text reads "Private equity" with a lower-case e, while the child filter
            ' below matches "Private Equity". Only the filter decides which assets are listed.
            TreeViewRisk.Nodes.Add(FormatPercent(privequity_risk, 2) _
                            & " Private equity")

            For i = 0 To (numasset - 1)

                If (OptPort_assetalloc(i).AssetClass = "Private Equity") Then
                    TreeViewRisk.Nodes(asscl).Nodes.Add( _
                                    FormatPercent((OptPort_assetalloc(i).MarginalRisk * OptPort_assetalloc(i).WghValues _
                                    * OptPort_assetalloc(i).WghSigns _
                                    * OptPort_assetalloc(i).Leverage), 2) _
                                    & " " & GetMktName(OptPort_assetalloc(i).MktCodes))
                End If
            Next
            asscl += 1
        End If

        ' The parent label is "Real estate", and the filter below matches "Real Estate". Only the
        ' filter affects which children appear.
        If (realest_risk <> 0) Then
            TreeViewRisk.Nodes.Add(FormatPercent(realest_risk, 2) _
                            & " Real estate")

            For i = 0 To (numasset - 1)

                If (OptPort_assetalloc(i).AssetClass = "Real Estate") Then
                    TreeViewRisk.Nodes(asscl).Nodes.Add( _
                                    FormatPercent((OptPort_assetalloc(i).MarginalRisk * OptPort_assetalloc(i).WghValues _
                                    * OptPort_assetalloc(i).WghSigns _
                                    * OptPort_assetalloc(i).Leverage), 2) _
                                    & " " & GetMktName(OptPort_assetalloc(i).MktCodes))
                End If
            Next
            asscl += 1
        End If

        ' Other is built last, so when every class is nonzero its node is Nodes(6).
        If (other_risk <> 0) Then
            TreeViewRisk.Nodes.Add(FormatPercent(other_risk, 2) _
                            & " Other")

            For i = 0 To (numasset - 1)

                ' Every asset outside the six named classes is listed here, as other_risk sums them.
                If Not OptPort_assetalloc(i).AssetClass = "Equity" AndAlso Not OptPort_assetalloc(i).AssetClass = "Debt" AndAlso Not OptPort_assetalloc(i).AssetClass = "Liquidity" AndAlso Not OptPort_assetalloc(i).AssetClass = "Commodities" AndAlso Not OptPort_assetalloc(i).AssetClass = "Private Equity" AndAlso Not OptPort_assetalloc(i).AssetClass = "Real Estate" Then
                    ' Example: MarginalRisk 0.05, weight 0.2, sign 1 and leverage 1 give 0.01,
                    ' shown as "1.00% " followed by the market name.
                    TreeViewRisk.Nodes(asscl).Nodes.Add( _
                                    FormatPercent((OptPort_assetalloc(i).MarginalRisk * OptPort_assetalloc(i).WghValues _
                                    * OptPort_assetalloc(i).WghSigns _
                                    * OptPort_assetalloc(i).Leverage), 2) _
                                    & " " & GetMktName(OptPort_assetalloc(i).MktCodes))
                End If
            Next
            ' After this last increment, asscl equals the number of class nodes in TreeViewRisk,
            ' between 0 and 7.
            asscl += 1
        End If

        ' ------ costruisce griglia allocazione
        ' ------ costruisce griglia allocazione
        ' ------ costruisce griglia allocazione
        Dim idx As Integer
        ' The rows are cleared so indices restart at 0. Each hand-set idx must equal the index
        ' Rows.Add just created, so header rows and asset rows must be added in exactly this
        ' order.
        With Me.GridDetails
            ' Clearing first means Rows.Add returns indices 0, 1, 2 and so on in order. The
            ' hand-set idx values below depend on that.
            .Rows.Clear()

            ' prima riga: rendimento e vola attesi
            idx = 0
            ' Rows 0 and 1 hold the portfolio summary. Item takes the column first, then the row.
            .Rows.Add()
            ' The label cells of the summary rows are styled like headers: SteelBlue background,
            ' white text and right alignment, set cell by cell so only these cells change.
            .Item(0, idx).Value = "1y ExpReturn"
            .Item(0, idx).Style.BackColor = Color.SteelBlue
            .Item(0, idx).Style.ForeColor = Color.White
            .Item(0, idx).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Ret1y and Vol1y are fractions, since FormatPercent multiplies by 100.
            .Item(1, idx).Value = FormatPercent(poptim.Ret1y, 2)
            .Item(2, idx).Value = "Return/volatility"
            .Item(2, idx).Style.BackColor = Color.SteelBlue
            .Item(2, idx).Style.ForeColor = Color.White
            .Item(2, idx).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Ret_Vol is a plain ratio, shown as a number rounded to 2 decimals rather than a
            ' percent.
            .Item(3, idx).Value = Math.Round(poptim.Ret_Vol, 2)
            ' Summary rows are 16 pixels high, slightly lower than the 18 used for the header and
            ' asset rows.
            .Rows(0).Height = 16

            idx = 1
            .Rows.Add()
            ' Row 1 fills only columns 0 and 1; columns 2 and 3 stay empty.
            .Item(0, idx).Value = "1y Expected Volatility"
            .Item(0, idx).Style.BackColor = Color.SteelBlue
            .Item(0, idx).Style.ForeColor = Color.White
            .Item(0, idx).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ' A Vol1y of 0.1442 shows as "14.42%". The value comes from poptim, not from the grid
            ' text parsed at the top.
            .Item(1, idx).Value = FormatPercent(poptim.Vol1y, 2)
            .Rows(1).Height = 16

            idx = 2
            .Rows.Add()
            ' Row 2 is a 4-pixel spacer between the summary and the allocation table.
            .Rows(idx).Height = 4

            ' The header names the four columns filled for each asset row below: market name,
            ' unsigned weight, long or short with leverage, and signed levered exposure.
            idx = 3
            .Rows.Add()
            ' Row 3 is the column header of the allocation table.
            .Item(0, idx).Value = "Market Name"
            .Item(1, idx).Value = "Weight"
            .Item(2, idx).Value = "Position"
            .Item(3, idx).Value = "Exposure"
            ' Header cells are styled one at a time with a DarkGreen background and white text, so
            ' the style applies to row 3 only.
            .Item(0, idx).Style.BackColor = Color.DarkGreen
            .Item(1, idx).Style.BackColor = Color.DarkGreen
            .Item(2, idx).Style.BackColor = Color.DarkGreen
            .Item(3, idx).Style.BackColor = Color.DarkGreen
            .Item(0, idx).Style.ForeColor = Color.White
            .Item(1, idx).Style.ForeColor = Color.White
            .Item(2, idx).Style.ForeColor = Color.White
            .Item(3, idx).Style.ForeColor = Color.White
            .Rows(3).Height = 18

            idx = 4
            .Rows.Add()
            ' Only the background colour is set on this row; it carries no text.
            .Item(0, idx).Style.BackColor = Color.DarkGray
            .Item(1, idx).Style.BackColor = Color.DarkGray
            .Item(2, idx).Style.BackColor = Color.DarkGray
            .Item(3, idx).Style.BackColor = Color.DarkGray
            ' Row 4 is a 2-pixel dark grey rule under the header.
            .Rows(4).Height = 2


            ' prima posizione
            Select Case poptim.NumOfAssets

                ' Asset rows start at index 5, with asset k on row 4 + k, and every even-numbered
                ' asset row gets a WhiteSmoke background. Counts outside 2 to 12, including 0 and
                ' 1, add no asset rows and leave only the five header rows. These rows read
                ' Code1..CodeN directly rather than the packed array, so a blank code among the
                ' first N fields still produces a row here.
                Case 2
                    ' --2

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 2 the grid ends at index 6: five fixed rows and two asset
                    ' rows, seven rows in all.
                    .Rows.Add()
                    ' Column 0 shows the market name looked up from the code, for display only;
                    ' the code itself is not shown.
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    ' Weight is shown with one decimal, without sign or leverage, so 0.25 reads
                    ' "25.0%" for both long and short positions.
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    ' A sign above zero shows "Long" in green and below zero "Short" in red. A
                    ' sign of exactly zero leaves the Position cell empty. Leverage is
                    ' concatenated with its default text conversion, so 2 gives "Long (2 x di
                    ' leva)".
                    If (poptim.Sign1 > 0) Then
                        ' The two sign tests are separate Ifs, not If/Else. Exactly one of them
                        ' applies for a nonzero sign, and neither applies for zero.
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        ' Red text is set on the Position cell only. The Exposure cell, which also
                        ' carries the sign, keeps the default colour.
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    ' Exposure is weight × leverage × sign. A weight of 0.25 held short at 2x
                    ' leverage gives -0.5 before formatting with one decimal.
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    ' Each row's height is set after it is added, as rows are sized one by one.
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    ' Only BackColor is set on the row's default style. The green or red text set
                    ' on the Position cell stays as it is.
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' ------2

                Case 3
                    ' --3 

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 3 the grid ends at index 7, eight rows in all. Asset 3 on
                    ' row 7 has no stripe.
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    If (poptim.Sign1 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 3
                    idx = 7
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code3)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh3, 1)
                    If (poptim.Sign3 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign3 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh3 * poptim.Lev3 * poptim.Sign3, 1)
                    .Rows(7).Height = 18
                    ' ------3

                Case 4
                    ' --4

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 4 the asset rows are indices 5 to 8, nine rows in all, with
                    ' rows 6 and 8 striped.
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    If (poptim.Sign1 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 3
                    idx = 7
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code3)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh3, 1)
                    If (poptim.Sign3 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign3 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh3 * poptim.Lev3 * poptim.Sign3, 1)
                    .Rows(7).Height = 18

                    ' riga: asset 4
                    idx = 8
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code4)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh4, 1)
                    If (poptim.Sign4 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign4 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh4 * poptim.Lev4 * poptim.Sign4, 1)
                    .Rows(8).Height = 18
                    .Rows(8).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' --4

                Case 5 ' 5 Asset

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 5 the grid ends at index 9, ten rows in all.
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    If (poptim.Sign1 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 3
                    idx = 7
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code3)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh3, 1)
                    If (poptim.Sign3 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign3 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh3 * poptim.Lev3 * poptim.Sign3, 1)
                    .Rows(7).Height = 18

                    ' riga: asset 4
                    idx = 8
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code4)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh4, 1)
                    If (poptim.Sign4 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign4 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh4 * poptim.Lev4 * poptim.Sign4, 1)
                    .Rows(8).Height = 18
                    .Rows(8).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 5
                    idx = 9
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code5)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh5, 1)
                    If (poptim.Sign5 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign5 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh5 * poptim.Lev5 * poptim.Sign5, 1)
                    .Rows(9).Height = 18

                ' Each case repeats the rows of the smaller cases and adds one more. A change to
                ' the layout of one asset row has to be made in every case.
                Case 6 ' 6 Asset

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 6 the grid ends at index 10, eleven rows in all, with rows
                    ' 6, 8 and 10 striped.
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    If (poptim.Sign1 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 3
                    idx = 7
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code3)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh3, 1)
                    If (poptim.Sign3 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign3 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh3 * poptim.Lev3 * poptim.Sign3, 1)
                    .Rows(7).Height = 18

                    ' riga: asset 4
                    idx = 8
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code4)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh4, 1)
                    If (poptim.Sign4 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign4 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh4 * poptim.Lev4 * poptim.Sign4, 1)
                    .Rows(8).Height = 18
                    .Rows(8).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 5
                    idx = 9
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code5)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh5, 1)
                    If (poptim.Sign5 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign5 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh5 * poptim.Lev5 * poptim.Sign5, 1)
                    .Rows(9).Height = 18

                    ' riga: asset 6
                    idx = 10
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code6)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh6, 1)
                    If (poptim.Sign6 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign6 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    ' Example: Wgh6 0.3, Lev6 1.5 and Sign6 -1 show as "30.0%" in the Weight
                    ' column and "-45.0%" in the Exposure column.
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh6 * poptim.Lev6 * poptim.Sign6, 1)
                    .Rows(10).Height = 18
                    .Rows(10).DefaultCellStyle.BackColor = Color.WhiteSmoke

                Case 7 ' 7 Asset

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 7 the grid ends at index 11, twelve rows in all.
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    If (poptim.Sign1 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 3
                    idx = 7
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code3)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh3, 1)
                    If (poptim.Sign3 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign3 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh3 * poptim.Lev3 * poptim.Sign3, 1)
                    .Rows(7).Height = 18

                    ' riga: asset 4
                    idx = 8
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code4)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh4, 1)
                    If (poptim.Sign4 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign4 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh4 * poptim.Lev4 * poptim.Sign4, 1)
                    .Rows(8).Height = 18
                    .Rows(8).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 5
                    idx = 9
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code5)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh5, 1)
                    If (poptim.Sign5 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign5 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh5 * poptim.Lev5 * poptim.Sign5, 1)
                    .Rows(9).Height = 18

                    ' riga: asset 6
                    idx = 10
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code6)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh6, 1)
                    If (poptim.Sign6 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign6 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh6 * poptim.Lev6 * poptim.Sign6, 1)
                    .Rows(10).Height = 18
                    .Rows(10).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 7
                    idx = 11
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code7)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh7, 1)
                    If (poptim.Sign7 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign7 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh7 * poptim.Lev7 * poptim.Sign7, 1)
                    .Rows(11).Height = 18

                Case 8 ' 8 Asset

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 8 the grid ends at index 12, thirteen rows in all, with
                    ' four striped rows.
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    If (poptim.Sign1 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 3
                    idx = 7
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code3)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh3, 1)
                    If (poptim.Sign3 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign3 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh3 * poptim.Lev3 * poptim.Sign3, 1)
                    .Rows(7).Height = 18

                    ' riga: asset 4
                    idx = 8
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code4)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh4, 1)
                    If (poptim.Sign4 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign4 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh4 * poptim.Lev4 * poptim.Sign4, 1)
                    .Rows(8).Height = 18
                    .Rows(8).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 5
                    idx = 9
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code5)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh5, 1)
                    If (poptim.Sign5 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign5 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh5 * poptim.Lev5 * poptim.Sign5, 1)
                    .Rows(9).Height = 18

                    ' riga: asset 6
                    idx = 10
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code6)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh6, 1)
                    If (poptim.Sign6 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign6 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh6 * poptim.Lev6 * poptim.Sign6, 1)
                    .Rows(10).Height = 18
                    .Rows(10).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 7
                    idx = 11
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code7)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh7, 1)
                    If (poptim.Sign7 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign7 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh7 * poptim.Lev7 * poptim.Sign7, 1)
                    .Rows(11).Height = 18

                    ' riga: asset 8
                    idx = 12
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code8)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh8, 1)
                    If (poptim.Sign8 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev8 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign8 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev8 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh8 * poptim.Lev8 * poptim.Sign8, 1)
                    .Rows(12).Height = 18
                    .Rows(12).DefaultCellStyle.BackColor = Color.WhiteSmoke

                Case 9 ' 9 Asset

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 9 the grid ends at index 13, fourteen rows in all.
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    If (poptim.Sign1 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 3
                    idx = 7
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code3)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh3, 1)
                    If (poptim.Sign3 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign3 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh3 * poptim.Lev3 * poptim.Sign3, 1)
                    .Rows(7).Height = 18

                    ' riga: asset 4
                    idx = 8
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code4)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh4, 1)
                    If (poptim.Sign4 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign4 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh4 * poptim.Lev4 * poptim.Sign4, 1)
                    .Rows(8).Height = 18
                    .Rows(8).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 5
                    idx = 9
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code5)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh5, 1)
                    If (poptim.Sign5 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign5 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh5 * poptim.Lev5 * poptim.Sign5, 1)
                    .Rows(9).Height = 18

                    ' riga: asset 6
                    idx = 10
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code6)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh6, 1)
                    If (poptim.Sign6 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign6 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh6 * poptim.Lev6 * poptim.Sign6, 1)
                    .Rows(10).Height = 18
                    .Rows(10).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 7
                    idx = 11
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code7)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh7, 1)
                    If (poptim.Sign7 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign7 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh7 * poptim.Lev7 * poptim.Sign7, 1)
                    .Rows(11).Height = 18

                    ' riga: asset 8
                    idx = 12
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code8)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh8, 1)
                    If (poptim.Sign8 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev8 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign8 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev8 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh8 * poptim.Lev8 * poptim.Sign8, 1)
                    .Rows(12).Height = 18
                    .Rows(12).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 9
                    idx = 13
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code9)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh9, 1)
                    If (poptim.Sign9 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev9 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign9 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev9 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh9 * poptim.Lev9 * poptim.Sign9, 1)
                    .Rows(13).Height = 18

                Case 10 ' 10 Asset

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 10 the grid ends at index 14, fifteen rows in all, with
                    ' rows 6 to 14 striped on even indices.
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    If (poptim.Sign1 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 3
                    idx = 7
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code3)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh3, 1)
                    If (poptim.Sign3 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign3 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh3 * poptim.Lev3 * poptim.Sign3, 1)
                    .Rows(7).Height = 18

                    ' riga: asset 4
                    idx = 8
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code4)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh4, 1)
                    If (poptim.Sign4 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign4 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh4 * poptim.Lev4 * poptim.Sign4, 1)
                    .Rows(8).Height = 18
                    .Rows(8).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 5
                    idx = 9
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code5)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh5, 1)
                    If (poptim.Sign5 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign5 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh5 * poptim.Lev5 * poptim.Sign5, 1)
                    .Rows(9).Height = 18

                    ' riga: asset 6
                    idx = 10
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code6)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh6, 1)
                    If (poptim.Sign6 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign6 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh6 * poptim.Lev6 * poptim.Sign6, 1)
                    .Rows(10).Height = 18
                    .Rows(10).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 7
                    idx = 11
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code7)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh7, 1)
                    If (poptim.Sign7 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign7 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh7 * poptim.Lev7 * poptim.Sign7, 1)
                    .Rows(11).Height = 18

                    ' riga: asset 8
                    idx = 12
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code8)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh8, 1)
                    If (poptim.Sign8 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev8 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign8 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev8 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh8 * poptim.Lev8 * poptim.Sign8, 1)
                    .Rows(12).Height = 18
                    .Rows(12).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 9
                    idx = 13
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code9)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh9, 1)
                    If (poptim.Sign9 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev9 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign9 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev9 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh9 * poptim.Lev9 * poptim.Sign9, 1)
                    .Rows(13).Height = 18

                    ' riga: asset 10
                    idx = 14
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code10)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh10, 1)
                    If (poptim.Sign10 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev10 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign10 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev10 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh10 * poptim.Lev10 * poptim.Sign10, 1)
                    .Rows(14).Height = 18
                    .Rows(14).DefaultCellStyle.BackColor = Color.WhiteSmoke

                Case 11

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 11 the grid ends at index 15, sixteen rows in all.
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    If (poptim.Sign1 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 3
                    idx = 7
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code3)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh3, 1)
                    If (poptim.Sign3 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign3 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh3 * poptim.Lev3 * poptim.Sign3, 1)
                    .Rows(7).Height = 18

                    ' riga: asset 4
                    idx = 8
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code4)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh4, 1)
                    If (poptim.Sign4 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign4 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh4 * poptim.Lev4 * poptim.Sign4, 1)
                    .Rows(8).Height = 18
                    .Rows(8).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 5
                    idx = 9
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code5)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh5, 1)
                    If (poptim.Sign5 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign5 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh5 * poptim.Lev5 * poptim.Sign5, 1)
                    .Rows(9).Height = 18

                    ' riga: asset 6
                    idx = 10
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code6)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh6, 1)
                    If (poptim.Sign6 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign6 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh6 * poptim.Lev6 * poptim.Sign6, 1)
                    .Rows(10).Height = 18
                    .Rows(10).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 7
                    idx = 11
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code7)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh7, 1)
                    If (poptim.Sign7 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign7 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh7 * poptim.Lev7 * poptim.Sign7, 1)
                    .Rows(11).Height = 18

                    ' riga: asset 8
                    idx = 12
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code8)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh8, 1)
                    If (poptim.Sign8 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev8 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign8 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev8 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh8 * poptim.Lev8 * poptim.Sign8, 1)
                    .Rows(12).Height = 18
                    .Rows(12).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 9
                    idx = 13
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code9)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh9, 1)
                    If (poptim.Sign9 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev9 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign9 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev9 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh9 * poptim.Lev9 * poptim.Sign9, 1)
                    .Rows(13).Height = 18

                    ' riga: asset 10
                    idx = 14
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code10)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh10, 1)
                    If (poptim.Sign10 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev10 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign10 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev10 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh10 * poptim.Lev10 * poptim.Sign10, 1)
                    .Rows(14).Height = 18
                    .Rows(14).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 11
                    idx = 15
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code11)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh11, 1)
                    If (poptim.Sign11 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev11 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign11 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev11 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh11 * poptim.Lev11 * poptim.Sign11, 1)
                    .Rows(15).Height = 18

                ' The largest case has twelve asset rows, indices 5 to 16, one for each of the
                ' Code1..Code12 fields.
                Case 12

                    ' riga: asset 1
                    idx = 5
                    ' With NumOfAssets 12 the grid ends at index 16, seventeen rows in all, with
                    ' six striped rows at indices 6, 8, 10, 12, 14 and 16.
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code1)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh1, 1)
                    If (poptim.Sign1 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign1 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev1 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh1 * poptim.Lev1 * poptim.Sign1, 1)
                    .Rows(5).Height = 18

                    ' riga: asset 2
                    idx = 6
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code2)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh2, 1)
                    If (poptim.Sign2 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign2 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev2 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh2 * poptim.Lev2 * poptim.Sign2, 1)
                    .Rows(6).Height = 18
                    .Rows(6).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 3
                    idx = 7
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code3)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh3, 1)
                    If (poptim.Sign3 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign3 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev3 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh3 * poptim.Lev3 * poptim.Sign3, 1)
                    .Rows(7).Height = 18

                    ' riga: asset 4
                    idx = 8
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code4)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh4, 1)
                    If (poptim.Sign4 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign4 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev4 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh4 * poptim.Lev4 * poptim.Sign4, 1)
                    .Rows(8).Height = 18
                    .Rows(8).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 5
                    idx = 9
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code5)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh5, 1)
                    If (poptim.Sign5 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign5 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev5 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh5 * poptim.Lev5 * poptim.Sign5, 1)
                    .Rows(9).Height = 18

                    ' riga: asset 6
                    idx = 10
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code6)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh6, 1)
                    If (poptim.Sign6 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign6 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev6 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh6 * poptim.Lev6 * poptim.Sign6, 1)
                    .Rows(10).Height = 18
                    .Rows(10).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 7
                    idx = 11
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code7)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh7, 1)
                    If (poptim.Sign7 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign7 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev7 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh7 * poptim.Lev7 * poptim.Sign7, 1)
                    .Rows(11).Height = 18

                    ' riga: asset 8
                    idx = 12
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code8)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh8, 1)
                    If (poptim.Sign8 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev8 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign8 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev8 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh8 * poptim.Lev8 * poptim.Sign8, 1)
                    .Rows(12).Height = 18
                    .Rows(12).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 9
                    idx = 13
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code9)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh9, 1)
                    If (poptim.Sign9 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev9 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign9 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev9 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh9 * poptim.Lev9 * poptim.Sign9, 1)
                    .Rows(13).Height = 18

                    ' riga: asset 10
                    idx = 14
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code10)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh10, 1)
                    If (poptim.Sign10 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev10 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign10 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev10 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh10 * poptim.Lev10 * poptim.Sign10, 1)
                    .Rows(14).Height = 18
                    .Rows(14).DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' riga: asset 11
                    idx = 15
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code11)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh11, 1)
                    If (poptim.Sign11 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev11 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign11 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev11 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh11 * poptim.Lev11 * poptim.Sign11, 1)
                    .Rows(15).Height = 18

                    ' riga: asset 12
                    idx = 16
                    .Rows.Add()
                    .Item(0, idx).Value = GetMktName(poptim.Code12)
                    .Item(1, idx).Value = FormatPercent(poptim.Wgh12, 1)
                    If (poptim.Sign12 > 0) Then
                        .Item(2, idx).Value = "Long (" & poptim.Lev12 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Green
                    End If
                    If (poptim.Sign12 < 0) Then
                        .Item(2, idx).Value = "Short (" & poptim.Lev12 & " x di leva)"
                        .Item(2, idx).Style.ForeColor = Color.Red
                    End If
                    .Item(3, idx).Value = FormatPercent(poptim.Wgh12 * poptim.Lev12 * poptim.Sign12, 1)
                    .Rows(16).Height = 18
                    .Rows(16).DefaultCellStyle.BackColor = Color.WhiteSmoke

            End Select
        End With

        ' These run only after the chart, tree and grid hold the new portfolio. The early exits at
        ' the top skip them too.
        VarRefresh()
        ' Called after VarRefresh has returned. Anything these two calls read from the form sees
        ' the chart, tree and grid contents written by this handler.
        SuitabilityTest()

    End Sub

End Class
