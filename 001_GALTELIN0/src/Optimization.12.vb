' Runs a suitability check on the portfolio selected by the two thresholds shown in GridDetails
' and draws the outcome on the form. SuitabilityTest fetches that portfolio with GetPortfolio and
' packs its twelve numbered code slots into a dense AssetAllocation array. For any asset whose
' code matches one of the form's twelve asset rows, it then overlays the expected volatility and
' return typed into that row. Next it attaches each asset's market risk profile and name, totals
' the weights per risk level into TreeRisk, and passes the array to Suitability. The returned
' flags set the 21 status images and their tooltips, arranged as seven groups of three rules.
Imports GALTELIN._0.PublicFunctions
Imports GALTELIN._0.PublicStructures
Imports GALTELIN._0.DataBaseFunctions
Imports GALTELIN._0.PortfolioFunctions

Partial Public Class Optimization
    Inherits Form

    ''' <summary>
    ''' Returns nothing and writes its results straight into TreeRisk, the ImgPxRy pictures and
    ''' ToolTip1, so it has to run on the form's UI thread like any code touching WinForms controls.
    ''' </summary>
    Private Sub SuitabilityTest()

        Dim myDefaultSettings As UserSettings = GetSavedUserSettings()

        Dim MaxRsk As Double
        Dim MinStability As Double
        Dim OptimalPort As OptimalPortfolios
        ' PortAssets is local and rebuilt on each call, so nothing about the tested portfolio
        ' outlives the call except what is drawn on the controls.
        Dim PortAssets() As AssetAllocation
        ' k is the next free entry in PortAssets while packing; n indexes assets in the later
        ' loops.
        Dim n, k As Integer
        ' Per-level weight totals; as locals they start at 0 on each call, so a level with no
        ' assets shows 0.0%.
        Dim VeryLow, Low, Medium, High, VeryHigh As Double

        ' With an empty grid the whole test is skipped, and every image, tooltip and tree node
        ' keeps what the previous run set.
        If GridDetails.Rows.Count > 0 Then

            ' DataGridView indexing is (column, row), so this reads column 1 of row 0. Only the
            ' percent sign is stripped and the value stays in percent units ("12%" gives 12, not
            ' 0.12), unlike the volatility and return boxes below, which are divided by 100. CDbl
            ' parses with the current culture and throws on text it cannot read.
            MaxRsk = CDbl(Replace(GridDetails(1, 0).Value, "%", ""))

            ' Same parsing from row 1 of the same column; GetPortfolio receives both thresholds in
            ' these percent units.
            MinStability = CDbl(Replace(GridDetails(1, 1).Value, "%", ""))

            ' The returned record carries up to twelve assets in numbered fields Code1 to Code12,
            ' with matching Wgh, Sign and Lev fields, plus a NumOfAssets count.
            OptimalPort = GetPortfolio(MaxRsk, MinStability)

            ' The array is sized by NumOfAssets, not by the number of filled slots. NumOfAssets =
            ' 0 gives an empty array with upper bound -1, and every loop below then runs zero
            ' times.
            ReDim PortAssets(OptimalPort.NumOfAssets - 1)

            ' Packing copies each non-empty slot into the next free entry, so gaps between slots
            ' disappear. Example with NumOfAssets = 2, Code1 = "A", Code2 = "", Code3 = "B": A
            ' goes to PortAssets(0), slot 2 is skipped, B goes to PortAssets(1), and k ends at 2.
            k = 0

            ' The k test stops copying once NumOfAssets entries are filled, so later slots are
            ' ignored and the index cannot pass the array's end. If fewer slots are filled than
            ' NumOfAssets, the trailing entries keep their default values. VB's And evaluates both
            ' sides, which does no harm here because both are plain comparisons.
            If OptimalPort.Code1 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code1
                PortAssets(k).WghValues = OptimalPort.Wgh1
                PortAssets(k).WghSigns = OptimalPort.Sign1
                PortAssets(k).Leverage = OptimalPort.Lev1
                ' Asset class and area are both looked up through the market name, so GetMktName
                ' must resolve the code first.
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            ' Slots 2 to 12 repeat the same copy with only the field suffix changing, so a change
            ' to one block has to be made in all twelve.
            If OptimalPort.Code2 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code2
                PortAssets(k).WghValues = OptimalPort.Wgh2
                PortAssets(k).WghSigns = OptimalPort.Sign2
                PortAssets(k).Leverage = OptimalPort.Lev2
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            If OptimalPort.Code3 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code3
                PortAssets(k).WghValues = OptimalPort.Wgh3
                PortAssets(k).WghSigns = OptimalPort.Sign3
                PortAssets(k).Leverage = OptimalPort.Lev3
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            If OptimalPort.Code4 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code4
                PortAssets(k).WghValues = OptimalPort.Wgh4
                PortAssets(k).WghSigns = OptimalPort.Sign4
                PortAssets(k).Leverage = OptimalPort.Lev4
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            If OptimalPort.Code5 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code5
                PortAssets(k).WghValues = OptimalPort.Wgh5
                PortAssets(k).WghSigns = OptimalPort.Sign5
                PortAssets(k).Leverage = OptimalPort.Lev5
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            If OptimalPort.Code6 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code6
                PortAssets(k).WghValues = OptimalPort.Wgh6
                PortAssets(k).WghSigns = OptimalPort.Sign6
                PortAssets(k).Leverage = OptimalPort.Lev6
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            If OptimalPort.Code7 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code7
                PortAssets(k).WghValues = OptimalPort.Wgh7
                PortAssets(k).WghSigns = OptimalPort.Sign7
                PortAssets(k).Leverage = OptimalPort.Lev7
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            If OptimalPort.Code8 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code8
                PortAssets(k).WghValues = OptimalPort.Wgh8
                PortAssets(k).WghSigns = OptimalPort.Sign8
                PortAssets(k).Leverage = OptimalPort.Lev8
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            If OptimalPort.Code9 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code9
                PortAssets(k).WghValues = OptimalPort.Wgh9
                PortAssets(k).WghSigns = OptimalPort.Sign9
                PortAssets(k).Leverage = OptimalPort.Lev9
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            If OptimalPort.Code10 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code10
                PortAssets(k).WghValues = OptimalPort.Wgh10
                PortAssets(k).WghSigns = OptimalPort.Sign10
                PortAssets(k).Leverage = OptimalPort.Lev10
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            If OptimalPort.Code11 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code11
                PortAssets(k).WghValues = OptimalPort.Wgh11
                PortAssets(k).WghSigns = OptimalPort.Sign11
                PortAssets(k).Leverage = OptimalPort.Lev11
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            If OptimalPort.Code12 <> "" And k <= OptimalPort.NumOfAssets - 1 Then
                PortAssets(k).MktCodes = OptimalPort.Code12
                PortAssets(k).WghValues = OptimalPort.Wgh12
                PortAssets(k).WghSigns = OptimalPort.Sign12
                PortAssets(k).Leverage = OptimalPort.Lev12
                PortAssets(k).AssetClass = GetMktClass(GetMktName(PortAssets(k).MktCodes))
                PortAssets(k).GeoArea = GetMktArea(GetMktName(PortAssets(k).MktCodes))
                k += 1
            End If

            ' se devi fare il test su un portafoglio che non è quello presente su GridDetails
            For n = 0 To OptimalPort.NumOfAssets - 1

                ' Each asset is compared with all twelve form rows, and a row whose combo resolves
                ' to the asset's code overrides its expected 12-month volatility and return. The
                ' rows are checked in order 1 to 12 with no early exit, so if two rows name the
                ' same market, the later row's values win. An asset named by no row keeps both
                ' fields at their default value.
                If GetMktCode(ComboAsset1.Text) = PortAssets(n).MktCodes Then
                    ' The box holds a percent, so "15%" becomes 0.15 before SigmaBasedChangedIID
                    ' rescales it between the "1w" and "1y" horizons. An empty or non-numeric box
                    ' makes CDbl throw, which stops the whole test.
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol1.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    ' The return only goes from percent to fraction ("6%" gives 0.06) and is not
                    ' rescaled between horizons the way the volatility is.
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret1.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset2.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol2.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret2.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset3.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol3.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret3.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset4.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol4.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret4.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset5.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol5.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret5.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset6.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol6.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret6.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset7.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol7.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret7.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset8.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol8.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret8.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset9.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol9.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret9.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset10.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol10.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret10.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset11.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol11.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret11.Text, "%", "")) / 100
                End If

                If GetMktCode(ComboAsset12.Text) = PortAssets(n).MktCodes Then
                    PortAssets(n).ExpSigma12m = SigmaBasedChangedIID(CDbl(Replace(Vol12.Text, "%", "")) / 100, "1w", "1y") ' annual but weekly-periodic
                    PortAssets(n).ExpRet12m = CDbl(Replace(Ret12.Text, "%", "")) / 100
                End If

            Next n

            ' VarRefresh takes no arguments and PortAssets is local to this method, so whatever it
            ' recomputes cannot come from the array built above.
            VarRefresh()

            ' assegna market profiles a ciascun asset e calcola percentuali di rischio allocate
            Dim Crncy As String = cb_Crncy.Text
            ' The currency is read once, so every asset's profile uses the same value that is
            ' later handed to Suitability.
            For n = 0 To OptimalPort.NumOfAssets - 1
                ' The profile is looked up per market code and currency, and its Risk text decides
                ' the bucket in the loops below.
                PortAssets(n).MktRiskProfile = GetMktRiskProfile(PortAssets(n).MktCodes, Crncy)
                ' Suitability reads each market's return and volatility by name.
                PortAssets(n).MktName = GetMktName(PortAssets(n).MktCodes)
            Next n

            ' Each asset's weight is added to the level named by its profile's Risk text. A Risk
            ' value that matches none of the five strings adds nothing to any total. Example:
            ' weights 0.3 Low, 0.2 Low and 0.5 High give Low = 0.5 and High = 0.5, each shown as
            ' 50.0%.
            For n = 0 To OptimalPort.NumOfAssets - 1
                ' Only WghValues is summed; WghSigns and Leverage play no part in these totals.
                Select Case PortAssets(n).MktRiskProfile.Risk
                    Case "Very low"
                        VeryLow += PortAssets(n).WghValues
                    Case "Low"
                        Low += PortAssets(n).WghValues
                    Case "Medium"
                        Medium += PortAssets(n).WghValues
                    Case "High"
                        High += PortAssets(n).WghValues
                    Case "Very high"
                        VeryHigh += PortAssets(n).WghValues
                End Select
            Next n

            ' Clearing first stops repeated runs from stacking nodes. The five roots are added in
            ' a fixed order, and the loop below addresses them by index 0 to 4, so reordering
            ' these lines would file markets under the wrong heading.
            TreeRisk.Nodes.Clear()
            ' FormatPercent multiplies by 100 and keeps one decimal, so a total of 0.125 shows as
            ' "12.5%".
            TreeRisk.Nodes.Add(FormatPercent(VeryLow, 1) & " - Very low risk markets") ' 0 
            TreeRisk.Nodes.Add(FormatPercent(Low, 1) & " - Low risk markets") ' 1
            TreeRisk.Nodes.Add(FormatPercent(Medium, 1) & " - Medium risk markets") ' 2
            TreeRisk.Nodes.Add(FormatPercent(High, 1) & " - High risk markets") ' 3
            TreeRisk.Nodes.Add(FormatPercent(VeryHigh, 1) & " - Very high risk markets") ' 4

            ' A second pass lists each market under its level with its own weight. An asset whose
            ' Risk matches none of the five strings is left out of the tree, just as it is left
            ' out of the totals.
            For n = 0 To OptimalPort.NumOfAssets - 1
                Select Case PortAssets(n).MktRiskProfile.Risk
                    Case "Very low"
                        TreeRisk.Nodes(0).Nodes.Add(FormatPercent(PortAssets(n).WghValues, 1) & " - " & GetMktName(PortAssets(n).MktCodes))
                    Case "Low"
                        TreeRisk.Nodes(1).Nodes.Add(FormatPercent(PortAssets(n).WghValues, 1) & " - " & GetMktName(PortAssets(n).MktCodes))
                    Case "Medium"
                        TreeRisk.Nodes(2).Nodes.Add(FormatPercent(PortAssets(n).WghValues, 1) & " - " & GetMktName(PortAssets(n).MktCodes))
                    Case "High"
                        TreeRisk.Nodes(3).Nodes.Add(FormatPercent(PortAssets(n).WghValues, 1) & " - " & GetMktName(PortAssets(n).MktCodes))
                    Case "Very high"
                        TreeRisk.Nodes(4).Nodes.Add(FormatPercent(PortAssets(n).WghValues, 1) & " - " & GetMktName(PortAssets(n).MktCodes))
                End Select
            Next n

            ' Suitability receives the packed array, which by now holds codes, weights, any
            ' overridden volatility and return, risk profiles and names. It also gets the
            ' currency, a fixed label and the selected reference return, and it returns one record
            ' with an IsSuitable and an IsActive flag for each of three rules in seven groups.
            Dim Suit As PublicStructures.SuitabilityTest = Suitability(PortAssets, cb_Crncy.Text, "test allocation", GetSelectedRefReturn())

            ' Images are set in three passes, and their order matters: suitable, then unsuitable,
            ' then inactive. Each rule gets one of the first two images, since its flag is either
            ' True or False. The third pass then replaces that image with InactiveImg for any rule
            ' that is not active.
            If Suit.P1_Rule1_IsSuitable = True Then ImgP1R1.Image = SuitableImg
            If Suit.P1_Rule2_IsSuitable = True Then ImgP1R2.Image = SuitableImg
            If Suit.P1_Rule3_IsSuitable = True Then ImgP1R3.Image = SuitableImg
            If Suit.P2_Rule1_IsSuitable = True Then ImgP2R1.Image = SuitableImg
            If Suit.P2_Rule2_IsSuitable = True Then ImgP2R2.Image = SuitableImg
            If Suit.P2_Rule3_IsSuitable = True Then ImgP2R3.Image = SuitableImg
            If Suit.P3_Rule1_IsSuitable = True Then ImgP3R1.Image = SuitableImg
            If Suit.P3_Rule2_IsSuitable = True Then ImgP3R2.Image = SuitableImg
            If Suit.P3_Rule3_IsSuitable = True Then ImgP3R3.Image = SuitableImg
            If Suit.P4_Rule1_IsSuitable = True Then ImgP4R1.Image = SuitableImg
            If Suit.P4_Rule2_IsSuitable = True Then ImgP4R2.Image = SuitableImg
            If Suit.P4_Rule3_IsSuitable = True Then ImgP4R3.Image = SuitableImg
            If Suit.P5_Rule1_IsSuitable = True Then ImgP5R1.Image = SuitableImg
            If Suit.P5_Rule2_IsSuitable = True Then ImgP5R2.Image = SuitableImg
            If Suit.P5_Rule3_IsSuitable = True Then ImgP5R3.Image = SuitableImg
            If Suit.P6_Rule1_IsSuitable = True Then ImgP6R1.Image = SuitableImg
            If Suit.P6_Rule2_IsSuitable = True Then ImgP6R2.Image = SuitableImg
            If Suit.P6_Rule3_IsSuitable = True Then ImgP6R3.Image = SuitableImg
            If Suit.P7_Rule1_IsSuitable = True Then ImgP7R1.Image = SuitableImg
            If Suit.P7_Rule2_IsSuitable = True Then ImgP7R2.Image = SuitableImg
            If Suit.P7_Rule3_IsSuitable = True Then ImgP7R3.Image = SuitableImg

            ' Together with the pass above, this assigns every one of the 21 images, so no picture
            ' from an earlier run survives into the inactive pass.
            If Suit.P1_Rule1_IsSuitable = False Then ImgP1R1.Image = UnsuitableImg
            If Suit.P1_Rule2_IsSuitable = False Then ImgP1R2.Image = UnsuitableImg
            If Suit.P1_Rule3_IsSuitable = False Then ImgP1R3.Image = UnsuitableImg
            If Suit.P2_Rule1_IsSuitable = False Then ImgP2R1.Image = UnsuitableImg
            If Suit.P2_Rule2_IsSuitable = False Then ImgP2R2.Image = UnsuitableImg
            If Suit.P2_Rule3_IsSuitable = False Then ImgP2R3.Image = UnsuitableImg
            If Suit.P3_Rule1_IsSuitable = False Then ImgP3R1.Image = UnsuitableImg
            If Suit.P3_Rule2_IsSuitable = False Then ImgP3R2.Image = UnsuitableImg
            If Suit.P3_Rule3_IsSuitable = False Then ImgP3R3.Image = UnsuitableImg
            If Suit.P4_Rule1_IsSuitable = False Then ImgP4R1.Image = UnsuitableImg
            If Suit.P4_Rule2_IsSuitable = False Then ImgP4R2.Image = UnsuitableImg
            If Suit.P4_Rule3_IsSuitable = False Then ImgP4R3.Image = UnsuitableImg
            If Suit.P5_Rule1_IsSuitable = False Then ImgP5R1.Image = UnsuitableImg
            If Suit.P5_Rule2_IsSuitable = False Then ImgP5R2.Image = UnsuitableImg
            If Suit.P5_Rule3_IsSuitable = False Then ImgP5R3.Image = UnsuitableImg
            If Suit.P6_Rule1_IsSuitable = False Then ImgP6R1.Image = UnsuitableImg
            If Suit.P6_Rule2_IsSuitable = False Then ImgP6R2.Image = UnsuitableImg
            If Suit.P6_Rule3_IsSuitable = False Then ImgP6R3.Image = UnsuitableImg
            If Suit.P7_Rule1_IsSuitable = False Then ImgP7R1.Image = UnsuitableImg
            If Suit.P7_Rule2_IsSuitable = False Then ImgP7R2.Image = UnsuitableImg
            If Suit.P7_Rule3_IsSuitable = False Then ImgP7R3.Image = UnsuitableImg

            ' Runs last, so an inactive rule shows InactiveImg whatever suitability verdict
            ' Suitability also reported for it.
            If Suit.P1_Rule1_IsActive = False Then ImgP1R1.Image = InactiveImg
            If Suit.P1_Rule2_IsActive = False Then ImgP1R2.Image = InactiveImg
            If Suit.P1_Rule3_IsActive = False Then ImgP1R3.Image = InactiveImg
            If Suit.P2_Rule1_IsActive = False Then ImgP2R1.Image = InactiveImg
            If Suit.P2_Rule2_IsActive = False Then ImgP2R2.Image = InactiveImg
            If Suit.P2_Rule3_IsActive = False Then ImgP2R3.Image = InactiveImg
            If Suit.P3_Rule1_IsActive = False Then ImgP3R1.Image = InactiveImg
            If Suit.P3_Rule2_IsActive = False Then ImgP3R2.Image = InactiveImg
            If Suit.P3_Rule3_IsActive = False Then ImgP3R3.Image = InactiveImg
            If Suit.P4_Rule1_IsActive = False Then ImgP4R1.Image = InactiveImg
            If Suit.P4_Rule2_IsActive = False Then ImgP4R2.Image = InactiveImg
            If Suit.P4_Rule3_IsActive = False Then ImgP4R3.Image = InactiveImg
            If Suit.P5_Rule1_IsActive = False Then ImgP5R1.Image = InactiveImg
            If Suit.P5_Rule2_IsActive = False Then ImgP5R2.Image = InactiveImg
            If Suit.P5_Rule3_IsActive = False Then ImgP5R3.Image = InactiveImg
            If Suit.P6_Rule1_IsActive = False Then ImgP6R1.Image = InactiveImg
            If Suit.P6_Rule2_IsActive = False Then ImgP6R2.Image = InactiveImg
            If Suit.P6_Rule3_IsActive = False Then ImgP6R3.Image = InactiveImg
            If Suit.P7_Rule1_IsActive = False Then ImgP7R1.Image = InactiveImg
            If Suit.P7_Rule2_IsActive = False Then ImgP7R2.Image = InactiveImg
            If Suit.P7_Rule3_IsActive = False Then ImgP7R3.Image = InactiveImg

            ' Tooltips follow IsSuitable only and ignore IsActive, so an image showing InactiveImg
            ' still carries an OK or NO tooltip. The texts label rule 1 as allocation, rule 2 as
            ' volatility and rule 3 as VaR constraints, identically for all seven groups.
            If Suit.P1_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP1R1, "Vincoli di allocazione, OK")
            If Suit.P1_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP1R2, "Vincoli di volatilità, OK")
            If Suit.P1_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP1R3, "Vincoli di VAR, OK")
            If Suit.P2_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP2R1, "Vincoli di allocazione, OK")
            If Suit.P2_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP2R2, "Vincoli di volatilità, OK")
            If Suit.P2_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP2R3, "Vincoli di VAR, OK")
            If Suit.P3_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP3R1, "Vincoli di allocazione, OK")
            If Suit.P3_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP3R2, "Vincoli di volatilità, OK")
            If Suit.P3_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP3R3, "Vincoli di VAR, OK")
            If Suit.P4_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP4R1, "Vincoli di allocazione, OK")
            If Suit.P4_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP4R2, "Vincoli di volatilità, OK")
            If Suit.P4_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP4R3, "Vincoli di VAR, OK")
            If Suit.P5_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP5R1, "Vincoli di allocazione, OK")
            If Suit.P5_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP5R2, "Vincoli di volatilità, OK")
            If Suit.P5_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP5R3, "Vincoli di VAR, OK")
            If Suit.P6_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP6R1, "Vincoli di allocazione, OK")
            If Suit.P6_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP6R2, "Vincoli di volatilità, OK")
            If Suit.P6_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP6R3, "Vincoli di VAR, OK")
            If Suit.P7_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP7R1, "Vincoli di allocazione, OK")
            If Suit.P7_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP7R2, "Vincoli di volatilità, OK")
            If Suit.P7_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP7R3, "Vincoli di VAR, OK")

            ' As with the images, these two passes together set every tooltip and replace any text
            ' left by an earlier run.
            If Suit.P1_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP1R1, "Vincoli di allocazione, NO")
            If Suit.P1_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP1R2, "Vincoli di volatilità, NO")
            If Suit.P1_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP1R3, "Vincoli di VAR, NO")
            If Suit.P2_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP2R1, "Vincoli di allocazione, NO")
            If Suit.P2_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP2R2, "Vincoli di volatilità, NO")
            If Suit.P2_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP2R3, "Vincoli di VAR, NO")
            If Suit.P3_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP3R1, "Vincoli di allocazione, NO")
            If Suit.P3_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP3R2, "Vincoli di volatilità, NO")
            If Suit.P3_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP3R3, "Vincoli di VAR, NO")
            If Suit.P4_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP4R1, "Vincoli di allocazione, NO")
            If Suit.P4_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP4R2, "Vincoli di volatilità, NO")
            If Suit.P4_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP4R3, "Vincoli di VAR, NO")
            If Suit.P5_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP5R1, "Vincoli di allocazione, NO")
            If Suit.P5_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP5R2, "Vincoli di volatilità, NO")
            If Suit.P5_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP5R3, "Vincoli di VAR, NO")
            If Suit.P6_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP6R1, "Vincoli di allocazione, NO")
            If Suit.P6_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP6R2, "Vincoli di volatilità, NO")
            If Suit.P6_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP6R3, "Vincoli di VAR, NO")
            If Suit.P7_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP7R1, "Vincoli di allocazione, NO")
            If Suit.P7_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP7R2, "Vincoli di volatilità, NO")
            If Suit.P7_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP7R3, "Vincoli di VAR, NO")

        End If

    End Sub

End Class
