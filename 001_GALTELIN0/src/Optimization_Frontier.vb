Imports System.Windows.Forms.DataVisualization.Charting
Imports EvteRio.Windows.iGridLib
Imports System.Data.OleDb
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a click on the efficient-frontier chart; only a hit on a data point does anything.
    ''' It then fills, in this order: the highlighted marker, the return box, the risk-contribution
    ''' doughnut and tree, the details grid, the market-risk-band tree and the seven suitability
    ''' panels. Every output is rebuilt from scratch on each click.
    ''' </summary>
    Private Sub EFChart_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles EFChart.MouseClick

        ' HitTest takes client pixel coordinates from the mouse event. Clicks on the axes, the
        ' legend or the empty plot area return another element type, so they fall through the
        ' check below without changing anything on the form.
        Dim TheResults As HitTestResult = EFChart.HitTest(e.X, e.Y)
        ' This holds the clicked point's Y coordinate in percent with two decimals. It serves both
        ' as the first key passed to GetPortfolio and as the figure shown in SFexpRet, so both
        ' follow the same rounding.
        Dim sel_RetUtility As Double
        ' This holds the clicked point's X coordinate in percent. Besides being the second lookup
        ' key, it is divided by 100 again later and used as the divisor of every marginal risk, so
        ' its two-decimal rounding carries into the whole risk decomposition.
        Dim sel_Vol As Double

        Dim UsrSettings As PublicStructures.UserSettings
        ' The saved settings are read on every click, including clicks that miss every data point,
        ' because this call sits before the element-type check.
        UsrSettings = DataBaseFunctions.GetSavedUserSettings()

        ' This is only the loop variable of the marker reset loop below. It is declared up front
        ' because the For Each there reuses an existing variable instead of declaring its own.
        Dim clickedpoint As DataVisualization.Charting.DataPoint

        ' Only the element type is checked, not which series was hit. PointIndex is always looked
        ' up in the "Frontiera" series, so a point index coming from any other series on this
        ' chart is read as a frontier point.
        If TheResults.ChartElementType = ChartElementType.DataPoint Then

            'Extract the point associated with the hit test results.

            Dim dp As DataVisualization.Charting.DataPoint = EFChart.Series("Frontiera").Points(TheResults.PointIndex)

            ' Chart values are fractions. They are turned into percent and rounded to two decimals
            ' before being handed to GetPortfolio; for example, an X of 0.084567 becomes 8.46.
            ' Changing the scale or the rounding here changes the key that GetPortfolio is asked
            ' for.
            sel_Vol = Math.Round(100 * dp.XValue, 2)
            ' Only the first Y value of the point is read. Math.Round uses the .NET default
            ' to-even rule at exact midpoints. For example, a Y of 0.06123 becomes 6.12 here and
            ' is shown as 6.1% further down.
            sel_RetUtility = Math.Round(100 * dp.YValues(0), 2)

            ' Port_Selected supplies the twelve code slots with their weights, signs and
            ' leverages, the asset count, and the summary figures Ret1y, Vol1y and Ret_Vol shown
            ' in the details grid.
            Dim Port_Selected As PublicStructures.OptimalPortfolios

            ' The argument order is return or utility first, volatility second, both in the
            ' rounded percent units computed just above.
            Port_Selected = GetPortfolio(sel_RetUtility, sel_Vol)

            ' Every marker is reset to the normal style first so that only the point just clicked
            ' stays highlighted. Without this, a previous selection would keep its large white
            ' marker.
            For Each clickedpoint In EFChart.Series("Frontiera").Points
                ' These three settings are the look of an unselected point after any click. The
                ' highlight below differs from them in colour, size and border, so a change here
                ' should keep the selected marker distinct in all three.
                clickedpoint.MarkerColor = Color.SteelBlue
                clickedpoint.MarkerSize = 7
                clickedpoint.MarkerBorderWidth = 1
            Next
            ' The clicked point's style is set after the reset loop. Reversing the two steps would
            ' leave the clicked point with the normal style.
            dp.MarkerColor = Color.White
            ' Size 12 instead of 7 and a border of 3 instead of 1 keep the chosen point visible
            ' even where frontier points sit close together.
            dp.MarkerSize = 12
            dp.MarkerBorderWidth = 3

            ' This shows the clicked point's Y value, not Port_Selected.Ret1y, which the grid
            ' shows below. The percent figure is turned back into a fraction for FormatPercent;
            ' for example, 6.12 gives 6.1% with one decimal.
            SFexpRet.Text = FormatPercent(sel_RetUtility / 100, 1)

            'Selected point's output
            Dim Alloc(Port_Selected.NumOfAssets - 1) As PublicStructures.AssetAllocation
            ' n is the packing cursor for the twelve slots and then the asset index of every later
            ' loop. j is used only as the inner index of the two pairwise loops, over the
            ' correlation matrix and the marginal risk.
            Dim n, j As Integer
            ' The loops below read this local copy, while the later Select Case on the grid reads
            ' Port_Selected.NumOfAssets directly. Both hold the same number for the rest of the
            ' method.
            Dim NumOfAssets As Integer
            ' This holds the number of correlation rows found in DataGridRho when the click is
            ' handled. It bounds the RhoPairs array and the loop that copies the grid into it.
            Dim RhoNumOfObs As Double
            ' These band and class totals are locals, so they restart at zero on every click
            ' instead of piling up across selections.
            Dim TotWgh_VeryLow_Risk As Double = 0
            Dim TotWgh_Low_Risk As Double = 0
            Dim TotWgh_Med_Risk As Double = 0
            Dim TotWgh_High_Risk As Double = 0
            Dim TotWgh_VeryHigh_Risk As Double = 0
            ' The seven TotalRisk_Marg values are per-class contributions to volatility. The class
            ' loop fills them, and both the doughnut and the class tree read them, so a new class
            ' needs a branch, a slice and a tree block.
            Dim TotalRisk_Marg_EQ As Double = 0
            Dim TotalRisk_Marg_FI As Double = 0
            Dim TotalRisk_Marg_LIQ As Double = 0
            Dim TotalRisk_Marg_CMD As Double = 0
            Dim TotalRisk_Marg_PE As Double = 0
            Dim TotalRisk_Marg_RE As Double = 0
            Dim TotalRisk_Marg_Other As Double = 0

            ' From here on NumOfAssets sets every loop bound and the size of the correlation
            ' matrix. Alloc was dimensioned from the same field, so both agree on length.
            NumOfAssets = Port_Selected.NumOfAssets
            ' Worked example: with NumOfAssets at 3, Code2 empty and Code1, Code3, Code4 and Code7
            ' filled, Code1 goes to Alloc(0), Code3 to Alloc(1) and Code4 to Alloc(2). Code7 is
            ' then ignored because n has reached 3.
            n = 0
            ' The twelve fixed code slots of Port_Selected are packed into Alloc in slot order. An
            ' empty code is skipped without leaving a gap. The n guard stops writing once
            ' NumOfAssets entries are filled, so any further codes are ignored. If fewer slots are
            ' filled than NumOfAssets, the trailing Alloc entries keep their default values.
            If (Port_Selected.Code1 <> "" And n <= NumOfAssets - 1) Then
                ' The code, weight, sign and leverage all come from the same slot number. Alloc(n)
                ' therefore keeps the four values of one slot together even when packing moves
                ' them to a lower index.
                Alloc(n).MktCodes = Port_Selected.Code1
                Alloc(n).WghValues = Port_Selected.Wgh1
                Alloc(n).WghSigns = Port_Selected.Sign1
                ' Leverage is kept separately from the weight. Every later exposure is formed as
                ' weight times sign times leverage, never from a single stored product.
                Alloc(n).Leverage = Port_Selected.Lev1
                ' Class and geographic area are looked up by market name, so the code is resolved
                ' to a name first. The class string returned here is what the Equity, Debt and
                ' other comparisons further down must match exactly.
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes)) 'New November 2011
                ' n advances only when a slot is used, so the next filled slot lands in the next
                ' free entry.
                n += 1
            End If
            ' Slot 2 follows the same steps as slot 1. With Code1 empty it lands in Alloc(0),
            ' because n is still zero.
            If (Port_Selected.Code2 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code2
                Alloc(n).WghValues = Port_Selected.Wgh2
                Alloc(n).WghSigns = Port_Selected.Sign2
                Alloc(n).Leverage = Port_Selected.Lev2
                ' As in slot 1, the class is found through the market name, so a code that
                ' GetMktName cannot name affects both AssetClass and GeoArea of this entry.
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                n += 1
            End If
            ' Slots 3 to 12 repeat the same test in slot order. The order of these blocks fixes
            ' the order of Alloc, and through it the row and column order of the correlation
            ' matrix.
            If (Port_Selected.Code3 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code3
                Alloc(n).WghValues = Port_Selected.Wgh3
                Alloc(n).WghSigns = Port_Selected.Sign3
                Alloc(n).Leverage = Port_Selected.Lev3
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                n += 1
            End If
            ' A slot is taken here only while fewer than NumOfAssets entries have been filled.
            If (Port_Selected.Code4 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code4
                Alloc(n).WghValues = Port_Selected.Wgh4
                Alloc(n).WghSigns = Port_Selected.Sign4
                Alloc(n).Leverage = Port_Selected.Lev4
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                n += 1
            End If
            ' Slot 5 uses the same packing rule.
            If (Port_Selected.Code5 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code5
                Alloc(n).WghValues = Port_Selected.Wgh5
                Alloc(n).WghSigns = Port_Selected.Sign5
                Alloc(n).Leverage = Port_Selected.Lev5
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                n += 1
            End If
            ' Slot 6 uses the same packing rule.
            If (Port_Selected.Code6 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code6
                Alloc(n).WghValues = Port_Selected.Wgh6
                Alloc(n).WghSigns = Port_Selected.Sign6
                Alloc(n).Leverage = Port_Selected.Lev6
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                n += 1
            End If
            ' Slot 7 uses the same packing rule. In the worked example above, this slot is the one
            ' dropped because the count is already reached.
            If (Port_Selected.Code7 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code7
                Alloc(n).WghValues = Port_Selected.Wgh7
                Alloc(n).WghSigns = Port_Selected.Sign7
                Alloc(n).Leverage = Port_Selected.Lev7
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                n += 1
            End If
            ' Slot 8 uses the same packing rule.
            If (Port_Selected.Code8 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code8
                Alloc(n).WghValues = Port_Selected.Wgh8
                Alloc(n).WghSigns = Port_Selected.Sign8
                Alloc(n).Leverage = Port_Selected.Lev8
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                n += 1
            End If
            ' Slot 9 uses the same packing rule.
            If (Port_Selected.Code9 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code9
                Alloc(n).WghValues = Port_Selected.Wgh9
                Alloc(n).WghSigns = Port_Selected.Sign9
                Alloc(n).Leverage = Port_Selected.Lev9
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                n += 1
            End If
            ' Slot 10 uses the same packing rule.
            If (Port_Selected.Code10 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code10
                Alloc(n).WghValues = Port_Selected.Wgh10
                Alloc(n).WghSigns = Port_Selected.Sign10
                Alloc(n).Leverage = Port_Selected.Lev10
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                n += 1
            End If
            ' Slot 11 uses the same packing rule.
            If (Port_Selected.Code11 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code11
                Alloc(n).WghValues = Port_Selected.Wgh11
                Alloc(n).WghSigns = Port_Selected.Sign11
                Alloc(n).Leverage = Port_Selected.Lev11
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                n += 1
            End If
            ' Slot 12 is the last one checked. With twelve filled slots and NumOfAssets at 12, n
            ' ends at 12 and every Alloc entry holds a code.
            If (Port_Selected.Code12 <> "" And n <= NumOfAssets - 1) Then
                Alloc(n).MktCodes = Port_Selected.Code12
                Alloc(n).WghValues = Port_Selected.Wgh12
                Alloc(n).WghSigns = Port_Selected.Sign12
                Alloc(n).Leverage = Port_Selected.Lev12
                Alloc(n).AssetClass = GetMktClass(GetMktName(Alloc(n).MktCodes))
                Alloc(n).GeoArea = GetMktArea(GetMktName(Alloc(n).MktCodes))
                ' After the last slot, n equals the number of entries filled. It is not read again
                ' before the next loop reassigns it.
                n += 1
            End If

            ' The upper bound equals NumOfAssets - 1. With zero assets the array is empty and the
            ' loop body never runs.
            For n = 0 To Alloc.GetUpperBound(0)
                ' The name is resolved from the packed code. A trailing entry that received no
                ' code is passed the default value of its MktCodes field.
                Alloc(n).MktName = GetMktName(Alloc(n).MktCodes)
            Next

            ' Each market's expected volatility and return are taken from the twelve input rows of
            ' the form at click time, not from Port_Selected. A row is used when its market code
            ' matches Alloc(n).MktCodes. A market found in no row keeps zero for both figures, so
            ' it contributes nothing to marginal risk. A market found in several rows takes the
            ' values of the last matching row.
            For n = 0 To NumOfAssets - 1
                ' GetMktCode is called for all twelve combo boxes for every asset, but a row's Vol
                ' and Ret boxes are parsed only when its code matches.
                If (GetMktCode(ComboAsset1.Text) = Alloc(n).MktCodes) Then
                    ' The box text has its percent sign stripped, is read with CDbl under the
                    ' current culture, and is divided by 100. For example, "12,5%" in a locale
                    ' with comma decimals gives 0.125. CDbl throws InvalidCastException on empty
                    ' or non-numeric text in a matching row. The figure is then passed to
                    ' SigmaBasedChangedIID with "1w" and "1y".
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol1.Text, "%", "")) / 100, "1w", "1y")
                    ' The expected return is used as typed, divided by 100, with no change of
                    ' horizon.
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret1.Text, "%", "")) / 100
                End If
                ' Each of the twelve rows compares its combo box code with Alloc(n).MktCodes again
                ' for every asset. With twelve assets that means 144 GetMktCode calls on each
                ' click.
                If (GetMktCode(ComboAsset2.Text) = Alloc(n).MktCodes) Then
                    ' If the same market is chosen here and in an earlier row, this row's values
                    ' replace the earlier ones.
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol2.Text, "%", "")) / 100, "1w", "1y")
                    ' The return of row 2 is read the same way as row 1: percent sign removed,
                    ' parsed by CDbl, divided by 100.
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret2.Text, "%", "")) / 100
                End If
                ' Row 3 uses the same parsing as rows 1 and 2.
                If (GetMktCode(ComboAsset3.Text) = Alloc(n).MktCodes) Then
                    ' Each matching row calls SigmaBasedChangedIID again. A market chosen in
                    ' several rows is therefore converted once for each match, and only the result
                    ' of the last matching row is kept.
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol3.Text, "%", "")) / 100, "1w", "1y")
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret3.Text, "%", "")) / 100
                End If
                ' Row 4 uses the same matching and parsing.
                If (GetMktCode(ComboAsset4.Text) = Alloc(n).MktCodes) Then
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol4.Text, "%", "")) / 100, "1w", "1y")
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret4.Text, "%", "")) / 100
                End If
                ' Row 5 uses the same matching and parsing.
                If (GetMktCode(ComboAsset5.Text) = Alloc(n).MktCodes) Then
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol5.Text, "%", "")) / 100, "1w", "1y")
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret5.Text, "%", "")) / 100
                End If
                ' Row 6 uses the same matching and parsing.
                If (GetMktCode(ComboAsset6.Text) = Alloc(n).MktCodes) Then
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol6.Text, "%", "")) / 100, "1w", "1y")
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret6.Text, "%", "")) / 100
                End If
                ' Row 7 uses the same matching and parsing.
                If (GetMktCode(ComboAsset7.Text) = Alloc(n).MktCodes) Then
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol7.Text, "%", "")) / 100, "1w", "1y")
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret7.Text, "%", "")) / 100
                End If
                ' Row 8 uses the same matching and parsing.
                If (GetMktCode(ComboAsset8.Text) = Alloc(n).MktCodes) Then
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol8.Text, "%", "")) / 100, "1w", "1y")
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret8.Text, "%", "")) / 100
                End If
                ' Row 9 uses the same matching and parsing.
                If (GetMktCode(ComboAsset9.Text) = Alloc(n).MktCodes) Then
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol9.Text, "%", "")) / 100, "1w", "1y")
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret9.Text, "%", "")) / 100
                End If
                ' Row 10 uses the same matching and parsing.
                If (GetMktCode(ComboAsset10.Text) = Alloc(n).MktCodes) Then
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol10.Text, "%", "")) / 100, "1w", "1y")
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret10.Text, "%", "")) / 100
                End If
                ' Row 11 uses the same matching and parsing.
                If (GetMktCode(ComboAsset11.Text) = Alloc(n).MktCodes) Then
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol11.Text, "%", "")) / 100, "1w", "1y")
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret11.Text, "%", "")) / 100
                End If
                ' Row 12 is the last row checked, so its values win over those of any earlier row
                ' that names the same market.
                If (GetMktCode(ComboAsset12.Text) = Alloc(n).MktCodes) Then
                    Alloc(n).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(Vol12.Text, "%", "")) / 100, "1w", "1y")
                    Alloc(n).ExpRet12m = CDbl(Replace(Ret12.Text, "%", "")) / 100
                End If
            Next

            'Recupero i coefficienti di correlazione
            RhoNumOfObs = DataGridRho.Rows.Count
            ' The matrix is NumOfAssets square and follows Alloc's order, so row n and column n
            ' always refer to Alloc(n).
            Dim RhoCoefficients(NumOfAssets - 1, NumOfAssets - 1) As PublicStructures.RhoPairs
            ' There is one entry per row of DataGridRho. With an empty grid the array is empty,
            ' and every lookup below runs against no pairs. RhoNumOfObs is a Double used as an
            ' array bound and loop limit; this works because a row count is always a whole number.
            Dim RhoPairs(RhoNumOfObs - 1) As PublicStructures.RhoPairs
            ' Rows.Count includes the blank new-row entry when the grid lets the user add rows. In
            ' that case the last RhoPairs entry holds that row's cell values.
            For n = 0 To RhoNumOfObs - 1
                ' DataGridView.Item takes the column index first and the row second. Columns 0 and
                ' 2 hold the two market codes and column 4 holds the coefficient, so moving those
                ' grid columns changes what is read here.
                RhoPairs(n).Mkt1 = DataGridRho.Item(0, n).Value
                ' The two codes are stored in the order they appear in the grid row. Whether a
                ' pair is found in reverse order is left to GetRhoCoefficient.
                RhoPairs(n).Mkt2 = DataGridRho.Item(2, n).Value
                ' The cell's Value is an Object and is assigned straight to the Rho field. The
                ' conversion happens at this line, so a cell that cannot be converted raises its
                ' error here.
                RhoPairs(n).Rho = DataGridRho.Item(4, n).Value
            Next
            ' The matrix is rebuilt for the full square. For three assets this makes nine lookups,
            ' three of them on the diagonal.
            For n = 0 To NumOfAssets - 1
                ' The inner index runs over every asset, including n itself, so the diagonal
                ' entries are filled as well.
                For j = 0 To NumOfAssets - 1
                    ' Mkt1 always holds the row market and Mkt2 the column market, so entry (n, j)
                    ' pairs Alloc(n) with Alloc(j).
                    RhoCoefficients(n, j).Mkt1 = Alloc(n).MktCodes
                    ' The codes are copied into the matrix entry so that the lookup on the next
                    ' line can read them from the same record.
                    RhoCoefficients(n, j).Mkt2 = Alloc(j).MktCodes
                    ' GetRhoCoefficient is asked about both orders of every pair and about each
                    ' market with itself. The matrix is symmetric, and its diagonal equals 1, only
                    ' to the extent that the lookup answers that way.
                    RhoCoefficients(n, j).Rho = GetRhoCoefficient(RhoCoefficients(n, j).Mkt1, RhoCoefficients(n, j).Mkt2, RhoPairs)
                Next
            Next

            'Calcolo il contributo marginale al rischio di ciascun mkt
            For n = 0 To NumOfAssets - 1
                ' The diagonal term j = n is included. In the worked example, market 1 sums 0.1 ×
                ' 0.1 × 0.5 × 1 plus 0.1 × 0.2 × 0.5 × 0.5, which is 0.005 + 0.005 = 0.01. Market
                ' 2 sums 0.2 × 0.1 × 0.5 × 0.5 plus 0.2 × 0.2 × 0.5 × 1, which is 0.025.
                For j = 0 To NumOfAssets - 1
                    ' This adds up sigma_n times the sum over j of sigma_j, times the signed and
                    ' levered weight of j, times rho(n, j). That is row n of the covariance matrix
                    ' multiplied by the exposure vector. WghSigns flips short positions and
                    ' Leverage scales them, and the same product of weight, sign and leverage is
                    ' used again for the class totals. MarginalRisk starts from its default value
                    ' because Alloc is dimensioned fresh on every click.
                    Alloc(n).MarginalRisk += Alloc(n).ExpSigma12m * Alloc(j).ExpSigma12m * Alloc(j).WghValues * Alloc(j).WghSigns * Alloc(j).Leverage * RhoCoefficients(n, j).Rho
                Next
                ' Dividing by portfolio volatility turns the covariance term into market n's
                ' marginal contribution to volatility. Worked example: two long, unlevered markets
                ' at 50% each, with sigmas of 10% and 20% and a rho of 0.5, have a volatility of
                ' about 13.23%. Their marginal risks are 0.01 / 0.1323 = 0.0756 and 0.025 / 0.1323
                ' = 0.189. The divisor is the rounded chart volatility, not Port_Selected.Vol1y. A
                ' point at zero volatility makes every value infinite or NaN.
                Alloc(n).MarginalRisk = Alloc(n).MarginalRisk / (sel_Vol / 100)
            Next

            'Recupero il contributo marginale totale per classe di attivo
            For n = 0 To NumOfAssets - 1
                ' Class strings are compared exactly as GetMktClass returns them. Anything that is
                ' not one of the six names here, including an empty class, is summed into Other.
                If Alloc(n).AssetClass = "Equity" Then
                    ' A market's contribution to total volatility is its marginal risk times its
                    ' signed, levered weight. In the example above these are 0.0378 and 0.0945,
                    ' which add up to 0.1323, the portfolio volatility. The class totals therefore
                    ' sum to the volatility, not to 1. This holds only as long as the correlation
                    ' lookup gives 1 for a market with itself and sel_Vol matches the inputs.
                    ' Short positions or negative correlations can make a contribution negative.
                    TotalRisk_Marg_EQ += Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage
                ElseIf Alloc(n).AssetClass = "Debt" Then
                    ' The Debt total is kept in the variable ending in FI, and both the doughnut
                    ' and the tree read it under the label Debt.
                    TotalRisk_Marg_FI += Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage
                ElseIf Alloc(n).AssetClass = "Liquidity" Then
                    ' Liquidity markets add into their own total with the same signed, levered
                    ' product.
                    TotalRisk_Marg_LIQ += Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage
                ElseIf Alloc(n).AssetClass = "Commodities" Then
                    ' The class string must read exactly Commodities here, although the doughnut
                    ' slice for it is labelled Comdty.
                    TotalRisk_Marg_CMD += Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage
                ElseIf Alloc(n).AssetClass = "Private Equity" Then
                    ' Private Equity is matched with a capital E. The tree parent for this class
                    ' spells it Private equity, which only affects the label.
                    TotalRisk_Marg_PE += Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage
                ElseIf Alloc(n).AssetClass = "Real Estate" Then
                    ' Real Estate is matched with a capital E, while its tree parent reads Real
                    ' estate.
                    TotalRisk_Marg_RE += Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage
                Else : TotalRisk_Marg_Other += Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage
                End If
            Next

            'Produco il grafico per il contributo marginale al rischio per asset class.
            RiskChart.Series.Clear()
            ' The series is rebuilt after clearing, so slices from the previous selection never
            ' remain.
            RiskChart.Series.Add("MarginalRisk")
            ' Slices are added in a fixed class order, Equity first and Other last, which is the
            ' order they take around the doughnut and in any legend.
            With RiskChart.Series("MarginalRisk")
                ' A class whose total is exactly zero gets no slice, so a class absent from the
                ' portfolio leaves no empty label. A nonzero negative total is still added.
                If TotalRisk_Marg_EQ <> 0 Then .Points.AddXY("Equity", TotalRisk_Marg_EQ)
                ' Each AddXY call gives the slice a text X value, used as its label, and the class
                ' total as its Y value.
                If TotalRisk_Marg_FI <> 0 Then .Points.AddXY("Debt", TotalRisk_Marg_FI)
                ' Liquidity receives a slice only when its total is nonzero, like every other
                ' class.
                If TotalRisk_Marg_LIQ <> 0 Then .Points.AddXY("Liquidity", TotalRisk_Marg_LIQ)
                ' Slice labels are short forms, while the comparisons above and the tree below use
                ' the full class names. Renaming a class means changing both places.
                If TotalRisk_Marg_CMD <> 0 Then .Points.AddXY("Comdty", TotalRisk_Marg_CMD)
                ' The private equity slice uses the short label PrivEqty.
                If TotalRisk_Marg_PE <> 0 Then .Points.AddXY("PrivEqty", TotalRisk_Marg_PE)
                If TotalRisk_Marg_RE <> 0 Then .Points.AddXY("RealEst.", TotalRisk_Marg_RE)
                ' Other collects every class string not matched by the six branches above,
                ' including unknown classes returned by GetMktClass.
                If TotalRisk_Marg_Other <> 0 Then .Points.AddXY("Other", TotalRisk_Marg_Other)
                ' The chart type is set after the points are added. It applies to the whole
                ' series, so the order of these steps does not change the result.
                .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                ' Slice values are drawn as labels, in the format set just below.
                .IsValueShownAsLabel = True
                ' The "%" in the format multiplies by 100. This fits because the totals are
                ' fractions of volatility; for example, 0.0378 shows as 3.8%.
                .LabelFormat = "{0.0%}"
            End With

            'Create treeview for risk decomposition (ala RiskMetrics)
            TreeViewRisk.Nodes.Clear()
            ' counter is the index of the parent node added most recently. Parents are added only
            ' for classes with a nonzero total, so a fixed index per class would point at the
            ' wrong node. counter must be increased only inside each If, after that class's
            ' children have been added.
            Dim counter As Integer = 0
            ' When Equity is present it is always the first parent, at index 0, because counter
            ' starts at zero and no node is added before it.
            If TotalRisk_Marg_EQ <> 0 Then
                ' The parent label shows the class total with two decimals. The children below
                ' show the same per-market product that was summed into the class total, so they
                ' add up to their parent.
                TreeViewRisk.Nodes.Add(FormatPercent(TotalRisk_Marg_EQ, 2) & " Equity")
                ' The loop walks every asset and keeps only those of this class, so a market
                ' appears under exactly one parent.
                For n = 0 To NumOfAssets - 1
                    ' This comparison must use the same string as the Equity branch of the totals
                    ' loop, or the children would no longer add up to the parent total.
                    If Alloc(n).AssetClass = "Equity" Then
                        ' Children are matched on the same class string as the totals and are
                        ' labelled with the market name.
                        TreeViewRisk.Nodes(counter).Nodes.Add(FormatPercent(Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage, 2) & " " & GetMktName(Alloc(n).MktCodes))
                    End If
                Next
                ' counter moves past the Equity parent only after its children have been attached.
                counter += 1
            End If
            ' Worked example: with Equity absent and Debt present, counter is still 0, so the Debt
            ' parent lands at index 0 and its children attach to it.
            If TotalRisk_Marg_FI <> 0 Then
                ' The Debt parent sits at index counter, which counts only the parents added
                ' before it.
                TreeViewRisk.Nodes.Add(FormatPercent(TotalRisk_Marg_FI, 2) & " Debt")
                ' This is the same walk over all assets, keeping only Debt markets.
                For n = 0 To NumOfAssets - 1
                    ' Debt children are matched on the full class name Debt.
                    If Alloc(n).AssetClass = "Debt" Then
                        TreeViewRisk.Nodes(counter).Nodes.Add(FormatPercent(Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage, 2) & " " & GetMktName(Alloc(n).MktCodes))
                    End If
                Next
                ' After Debt, counter equals the number of parents added so far.
                counter += 1
            End If
            ' Liquidity follows the same pattern: the parent is added only for a nonzero total,
            ' and its children are found by an exact class match.
            If TotalRisk_Marg_LIQ <> 0 Then
                ' The label pairs the two-decimal percentage with the class name, for example
                ' 1.25% Liquidity for a total of 0.0125.
                TreeViewRisk.Nodes.Add(FormatPercent(TotalRisk_Marg_LIQ, 2) & " Liquidity")
                For n = 0 To NumOfAssets - 1
                    If Alloc(n).AssetClass = "Liquidity" Then
                        TreeViewRisk.Nodes(counter).Nodes.Add(FormatPercent(Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage, 2) & " " & GetMktName(Alloc(n).MktCodes))
                    End If
                Next
                ' counter moves past the Liquidity parent.
                counter += 1
            End If
            ' The Commodities parent uses the full class name, unlike its doughnut slice.
            If TotalRisk_Marg_CMD <> 0 Then
                ' A commodities total of 0.0045 would read 0.45% Commodities here.
                TreeViewRisk.Nodes.Add(FormatPercent(TotalRisk_Marg_CMD, 2) & " Commodities")
                For n = 0 To NumOfAssets - 1
                    If Alloc(n).AssetClass = "Commodities" Then
                        TreeViewRisk.Nodes(counter).Nodes.Add(FormatPercent(Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage, 2) & " " & GetMktName(Alloc(n).MktCodes))
                    End If
                Next
                counter += 1
            End If
            ' The private equity block uses the same indexing through counter.
            If TotalRisk_Marg_PE <> 0 Then
                ' This label spells the class with a lower-case e, while the match below uses
                ' Private Equity.
                TreeViewRisk.Nodes.Add(FormatPercent(TotalRisk_Marg_PE, 2) & " Private equity")
                For n = 0 To NumOfAssets - 1
                    If Alloc(n).AssetClass = "Private Equity" Then
                        TreeViewRisk.Nodes(counter).Nodes.Add(FormatPercent(Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage, 2) & " " & GetMktName(Alloc(n).MktCodes))
                    End If
                Next
                counter += 1
            End If
            ' The real estate block uses the same indexing through counter.
            If TotalRisk_Marg_RE <> 0 Then
                ' This label spells the class with a lower-case e, while the match below uses Real
                ' Estate.
                TreeViewRisk.Nodes.Add(FormatPercent(TotalRisk_Marg_RE, 2) & " Real estate")
                For n = 0 To NumOfAssets - 1
                    If Alloc(n).AssetClass = "Real Estate" Then
                        TreeViewRisk.Nodes(counter).Nodes.Add(FormatPercent(Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage, 2) & " " & GetMktName(Alloc(n).MktCodes))
                    End If
                Next
                counter += 1
            End If
            ' When every other class is present, Other is the seventh parent, at index 6.
            If TotalRisk_Marg_Other <> 0 Then
                ' The Other total gathers every class not matched in the totals loop, and lists them all.
                TreeViewRisk.Nodes.Add(FormatPercent(TotalRisk_Marg_Other, 2) & " Other")
                ' This walk visits every asset again and keeps those left out of all six named
                ' classes.
                For n = 0 To NumOfAssets - 1
                    ' The condition is the negation of the six equality tests in the totals loop.
                    ' Exactly the markets summed into Other therefore become its children.
                    If Not Alloc(n).AssetClass = "Equity" AndAlso Not Alloc(n).AssetClass = "Debt" AndAlso Not Alloc(n).AssetClass = "Liquidity" AndAlso Not Alloc(n).AssetClass = "Commodities" AndAlso Not Alloc(n).AssetClass = "Private Equity" AndAlso Not Alloc(n).AssetClass = "Real Estate" Then
                        ' The label calls GetMktName again instead of reading Alloc(n).MktName,
                        ' which was filled from the same call earlier.
                        TreeViewRisk.Nodes(counter).Nodes.Add(FormatPercent(Alloc(n).MarginalRisk * Alloc(n).WghValues * Alloc(n).WghSigns * Alloc(n).Leverage, 2) & " " & GetMktName(Alloc(n).MktCodes))
                    End If
                Next
                ' After the last block, counter equals the number of parents in the tree. Nothing
                ' reads it afterwards.
                counter += 1
            End If

            'UI specifications
            Dim GridRow As DataGridView
            ' GridRow refers to the same control as GridDetails, so every change below lands on
            ' GridDetails.
            GridRow = GridDetails
            ' iRow is reused for each fixed header row in turn, to set its height once its cells
            ' are written.
            Dim iRow As DataGridViewRow
            ' Rows are cleared and re-added one at a time, and every later cell address assumes
            ' this exact sequence. Rows 0 and 1 hold the summary figures, row 2 is a spacer, row 3
            ' holds the column titles, row 4 is a thin rule, and asset rows start at index 5.
            GridRow.Rows.Clear()
            ' The first Add creates row 0. Every later Add appends one row, so rows 0 to 4 exist
            ' before any asset row is added.
            GridRow.Rows.Add()

            ' Item takes the column first, then the row. The label cells in columns 0 and 2 are
            ' styled as headings, and their values sit to the right in columns 1 and 3.
            GridRow.Item(0, 0).Value = "Rendimento atteso (1y)"
            ' Heading cells get a steel blue background and white text. These cell styles override
            ' any row default.
            GridRow.Item(0, 0).Style.BackColor = Color.SteelBlue
            ' White text is set per cell, so only the label cells in columns 0 and 2 change
            ' colour.
            GridRow.Item(0, 0).Style.ForeColor = Color.White
            ' Labels are right-aligned so they sit next to their values in the column to the
            ' right.
            GridRow.Item(0, 0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Ret1y comes from the portfolio record, so it can differ from the figure in SFexpRet,
            ' which is the clicked point's Y value.
            GridRow.Item(1, 0).Value = FormatPercent(Port_Selected.Ret1y, 2)
            ' This is the label for the return-to-volatility ratio, in the same row as the
            ' expected return.
            GridRow.Item(2, 0).Value = "Rendimento/volatilità"
            GridRow.Item(2, 0).Style.BackColor = Color.SteelBlue
            GridRow.Item(2, 0).Style.ForeColor = Color.White
            ' The ratio label gets the same right alignment as the return label in column 0.
            GridRow.Item(2, 0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Return-to-volatility is a plain ratio rounded to two decimals, not a percent; for
            ' example, 0.4567 shows as 0.46.
            GridRow.Item(3, 0).Value = Math.Round(Port_Selected.Ret_Vol, 2)
            ' The summary rows are 16 pixels high, slightly lower than the 18-pixel title and
            ' asset rows.
            iRow = GridRow.Rows(0) : iRow.Height = 16

            ' Row 1 holds only the volatility pair in columns 0 and 1. Columns 2 and 3 stay empty.
            GridRow.Rows.Add()
            ' The volatility label is styled like the labels in row 0.
            GridRow.Item(0, 1).Value = "Volatilità attesa"
            GridRow.Item(0, 1).Style.BackColor = Color.SteelBlue
            GridRow.Item(0, 1).Style.ForeColor = Color.White
            GridRow.Item(0, 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Vol1y is shown as stored, so it can differ slightly from the rounded chart
            ' volatility used as the divisor of the marginal risk.
            GridRow.Item(1, 1).Value = FormatPercent(Port_Selected.Vol1y, 2)
            ' Row 1 is also 16 pixels high.
            iRow = GridRow.Rows(1) : iRow.Height = 16

            ' Row 2 is added with no values, only to open a gap between the summary and the table.
            GridRow.Rows.Add()
            ' Spacer row with no values, 4 pixels high.
            iRow = GridRow.Rows(2) : iRow.Height = 4

            ' Row 3 holds the four column titles on a dark green background.
            GridRow.Rows.Add()
            ' The market title sits over column 0, where each asset row shows GetMktName of its
            ' slot code.
            GridRow.Item(0, 3).Value = "Mercato"
            GridRow.Item(0, 3).Style.BackColor = Color.DarkGreen
            GridRow.Item(0, 3).Style.ForeColor = Color.White
            ' The weight title sits over column 1, which shows the slot weight without sign or
            ' leverage.
            GridRow.Item(1, 3).Value = "Peso"
            GridRow.Item(1, 3).Style.BackColor = Color.DarkGreen
            GridRow.Item(1, 3).Style.ForeColor = Color.White
            ' The position title sits over column 2, which shows the long or short text with the
            ' leverage.
            GridRow.Item(2, 3).Value = "Posizione"
            GridRow.Item(2, 3).Style.BackColor = Color.DarkGreen
            GridRow.Item(2, 3).Style.ForeColor = Color.White
            ' The exposure title sits over column 3, which shows weight times leverage times sign.
            GridRow.Item(3, 3).Value = "Esposizione"
            GridRow.Item(3, 3).Style.BackColor = Color.DarkGreen
            GridRow.Item(3, 3).Style.ForeColor = Color.White
            ' Column titles are market, weight, position and exposure, in that column order. The
            ' asset rows below write into the same four columns.
            iRow = GridRow.Rows(3) : iRow.Height = 18

            ' Row 4 holds no values. Only its four cells are painted dark gray.
            GridRow.Rows.Add()
            ' Each of the four cells is painted on its own, so a fifth grid column would stay
            ' unpainted in this rule row.
            GridRow.Item(0, 4).Style.BackColor = Color.DarkGray
            GridRow.Item(1, 4).Style.BackColor = Color.DarkGray
            GridRow.Item(2, 4).Style.BackColor = Color.DarkGray
            GridRow.Item(3, 4).Style.BackColor = Color.DarkGray
            ' Two-pixel dark rule between the titles and the asset rows.
            iRow = GridRow.Rows(4) : iRow.Height = 2

            ' The portfolio's own slots Code1, Code2 and so on are written by position, one row
            ' per slot starting at row 5, so asset k lands on row 4 + k. Unlike in Alloc, empty
            ' slots are not skipped here. Only counts from 2 to 12 have a case; any other count
            ' leaves the grid with just its header rows.
            Select Case Port_Selected.NumOfAssets
                ' A two-asset portfolio fills rows 5 and 6. Row 6 gets the banding colour.
                Case 2
                    ' Each row is added before its cells are addressed. Item with a row index that
                    ' does not exist yet would throw.
                    GridRow.Rows.Add()
                    ' The market name comes straight from the code slot. The weight is shown
                    ' unsigned and unlevered, with one decimal.
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    ' A weight of 0.254 shows as 25.4%. Format and decimal separator follow the
                    ' current culture.
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    ' The row is captured right after it is added, so its height can be set once
                    ' its cells are written.
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    ' A sign above zero reads as long, in green, and a sign below zero as short,
                    ' in red. A sign of exactly zero leaves the position cell empty, while the
                    ' exposure shows 0.0%.
                    If Port_Selected.Sign1 > 0 Then
                        ' CStr prints the leverage in the current culture; for example, 1.5 in a
                        ' comma locale reads "1,5 x di leva".
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        ' Green text is set on the position cell only, not on the whole row.
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    ' This test is separate from the one above, not an Else, so a sign of zero
                    ' matches neither branch.
                    If Port_Selected.Sign1 < 0 Then
                        ' A short position shows the leverage as a positive number. The direction
                        ' is carried only by the word Short and the red colour.
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        ' Red text marks the short position cell.
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    ' Exposure is weight times leverage times sign; for example, 0.30, 2 and -1
                    ' give -60.0%. This is the same product that feeds the marginal risk and the
                    ' class totals.
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    ' Asset rows are 18 pixels high, the same as the title row.
                    iRow1.Height = 18

                    ' The second asset row follows the same pattern, with Code2 and its weight,
                    ' sign and leverage.
                    GridRow.Rows.Add()
                    ' Slot 2 is read by position here, whether or not Code1 was empty.
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    ' iRow2 is declared inside the Case, so each case has its own set of row
                    ' variables.
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    ' Position text and colour follow the same sign tests as the first row.
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    ' A negative slot 2 sign gives the red Short text.
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    ' The exposure of slot 2 is the same signed, levered product that was used for
                    ' Alloc, as far as packing put slot 2 at the same index.
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    ' Row 6 is 18 pixels high like every asset row.
                    iRow2.Height = 18
                    ' Every second asset row (the 2nd, 4th, 6th and so on) gets a light background
                    ' for banding. The other rows keep the grid default.
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                ' Each case repeats the blocks above for its own count and adds one row per extra
                ' slot. A new count needs its own case, with rows up to 4 + count.
                Case 3

                    ' Case 3 fills rows 5 to 7 and bands only row 6, so an odd count ends on an
                    ' unbanded row.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    ' Row 5 is captured as in the two-asset case.
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    If Port_Selected.Sign1 > 0 Then
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign1 < 0 Then
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    iRow1.Height = 18

                    ' The second row of this case matches the two-asset layout exactly.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    iRow2.Height = 18
                    ' Row 6 carries the banding colour in every case that has a second asset.
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' The third asset goes to row 7, which stays unbanded.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 7).Value = GetMktName(Port_Selected.Code3)
                    GridRow.Item(1, 7).Value = FormatPercent(Port_Selected.Wgh3, 1)
                    ' iRow3 refers to row 7 and is used only for its height.
                    Dim iRow3 As DataGridViewRow = GridRow.Rows(7)
                    If Port_Selected.Sign3 > 0 Then
                        GridRow.Item(2, 7).Value = "Long (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign3 < 0 Then
                        GridRow.Item(2, 7).Value = "Short (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 7).Value = FormatPercent(Port_Selected.Wgh3 * Port_Selected.Lev3 * Port_Selected.Sign3, 1)
                    ' Row 7 is the last row for three assets. Nothing is added after it in this
                    ' case.
                    iRow3.Height = 18

                ' Four assets fill rows 5 to 8, with rows 6 and 8 banded.
                Case 4

                    ' Case 4 begins with the same first row as the smaller cases.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    If Port_Selected.Sign1 > 0 Then
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign1 < 0 Then
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    iRow1.Height = 18

                    ' The second row is banded in this case too.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    iRow2.Height = 18
                    ' Row 6 is banded.
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' The third asset row stays unbanded.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 7).Value = GetMktName(Port_Selected.Code3)
                    GridRow.Item(1, 7).Value = FormatPercent(Port_Selected.Wgh3, 1)
                    Dim iRow3 As DataGridViewRow = GridRow.Rows(7)
                    If Port_Selected.Sign3 > 0 Then
                        GridRow.Item(2, 7).Value = "Long (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign3 < 0 Then
                        GridRow.Item(2, 7).Value = "Short (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 7).Value = FormatPercent(Port_Selected.Wgh3 * Port_Selected.Lev3 * Port_Selected.Sign3, 1)
                    iRow3.Height = 18

                    ' The fourth asset goes to row 8, the last row for four assets.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 8).Value = GetMktName(Port_Selected.Code4)
                    GridRow.Item(1, 8).Value = FormatPercent(Port_Selected.Wgh4, 1)
                    ' iRow4 refers to row 8.
                    Dim iRow4 As DataGridViewRow = GridRow.Rows(8)
                    If Port_Selected.Sign4 > 0 Then
                        GridRow.Item(2, 8).Value = "Long (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign4 < 0 Then
                        GridRow.Item(2, 8).Value = "Short (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 8).Value = FormatPercent(Port_Selected.Wgh4 * Port_Selected.Lev4 * Port_Selected.Sign4, 1)
                    iRow4.Height = 18
                    ' Row 8 is banded as the fourth asset row.
                    iRow4.DefaultCellStyle.BackColor = Color.WhiteSmoke

                ' Case 5 fills rows 5 to 9. Rows 6 and 8 are banded and row 9 is not.
                Case 5

                    ' The first row repeats the layout used in every case.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    If Port_Selected.Sign1 > 0 Then
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign1 < 0 Then
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    iRow1.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    iRow2.Height = 18
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' The third row stays unbanded.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 7).Value = GetMktName(Port_Selected.Code3)
                    GridRow.Item(1, 7).Value = FormatPercent(Port_Selected.Wgh3, 1)
                    Dim iRow3 As DataGridViewRow = GridRow.Rows(7)
                    If Port_Selected.Sign3 > 0 Then
                        GridRow.Item(2, 7).Value = "Long (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign3 < 0 Then
                        GridRow.Item(2, 7).Value = "Short (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 7).Value = FormatPercent(Port_Selected.Wgh3 * Port_Selected.Lev3 * Port_Selected.Sign3, 1)
                    iRow3.Height = 18

                    ' The fourth row goes to row 8.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 8).Value = GetMktName(Port_Selected.Code4)
                    GridRow.Item(1, 8).Value = FormatPercent(Port_Selected.Wgh4, 1)
                    Dim iRow4 As DataGridViewRow = GridRow.Rows(8)
                    If Port_Selected.Sign4 > 0 Then
                        GridRow.Item(2, 8).Value = "Long (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign4 < 0 Then
                        GridRow.Item(2, 8).Value = "Short (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 8).Value = FormatPercent(Port_Selected.Wgh4 * Port_Selected.Lev4 * Port_Selected.Sign4, 1)
                    iRow4.Height = 18
                    ' Row 8 is banded.
                    iRow4.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' The fifth asset goes to row 9, taking its values from the slot 5 fields.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 9).Value = GetMktName(Port_Selected.Code5)
                    GridRow.Item(1, 9).Value = FormatPercent(Port_Selected.Wgh5, 1)
                    Dim iRow5 As DataGridViewRow = GridRow.Rows(9)
                    If Port_Selected.Sign5 > 0 Then
                        GridRow.Item(2, 9).Value = "Long (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign5 < 0 Then
                        GridRow.Item(2, 9).Value = "Short (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 9).Value = FormatPercent(Port_Selected.Wgh5 * Port_Selected.Lev5 * Port_Selected.Sign5, 1)
                    ' Row 9 ends this case without banding.
                    iRow5.Height = 18

                ' Case 6 fills rows 5 to 10 and bands rows 6, 8 and 10.
                Case 6

                    ' The first row repeats the layout used in every case.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    If Port_Selected.Sign1 > 0 Then
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign1 < 0 Then
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    iRow1.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    iRow2.Height = 18
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 7).Value = GetMktName(Port_Selected.Code3)
                    GridRow.Item(1, 7).Value = FormatPercent(Port_Selected.Wgh3, 1)
                    Dim iRow3 As DataGridViewRow = GridRow.Rows(7)
                    If Port_Selected.Sign3 > 0 Then
                        GridRow.Item(2, 7).Value = "Long (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign3 < 0 Then
                        GridRow.Item(2, 7).Value = "Short (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 7).Value = FormatPercent(Port_Selected.Wgh3 * Port_Selected.Lev3 * Port_Selected.Sign3, 1)
                    iRow3.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 8).Value = GetMktName(Port_Selected.Code4)
                    GridRow.Item(1, 8).Value = FormatPercent(Port_Selected.Wgh4, 1)
                    Dim iRow4 As DataGridViewRow = GridRow.Rows(8)
                    If Port_Selected.Sign4 > 0 Then
                        GridRow.Item(2, 8).Value = "Long (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign4 < 0 Then
                        GridRow.Item(2, 8).Value = "Short (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 8).Value = FormatPercent(Port_Selected.Wgh4 * Port_Selected.Lev4 * Port_Selected.Sign4, 1)
                    iRow4.Height = 18
                    iRow4.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 9).Value = GetMktName(Port_Selected.Code5)
                    GridRow.Item(1, 9).Value = FormatPercent(Port_Selected.Wgh5, 1)
                    Dim iRow5 As DataGridViewRow = GridRow.Rows(9)
                    If Port_Selected.Sign5 > 0 Then
                        GridRow.Item(2, 9).Value = "Long (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign5 < 0 Then
                        GridRow.Item(2, 9).Value = "Short (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 9).Value = FormatPercent(Port_Selected.Wgh5 * Port_Selected.Lev5 * Port_Selected.Sign5, 1)
                    iRow5.Height = 18

                    ' The sixth asset goes to row 10, from the slot 6 fields.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 10).Value = GetMktName(Port_Selected.Code6)
                    GridRow.Item(1, 10).Value = FormatPercent(Port_Selected.Wgh6, 1)
                    ' iRow6 refers to row 10.
                    Dim iRow6 As DataGridViewRow = GridRow.Rows(10)
                    If Port_Selected.Sign6 > 0 Then
                        GridRow.Item(2, 10).Value = "Long (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign6 < 0 Then
                        GridRow.Item(2, 10).Value = "Short (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 10).Value = FormatPercent(Port_Selected.Wgh6 * Port_Selected.Lev6 * Port_Selected.Sign6, 1)
                    iRow6.Height = 18
                    ' Row 10 is banded as an even-numbered asset row.
                    iRow6.DefaultCellStyle.BackColor = Color.WhiteSmoke

                ' Case 7 fills rows 5 to 11. The seventh row, at index 11, is unbanded.
                Case 7

                    GridRow.Rows.Add()
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    If Port_Selected.Sign1 > 0 Then
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign1 < 0 Then
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    iRow1.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    iRow2.Height = 18
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 7).Value = GetMktName(Port_Selected.Code3)
                    GridRow.Item(1, 7).Value = FormatPercent(Port_Selected.Wgh3, 1)
                    Dim iRow3 As DataGridViewRow = GridRow.Rows(7)
                    If Port_Selected.Sign3 > 0 Then
                        GridRow.Item(2, 7).Value = "Long (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign3 < 0 Then
                        GridRow.Item(2, 7).Value = "Short (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 7).Value = FormatPercent(Port_Selected.Wgh3 * Port_Selected.Lev3 * Port_Selected.Sign3, 1)
                    iRow3.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 8).Value = GetMktName(Port_Selected.Code4)
                    GridRow.Item(1, 8).Value = FormatPercent(Port_Selected.Wgh4, 1)
                    Dim iRow4 As DataGridViewRow = GridRow.Rows(8)
                    If Port_Selected.Sign4 > 0 Then
                        GridRow.Item(2, 8).Value = "Long (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign4 < 0 Then
                        GridRow.Item(2, 8).Value = "Short (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 8).Value = FormatPercent(Port_Selected.Wgh4 * Port_Selected.Lev4 * Port_Selected.Sign4, 1)
                    iRow4.Height = 18
                    iRow4.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 9).Value = GetMktName(Port_Selected.Code5)
                    GridRow.Item(1, 9).Value = FormatPercent(Port_Selected.Wgh5, 1)
                    Dim iRow5 As DataGridViewRow = GridRow.Rows(9)
                    If Port_Selected.Sign5 > 0 Then
                        GridRow.Item(2, 9).Value = "Long (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign5 < 0 Then
                        GridRow.Item(2, 9).Value = "Short (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 9).Value = FormatPercent(Port_Selected.Wgh5 * Port_Selected.Lev5 * Port_Selected.Sign5, 1)
                    iRow5.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 10).Value = GetMktName(Port_Selected.Code6)
                    GridRow.Item(1, 10).Value = FormatPercent(Port_Selected.Wgh6, 1)
                    Dim iRow6 As DataGridViewRow = GridRow.Rows(10)
                    If Port_Selected.Sign6 > 0 Then
                        GridRow.Item(2, 10).Value = "Long (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign6 < 0 Then
                        GridRow.Item(2, 10).Value = "Short (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 10).Value = FormatPercent(Port_Selected.Wgh6 * Port_Selected.Lev6 * Port_Selected.Sign6, 1)
                    iRow6.Height = 18
                    iRow6.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' The seventh asset reads the slot 7 fields into row 11.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 11).Value = GetMktName(Port_Selected.Code7)
                    GridRow.Item(1, 11).Value = FormatPercent(Port_Selected.Wgh7, 1)
                    Dim iRow7 As DataGridViewRow = GridRow.Rows(11)
                    If Port_Selected.Sign7 > 0 Then
                        GridRow.Item(2, 11).Value = "Long (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign7 < 0 Then
                        GridRow.Item(2, 11).Value = "Short (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 11).Value = FormatPercent(Port_Selected.Wgh7 * Port_Selected.Lev7 * Port_Selected.Sign7, 1)
                    ' Row 11 ends this case without banding.
                    iRow7.Height = 18

                ' Case 8 fills rows 5 to 12 and bands rows 6, 8, 10 and 12.
                Case 8

                    GridRow.Rows.Add()
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    If Port_Selected.Sign1 > 0 Then
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign1 < 0 Then
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    iRow1.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    iRow2.Height = 18
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 7).Value = GetMktName(Port_Selected.Code3)
                    GridRow.Item(1, 7).Value = FormatPercent(Port_Selected.Wgh3, 1)
                    Dim iRow3 As DataGridViewRow = GridRow.Rows(7)
                    If Port_Selected.Sign3 > 0 Then
                        GridRow.Item(2, 7).Value = "Long (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign3 < 0 Then
                        GridRow.Item(2, 7).Value = "Short (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 7).Value = FormatPercent(Port_Selected.Wgh3 * Port_Selected.Lev3 * Port_Selected.Sign3, 1)
                    iRow3.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 8).Value = GetMktName(Port_Selected.Code4)
                    GridRow.Item(1, 8).Value = FormatPercent(Port_Selected.Wgh4, 1)
                    Dim iRow4 As DataGridViewRow = GridRow.Rows(8)
                    If Port_Selected.Sign4 > 0 Then
                        GridRow.Item(2, 8).Value = "Long (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign4 < 0 Then
                        GridRow.Item(2, 8).Value = "Short (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 8).Value = FormatPercent(Port_Selected.Wgh4 * Port_Selected.Lev4 * Port_Selected.Sign4, 1)
                    iRow4.Height = 18
                    iRow4.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 9).Value = GetMktName(Port_Selected.Code5)
                    GridRow.Item(1, 9).Value = FormatPercent(Port_Selected.Wgh5, 1)
                    Dim iRow5 As DataGridViewRow = GridRow.Rows(9)
                    If Port_Selected.Sign5 > 0 Then
                        GridRow.Item(2, 9).Value = "Long (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign5 < 0 Then
                        GridRow.Item(2, 9).Value = "Short (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 9).Value = FormatPercent(Port_Selected.Wgh5 * Port_Selected.Lev5 * Port_Selected.Sign5, 1)
                    iRow5.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 10).Value = GetMktName(Port_Selected.Code6)
                    GridRow.Item(1, 10).Value = FormatPercent(Port_Selected.Wgh6, 1)
                    Dim iRow6 As DataGridViewRow = GridRow.Rows(10)
                    If Port_Selected.Sign6 > 0 Then
                        GridRow.Item(2, 10).Value = "Long (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign6 < 0 Then
                        GridRow.Item(2, 10).Value = "Short (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 10).Value = FormatPercent(Port_Selected.Wgh6 * Port_Selected.Lev6 * Port_Selected.Sign6, 1)
                    iRow6.Height = 18
                    iRow6.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 11).Value = GetMktName(Port_Selected.Code7)
                    GridRow.Item(1, 11).Value = FormatPercent(Port_Selected.Wgh7, 1)
                    Dim iRow7 As DataGridViewRow = GridRow.Rows(11)
                    If Port_Selected.Sign7 > 0 Then
                        GridRow.Item(2, 11).Value = "Long (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign7 < 0 Then
                        GridRow.Item(2, 11).Value = "Short (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 11).Value = FormatPercent(Port_Selected.Wgh7 * Port_Selected.Lev7 * Port_Selected.Sign7, 1)
                    iRow7.Height = 18

                    ' The eighth asset reads the slot 8 fields into row 12.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 12).Value = GetMktName(Port_Selected.Code8)
                    GridRow.Item(1, 12).Value = FormatPercent(Port_Selected.Wgh8, 1)
                    Dim iRow8 As DataGridViewRow = GridRow.Rows(12)
                    If Port_Selected.Sign8 > 0 Then
                        GridRow.Item(2, 12).Value = "Long (" & CStr(Port_Selected.Lev8) & " x di leva)"
                        GridRow.Item(2, 12).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign8 < 0 Then
                        GridRow.Item(2, 12).Value = "Short (" & CStr(Port_Selected.Lev8) & " x di leva)"
                        GridRow.Item(2, 12).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 12).Value = FormatPercent(Port_Selected.Wgh8 * Port_Selected.Lev8 * Port_Selected.Sign8, 1)
                    iRow8.Height = 18
                    ' Row 12 is banded as the eighth asset row.
                    iRow8.DefaultCellStyle.BackColor = Color.WhiteSmoke

                ' Case 9 fills rows 5 to 13. Row 13 is unbanded.
                Case 9

                    GridRow.Rows.Add()
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    If Port_Selected.Sign1 > 0 Then
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign1 < 0 Then
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    iRow1.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    iRow2.Height = 18
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 7).Value = GetMktName(Port_Selected.Code3)
                    GridRow.Item(1, 7).Value = FormatPercent(Port_Selected.Wgh3, 1)
                    Dim iRow3 As DataGridViewRow = GridRow.Rows(7)
                    If Port_Selected.Sign3 > 0 Then
                        GridRow.Item(2, 7).Value = "Long (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign3 < 0 Then
                        GridRow.Item(2, 7).Value = "Short (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 7).Value = FormatPercent(Port_Selected.Wgh3 * Port_Selected.Lev3 * Port_Selected.Sign3, 1)
                    iRow3.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 8).Value = GetMktName(Port_Selected.Code4)
                    GridRow.Item(1, 8).Value = FormatPercent(Port_Selected.Wgh4, 1)
                    Dim iRow4 As DataGridViewRow = GridRow.Rows(8)
                    If Port_Selected.Sign4 > 0 Then
                        GridRow.Item(2, 8).Value = "Long (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign4 < 0 Then
                        GridRow.Item(2, 8).Value = "Short (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 8).Value = FormatPercent(Port_Selected.Wgh4 * Port_Selected.Lev4 * Port_Selected.Sign4, 1)
                    iRow4.Height = 18
                    iRow4.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 9).Value = GetMktName(Port_Selected.Code5)
                    GridRow.Item(1, 9).Value = FormatPercent(Port_Selected.Wgh5, 1)
                    Dim iRow5 As DataGridViewRow = GridRow.Rows(9)
                    If Port_Selected.Sign5 > 0 Then
                        GridRow.Item(2, 9).Value = "Long (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign5 < 0 Then
                        GridRow.Item(2, 9).Value = "Short (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 9).Value = FormatPercent(Port_Selected.Wgh5 * Port_Selected.Lev5 * Port_Selected.Sign5, 1)
                    iRow5.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 10).Value = GetMktName(Port_Selected.Code6)
                    GridRow.Item(1, 10).Value = FormatPercent(Port_Selected.Wgh6, 1)
                    Dim iRow6 As DataGridViewRow = GridRow.Rows(10)
                    If Port_Selected.Sign6 > 0 Then
                        GridRow.Item(2, 10).Value = "Long (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign6 < 0 Then
                        GridRow.Item(2, 10).Value = "Short (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 10).Value = FormatPercent(Port_Selected.Wgh6 * Port_Selected.Lev6 * Port_Selected.Sign6, 1)
                    iRow6.Height = 18
                    iRow6.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 11).Value = GetMktName(Port_Selected.Code7)
                    GridRow.Item(1, 11).Value = FormatPercent(Port_Selected.Wgh7, 1)
                    Dim iRow7 As DataGridViewRow = GridRow.Rows(11)
                    If Port_Selected.Sign7 > 0 Then
                        GridRow.Item(2, 11).Value = "Long (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign7 < 0 Then
                        GridRow.Item(2, 11).Value = "Short (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 11).Value = FormatPercent(Port_Selected.Wgh7 * Port_Selected.Lev7 * Port_Selected.Sign7, 1)
                    iRow7.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 12).Value = GetMktName(Port_Selected.Code8)
                    GridRow.Item(1, 12).Value = FormatPercent(Port_Selected.Wgh8, 1)
                    Dim iRow8 As DataGridViewRow = GridRow.Rows(12)
                    If Port_Selected.Sign8 > 0 Then
                        GridRow.Item(2, 12).Value = "Long (" & CStr(Port_Selected.Lev8) & " x di leva)"
                        GridRow.Item(2, 12).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign8 < 0 Then
                        GridRow.Item(2, 12).Value = "Short (" & CStr(Port_Selected.Lev8) & " x di leva)"
                        GridRow.Item(2, 12).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 12).Value = FormatPercent(Port_Selected.Wgh8 * Port_Selected.Lev8 * Port_Selected.Sign8, 1)
                    iRow8.Height = 18
                    iRow8.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' The ninth asset reads the slot 9 fields into row 13.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 13).Value = GetMktName(Port_Selected.Code9)
                    GridRow.Item(1, 13).Value = FormatPercent(Port_Selected.Wgh9, 1)
                    Dim iRow9 As DataGridViewRow = GridRow.Rows(13)
                    If Port_Selected.Sign9 > 0 Then
                        GridRow.Item(2, 13).Value = "Long (" & CStr(Port_Selected.Lev9) & " x di leva)"
                        GridRow.Item(2, 13).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign9 < 0 Then
                        GridRow.Item(2, 13).Value = "Short (" & CStr(Port_Selected.Lev9) & " x di leva)"
                        GridRow.Item(2, 13).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 13).Value = FormatPercent(Port_Selected.Wgh9 * Port_Selected.Lev9 * Port_Selected.Sign9, 1)
                    ' Row 13 ends this case without banding.
                    iRow9.Height = 18

                ' Case 10 fills rows 5 to 14 and bands the even asset rows up to row 14.
                Case 10

                    GridRow.Rows.Add()
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    If Port_Selected.Sign1 > 0 Then
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign1 < 0 Then
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    iRow1.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    iRow2.Height = 18
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 7).Value = GetMktName(Port_Selected.Code3)
                    GridRow.Item(1, 7).Value = FormatPercent(Port_Selected.Wgh3, 1)
                    Dim iRow3 As DataGridViewRow = GridRow.Rows(7)
                    If Port_Selected.Sign3 > 0 Then
                        GridRow.Item(2, 7).Value = "Long (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign3 < 0 Then
                        GridRow.Item(2, 7).Value = "Short (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 7).Value = FormatPercent(Port_Selected.Wgh3 * Port_Selected.Lev3 * Port_Selected.Sign3, 1)
                    iRow3.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 8).Value = GetMktName(Port_Selected.Code4)
                    GridRow.Item(1, 8).Value = FormatPercent(Port_Selected.Wgh4, 1)
                    Dim iRow4 As DataGridViewRow = GridRow.Rows(8)
                    If Port_Selected.Sign4 > 0 Then
                        GridRow.Item(2, 8).Value = "Long (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign4 < 0 Then
                        GridRow.Item(2, 8).Value = "Short (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 8).Value = FormatPercent(Port_Selected.Wgh4 * Port_Selected.Lev4 * Port_Selected.Sign4, 1)
                    iRow4.Height = 18
                    iRow4.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 9).Value = GetMktName(Port_Selected.Code5)
                    GridRow.Item(1, 9).Value = FormatPercent(Port_Selected.Wgh5, 1)
                    Dim iRow5 As DataGridViewRow = GridRow.Rows(9)
                    If Port_Selected.Sign5 > 0 Then
                        GridRow.Item(2, 9).Value = "Long (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign5 < 0 Then
                        GridRow.Item(2, 9).Value = "Short (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 9).Value = FormatPercent(Port_Selected.Wgh5 * Port_Selected.Lev5 * Port_Selected.Sign5, 1)
                    iRow5.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 10).Value = GetMktName(Port_Selected.Code6)
                    GridRow.Item(1, 10).Value = FormatPercent(Port_Selected.Wgh6, 1)
                    Dim iRow6 As DataGridViewRow = GridRow.Rows(10)
                    If Port_Selected.Sign6 > 0 Then
                        GridRow.Item(2, 10).Value = "Long (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign6 < 0 Then
                        GridRow.Item(2, 10).Value = "Short (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 10).Value = FormatPercent(Port_Selected.Wgh6 * Port_Selected.Lev6 * Port_Selected.Sign6, 1)
                    iRow6.Height = 18
                    iRow6.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 11).Value = GetMktName(Port_Selected.Code7)
                    GridRow.Item(1, 11).Value = FormatPercent(Port_Selected.Wgh7, 1)
                    Dim iRow7 As DataGridViewRow = GridRow.Rows(11)
                    If Port_Selected.Sign7 > 0 Then
                        GridRow.Item(2, 11).Value = "Long (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign7 < 0 Then
                        GridRow.Item(2, 11).Value = "Short (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 11).Value = FormatPercent(Port_Selected.Wgh7 * Port_Selected.Lev7 * Port_Selected.Sign7, 1)
                    iRow7.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 12).Value = GetMktName(Port_Selected.Code8)
                    GridRow.Item(1, 12).Value = FormatPercent(Port_Selected.Wgh8, 1)
                    Dim iRow8 As DataGridViewRow = GridRow.Rows(12)
                    If Port_Selected.Sign8 > 0 Then
                        GridRow.Item(2, 12).Value = "Long (" & CStr(Port_Selected.Lev8) & " x di leva)"
                        GridRow.Item(2, 12).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign8 < 0 Then
                        GridRow.Item(2, 12).Value = "Short (" & CStr(Port_Selected.Lev8) & " x di leva)"
                        GridRow.Item(2, 12).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 12).Value = FormatPercent(Port_Selected.Wgh8 * Port_Selected.Lev8 * Port_Selected.Sign8, 1)
                    iRow8.Height = 18
                    iRow8.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 13).Value = GetMktName(Port_Selected.Code9)
                    GridRow.Item(1, 13).Value = FormatPercent(Port_Selected.Wgh9, 1)
                    Dim iRow9 As DataGridViewRow = GridRow.Rows(13)
                    If Port_Selected.Sign9 > 0 Then
                        GridRow.Item(2, 13).Value = "Long (" & CStr(Port_Selected.Lev9) & " x di leva)"
                        GridRow.Item(2, 13).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign9 < 0 Then
                        GridRow.Item(2, 13).Value = "Short (" & CStr(Port_Selected.Lev9) & " x di leva)"
                        GridRow.Item(2, 13).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 13).Value = FormatPercent(Port_Selected.Wgh9 * Port_Selected.Lev9 * Port_Selected.Sign9, 1)
                    iRow9.Height = 18

                    ' The tenth asset reads the slot 10 fields into row 14.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 14).Value = GetMktName(Port_Selected.Code10)
                    GridRow.Item(1, 14).Value = FormatPercent(Port_Selected.Wgh10, 1)
                    Dim iRow10 As DataGridViewRow = GridRow.Rows(14)
                    If Port_Selected.Sign10 > 0 Then
                        GridRow.Item(2, 14).Value = "Long (" & CStr(Port_Selected.Lev10) & " x di leva)"
                        GridRow.Item(2, 14).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign10 < 0 Then
                        GridRow.Item(2, 14).Value = "Short (" & CStr(Port_Selected.Lev10) & " x di leva)"
                        GridRow.Item(2, 14).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 14).Value = FormatPercent(Port_Selected.Wgh10 * Port_Selected.Lev10 * Port_Selected.Sign10, 1)
                    iRow10.Height = 18
                    ' Row 14 is banded as the tenth asset row.
                    iRow10.DefaultCellStyle.BackColor = Color.WhiteSmoke

                ' Case 11 fills rows 5 to 15. Row 15 is unbanded.
                Case 11

                    GridRow.Rows.Add()
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    If Port_Selected.Sign1 > 0 Then
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign1 < 0 Then
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    iRow1.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    iRow2.Height = 18
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 7).Value = GetMktName(Port_Selected.Code3)
                    GridRow.Item(1, 7).Value = FormatPercent(Port_Selected.Wgh3, 1)
                    Dim iRow3 As DataGridViewRow = GridRow.Rows(7)
                    If Port_Selected.Sign3 > 0 Then
                        GridRow.Item(2, 7).Value = "Long (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign3 < 0 Then
                        GridRow.Item(2, 7).Value = "Short (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 7).Value = FormatPercent(Port_Selected.Wgh3 * Port_Selected.Lev3 * Port_Selected.Sign3, 1)
                    iRow3.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 8).Value = GetMktName(Port_Selected.Code4)
                    GridRow.Item(1, 8).Value = FormatPercent(Port_Selected.Wgh4, 1)
                    Dim iRow4 As DataGridViewRow = GridRow.Rows(8)
                    If Port_Selected.Sign4 > 0 Then
                        GridRow.Item(2, 8).Value = "Long (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign4 < 0 Then
                        GridRow.Item(2, 8).Value = "Short (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 8).Value = FormatPercent(Port_Selected.Wgh4 * Port_Selected.Lev4 * Port_Selected.Sign4, 1)
                    iRow4.Height = 18
                    iRow4.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 9).Value = GetMktName(Port_Selected.Code5)
                    GridRow.Item(1, 9).Value = FormatPercent(Port_Selected.Wgh5, 1)
                    Dim iRow5 As DataGridViewRow = GridRow.Rows(9)
                    If Port_Selected.Sign5 > 0 Then
                        GridRow.Item(2, 9).Value = "Long (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign5 < 0 Then
                        GridRow.Item(2, 9).Value = "Short (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 9).Value = FormatPercent(Port_Selected.Wgh5 * Port_Selected.Lev5 * Port_Selected.Sign5, 1)
                    iRow5.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 10).Value = GetMktName(Port_Selected.Code6)
                    GridRow.Item(1, 10).Value = FormatPercent(Port_Selected.Wgh6, 1)
                    Dim iRow6 As DataGridViewRow = GridRow.Rows(10)
                    If Port_Selected.Sign6 > 0 Then
                        GridRow.Item(2, 10).Value = "Long (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign6 < 0 Then
                        GridRow.Item(2, 10).Value = "Short (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 10).Value = FormatPercent(Port_Selected.Wgh6 * Port_Selected.Lev6 * Port_Selected.Sign6, 1)
                    iRow6.Height = 18
                    iRow6.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 11).Value = GetMktName(Port_Selected.Code7)
                    GridRow.Item(1, 11).Value = FormatPercent(Port_Selected.Wgh7, 1)
                    Dim iRow7 As DataGridViewRow = GridRow.Rows(11)
                    If Port_Selected.Sign7 > 0 Then
                        GridRow.Item(2, 11).Value = "Long (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign7 < 0 Then
                        GridRow.Item(2, 11).Value = "Short (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 11).Value = FormatPercent(Port_Selected.Wgh7 * Port_Selected.Lev7 * Port_Selected.Sign7, 1)
                    iRow7.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 12).Value = GetMktName(Port_Selected.Code8)
                    GridRow.Item(1, 12).Value = FormatPercent(Port_Selected.Wgh8, 1)
                    Dim iRow8 As DataGridViewRow = GridRow.Rows(12)
                    If Port_Selected.Sign8 > 0 Then
                        GridRow.Item(2, 12).Value = "Long (" & CStr(Port_Selected.Lev8) & " x di leva)"
                        GridRow.Item(2, 12).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign8 < 0 Then
                        GridRow.Item(2, 12).Value = "Short (" & CStr(Port_Selected.Lev8) & " x di leva)"
                        GridRow.Item(2, 12).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 12).Value = FormatPercent(Port_Selected.Wgh8 * Port_Selected.Lev8 * Port_Selected.Sign8, 1)
                    iRow8.Height = 18
                    iRow8.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 13).Value = GetMktName(Port_Selected.Code9)
                    GridRow.Item(1, 13).Value = FormatPercent(Port_Selected.Wgh9, 1)
                    Dim iRow9 As DataGridViewRow = GridRow.Rows(13)
                    If Port_Selected.Sign9 > 0 Then
                        GridRow.Item(2, 13).Value = "Long (" & CStr(Port_Selected.Lev9) & " x di leva)"
                        GridRow.Item(2, 13).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign9 < 0 Then
                        GridRow.Item(2, 13).Value = "Short (" & CStr(Port_Selected.Lev9) & " x di leva)"
                        GridRow.Item(2, 13).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 13).Value = FormatPercent(Port_Selected.Wgh9 * Port_Selected.Lev9 * Port_Selected.Sign9, 1)
                    iRow9.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 14).Value = GetMktName(Port_Selected.Code10)
                    GridRow.Item(1, 14).Value = FormatPercent(Port_Selected.Wgh10, 1)
                    Dim iRow10 As DataGridViewRow = GridRow.Rows(14)
                    If Port_Selected.Sign10 > 0 Then
                        GridRow.Item(2, 14).Value = "Long (" & CStr(Port_Selected.Lev10) & " x di leva)"
                        GridRow.Item(2, 14).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign10 < 0 Then
                        GridRow.Item(2, 14).Value = "Short (" & CStr(Port_Selected.Lev10) & " x di leva)"
                        GridRow.Item(2, 14).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 14).Value = FormatPercent(Port_Selected.Wgh10 * Port_Selected.Lev10 * Port_Selected.Sign10, 1)
                    iRow10.Height = 18
                    iRow10.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    ' The eleventh asset reads the slot 11 fields into row 15.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 15).Value = GetMktName(Port_Selected.Code11)
                    GridRow.Item(1, 15).Value = FormatPercent(Port_Selected.Wgh11, 1)
                    Dim iRow11 As DataGridViewRow = GridRow.Rows(15)
                    If Port_Selected.Sign11 > 0 Then
                        GridRow.Item(2, 15).Value = "Long (" & CStr(Port_Selected.Lev11) & " x di leva)"
                        GridRow.Item(2, 15).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign11 < 0 Then
                        GridRow.Item(2, 15).Value = "Short (" & CStr(Port_Selected.Lev11) & " x di leva)"
                        GridRow.Item(2, 15).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 15).Value = FormatPercent(Port_Selected.Wgh11 * Port_Selected.Lev11 * Port_Selected.Sign11, 1)
                    ' Row 15 ends this case without banding.
                    iRow11.Height = 18

                ' Twelve slots fill rows 5 to 16. This matches the twelve code slots and the
                ' twelve input rows of the form.
                Case 12

                    ' The twelve-asset case starts with the same first row as every other case.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 5).Value = GetMktName(Port_Selected.Code1)
                    GridRow.Item(1, 5).Value = FormatPercent(Port_Selected.Wgh1, 1)
                    Dim iRow1 As DataGridViewRow = GridRow.Rows(5)
                    If Port_Selected.Sign1 > 0 Then
                        GridRow.Item(2, 5).Value = "Long (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign1 < 0 Then
                        GridRow.Item(2, 5).Value = "Short (" & CStr(Port_Selected.Lev1) & " x di leva)"
                        GridRow.Item(2, 5).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 5).Value = FormatPercent(Port_Selected.Wgh1 * Port_Selected.Lev1 * Port_Selected.Sign1, 1)
                    iRow1.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 6).Value = GetMktName(Port_Selected.Code2)
                    GridRow.Item(1, 6).Value = FormatPercent(Port_Selected.Wgh2, 1)
                    Dim iRow2 As DataGridViewRow = GridRow.Rows(6)
                    If Port_Selected.Sign2 > 0 Then
                        GridRow.Item(2, 6).Value = "Long (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign2 < 0 Then
                        GridRow.Item(2, 6).Value = "Short (" & CStr(Port_Selected.Lev2) & " x di leva)"
                        GridRow.Item(2, 6).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 6).Value = FormatPercent(Port_Selected.Wgh2 * Port_Selected.Lev2 * Port_Selected.Sign2, 1)
                    iRow2.Height = 18
                    iRow2.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 7).Value = GetMktName(Port_Selected.Code3)
                    GridRow.Item(1, 7).Value = FormatPercent(Port_Selected.Wgh3, 1)
                    Dim iRow3 As DataGridViewRow = GridRow.Rows(7)
                    If Port_Selected.Sign3 > 0 Then
                        GridRow.Item(2, 7).Value = "Long (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign3 < 0 Then
                        GridRow.Item(2, 7).Value = "Short (" & CStr(Port_Selected.Lev3) & " x di leva)"
                        GridRow.Item(2, 7).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 7).Value = FormatPercent(Port_Selected.Wgh3 * Port_Selected.Lev3 * Port_Selected.Sign3, 1)
                    iRow3.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 8).Value = GetMktName(Port_Selected.Code4)
                    GridRow.Item(1, 8).Value = FormatPercent(Port_Selected.Wgh4, 1)
                    Dim iRow4 As DataGridViewRow = GridRow.Rows(8)
                    If Port_Selected.Sign4 > 0 Then
                        GridRow.Item(2, 8).Value = "Long (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign4 < 0 Then
                        GridRow.Item(2, 8).Value = "Short (" & CStr(Port_Selected.Lev4) & " x di leva)"
                        GridRow.Item(2, 8).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 8).Value = FormatPercent(Port_Selected.Wgh4 * Port_Selected.Lev4 * Port_Selected.Sign4, 1)
                    iRow4.Height = 18
                    iRow4.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 9).Value = GetMktName(Port_Selected.Code5)
                    GridRow.Item(1, 9).Value = FormatPercent(Port_Selected.Wgh5, 1)
                    Dim iRow5 As DataGridViewRow = GridRow.Rows(9)
                    If Port_Selected.Sign5 > 0 Then
                        GridRow.Item(2, 9).Value = "Long (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign5 < 0 Then
                        GridRow.Item(2, 9).Value = "Short (" & CStr(Port_Selected.Lev5) & " x di leva)"
                        GridRow.Item(2, 9).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 9).Value = FormatPercent(Port_Selected.Wgh5 * Port_Selected.Lev5 * Port_Selected.Sign5, 1)
                    iRow5.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 10).Value = GetMktName(Port_Selected.Code6)
                    GridRow.Item(1, 10).Value = FormatPercent(Port_Selected.Wgh6, 1)
                    Dim iRow6 As DataGridViewRow = GridRow.Rows(10)
                    If Port_Selected.Sign6 > 0 Then
                        GridRow.Item(2, 10).Value = "Long (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign6 < 0 Then
                        GridRow.Item(2, 10).Value = "Short (" & CStr(Port_Selected.Lev6) & " x di leva)"
                        GridRow.Item(2, 10).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 10).Value = FormatPercent(Port_Selected.Wgh6 * Port_Selected.Lev6 * Port_Selected.Sign6, 1)
                    iRow6.Height = 18
                    iRow6.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 11).Value = GetMktName(Port_Selected.Code7)
                    GridRow.Item(1, 11).Value = FormatPercent(Port_Selected.Wgh7, 1)
                    Dim iRow7 As DataGridViewRow = GridRow.Rows(11)
                    If Port_Selected.Sign7 > 0 Then
                        GridRow.Item(2, 11).Value = "Long (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign7 < 0 Then
                        GridRow.Item(2, 11).Value = "Short (" & CStr(Port_Selected.Lev7) & " x di leva)"
                        GridRow.Item(2, 11).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 11).Value = FormatPercent(Port_Selected.Wgh7 * Port_Selected.Lev7 * Port_Selected.Sign7, 1)
                    iRow7.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 12).Value = GetMktName(Port_Selected.Code8)
                    GridRow.Item(1, 12).Value = FormatPercent(Port_Selected.Wgh8, 1)
                    Dim iRow8 As DataGridViewRow = GridRow.Rows(12)
                    If Port_Selected.Sign8 > 0 Then
                        GridRow.Item(2, 12).Value = "Long (" & CStr(Port_Selected.Lev8) & " x di leva)"
                        GridRow.Item(2, 12).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign8 < 0 Then
                        GridRow.Item(2, 12).Value = "Short (" & CStr(Port_Selected.Lev8) & " x di leva)"
                        GridRow.Item(2, 12).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 12).Value = FormatPercent(Port_Selected.Wgh8 * Port_Selected.Lev8 * Port_Selected.Sign8, 1)
                    iRow8.Height = 18
                    iRow8.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 13).Value = GetMktName(Port_Selected.Code9)
                    GridRow.Item(1, 13).Value = FormatPercent(Port_Selected.Wgh9, 1)
                    Dim iRow9 As DataGridViewRow = GridRow.Rows(13)
                    If Port_Selected.Sign9 > 0 Then
                        GridRow.Item(2, 13).Value = "Long (" & CStr(Port_Selected.Lev9) & " x di leva)"
                        GridRow.Item(2, 13).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign9 < 0 Then
                        GridRow.Item(2, 13).Value = "Short (" & CStr(Port_Selected.Lev9) & " x di leva)"
                        GridRow.Item(2, 13).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 13).Value = FormatPercent(Port_Selected.Wgh9 * Port_Selected.Lev9 * Port_Selected.Sign9, 1)
                    iRow9.Height = 18

                    GridRow.Rows.Add()
                    GridRow.Item(0, 14).Value = GetMktName(Port_Selected.Code10)
                    GridRow.Item(1, 14).Value = FormatPercent(Port_Selected.Wgh10, 1)
                    Dim iRow10 As DataGridViewRow = GridRow.Rows(14)
                    If Port_Selected.Sign10 > 0 Then
                        GridRow.Item(2, 14).Value = "Long (" & CStr(Port_Selected.Lev10) & " x di leva)"
                        GridRow.Item(2, 14).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign10 < 0 Then
                        GridRow.Item(2, 14).Value = "Short (" & CStr(Port_Selected.Lev10) & " x di leva)"
                        GridRow.Item(2, 14).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 14).Value = FormatPercent(Port_Selected.Wgh10 * Port_Selected.Lev10 * Port_Selected.Sign10, 1)
                    iRow10.Height = 18
                    iRow10.DefaultCellStyle.BackColor = Color.WhiteSmoke

                    GridRow.Rows.Add()
                    GridRow.Item(0, 15).Value = GetMktName(Port_Selected.Code11)
                    GridRow.Item(1, 15).Value = FormatPercent(Port_Selected.Wgh11, 1)
                    Dim iRow11 As DataGridViewRow = GridRow.Rows(15)
                    If Port_Selected.Sign11 > 0 Then
                        GridRow.Item(2, 15).Value = "Long (" & CStr(Port_Selected.Lev11) & " x di leva)"
                        GridRow.Item(2, 15).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign11 < 0 Then
                        GridRow.Item(2, 15).Value = "Short (" & CStr(Port_Selected.Lev11) & " x di leva)"
                        GridRow.Item(2, 15).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 15).Value = FormatPercent(Port_Selected.Wgh11 * Port_Selected.Lev11 * Port_Selected.Sign11, 1)
                    iRow11.Height = 18

                    ' The twelfth asset reads the slot 12 fields into row 16, the last row the
                    ' grid can receive.
                    GridRow.Rows.Add()
                    GridRow.Item(0, 16).Value = GetMktName(Port_Selected.Code12)
                    GridRow.Item(1, 16).Value = FormatPercent(Port_Selected.Wgh12, 1)
                    Dim iRow12 As DataGridViewRow = GridRow.Rows(16)
                    If Port_Selected.Sign12 > 0 Then
                        GridRow.Item(2, 16).Value = "Long (" & CStr(Port_Selected.Lev12) & " x di leva)"
                        GridRow.Item(2, 16).Style.ForeColor = Color.Green
                    End If
                    If Port_Selected.Sign12 < 0 Then
                        GridRow.Item(2, 16).Value = "Short (" & CStr(Port_Selected.Lev12) & " x di leva)"
                        GridRow.Item(2, 16).Style.ForeColor = Color.Red
                    End If
                    GridRow.Item(3, 16).Value = FormatPercent(Port_Selected.Wgh12 * Port_Selected.Lev12 * Port_Selected.Sign12, 1)
                    iRow12.Height = 18
                    ' Row 16 is banded as the twelfth asset row. That completes the largest
                    ' layout.
                    iRow12.DefaultCellStyle.BackColor = Color.WhiteSmoke
            End Select
            ' VarRefresh runs once per click, after the details grid is complete and before the
            ' market risk profiles are read.
            VarRefresh()

            ' The same currency text is used for each market's risk profile lookup and for the
            ' suitability test. Both therefore see the currency selected in cb_Crncy at click
            ' time.
            Dim crncy As String = cb_Crncy.Text 'possibile inserire una specifica ccy
            ' i is a separate index used only by the risk profile, band and tree loops below.
            Dim i As Integer
            ' Each packed Alloc entry, including any trailing entry without a code, gets a risk
            ' profile lookup with the same currency text.
            For i = 0 To NumOfAssets - 1
                ' Risk profiles are filled into Alloc before the band sums below and before Alloc
                ' is passed to Suitability.
                Alloc(i).MktRiskProfile = GetMktRiskProfile(Alloc(i).MktCodes, crncy)
            Next
            ' Band sums use the raw weight, not the signed, levered exposure used for the risk
            ' contributions. A short or levered position therefore counts here only by its weight.
            For i = 0 To NumOfAssets - 1
                'Sommo i pesi del portafoglio per fascia di rischio dei mercati
                Select Case Alloc(i).MktRiskProfile.Risk
                    ' A risk string that is none of the five listed falls into no band, so the
                    ' five band totals can add up to less than the whole weight.
                    Case "Very low" : TotWgh_VeryLow_Risk += Alloc(i).WghValues
                    ' With Option Compare Binary, which is the default, this match is
                    ' case-sensitive, so a risk of low would fall into no band.
                    Case "Low" : TotWgh_Low_Risk += Alloc(i).WghValues
                    ' Worked example: weights of 0.40 Low, 0.35 Medium and 0.25 High give band
                    ' totals of 0.40, 0.35 and 0.25. Very low and very high stay at zero.
                    Case "Medium" : TotWgh_Med_Risk += Alloc(i).WghValues
                    ' The High band adds the raw weight in the same way as the other bands.
                    Case "High" : TotWgh_High_Risk += Alloc(i).WghValues
                    ' The Very high string must match the text in the risk profile exactly,
                    ' including the space and the lower-case h.
                    Case "Very high" : TotWgh_VeryHigh_Risk += Alloc(i).WghValues
                End Select
            Next

            'Creo la struttura ad albero per la portfolio risk profile
            TreeRisk.Nodes.Clear()
            ' All five band nodes are always added, even at 0.0%, and always in this fixed order.
            ' The child loop below relies on indices 0 to 4 meaning very low up to very high. This
            ' is unlike the class tree above, which needs a counter because its parents are
            ' conditional.
            TreeRisk.Nodes.Add(FormatPercent(TotWgh_VeryLow_Risk, 1) & " - Very low risk markets")
            ' In the worked example this node reads 40.0% - Low risk markets.
            TreeRisk.Nodes.Add(FormatPercent(TotWgh_Low_Risk, 1) & " - Low risk markets")
            ' This node reads 35.0% - Medium risk markets in the worked example.
            TreeRisk.Nodes.Add(FormatPercent(TotWgh_Med_Risk, 1) & " - Medium risk markets")
            ' This node reads 25.0% - High risk markets in the worked example.
            TreeRisk.Nodes.Add(FormatPercent(TotWgh_High_Risk, 1) & " - High risk markets")
            ' In the worked example the very high node still appears, showing 0.0%.
            TreeRisk.Nodes.Add(FormatPercent(TotWgh_VeryHigh_Risk, 1) & " - Very high risk markets")

            ' The second pass repeats the match used for the sums, so each market lands under the
            ' band it was summed into.
            For i = 0 To NumOfAssets - 1
                ' A risk string matching none of the five cases adds no child. Such a market then
                ' appears nowhere in this tree.
                Select Case Alloc(i).MktRiskProfile.Risk
                    ' Each child goes under the node whose index matches the band order above,
                    ' labelled with its weight and market name.
                    Case "Very low" : TreeRisk.Nodes(0).Nodes.Add(FormatPercent(Alloc(i).WghValues, 1) & " - " & GetMktName(Alloc(i).MktCodes))
                    ' Low markets attach to node 1, in the worked example as 40.0% - followed by
                    ' the market name.
                    Case "Low" : TreeRisk.Nodes(1).Nodes.Add(FormatPercent(Alloc(i).WghValues, 1) & " - " & GetMktName(Alloc(i).MktCodes))
                    ' Medium markets attach to node 2.
                    Case "Medium" : TreeRisk.Nodes(2).Nodes.Add(FormatPercent(Alloc(i).WghValues, 1) & " - " & GetMktName(Alloc(i).MktCodes))
                    ' High markets attach to node 3.
                    Case "High" : TreeRisk.Nodes(3).Nodes.Add(FormatPercent(Alloc(i).WghValues, 1) & " - " & GetMktName(Alloc(i).MktCodes))
                    ' Very high markets attach to node 4, the last band node.
                    Case "Very high" : TreeRisk.Nodes(4).Nodes.Add(FormatPercent(Alloc(i).WghValues, 1) & " - " & GetMktName(Alloc(i).MktCodes))
                End Select
            Next

            'Risk profile compliance report
            Dim PortRiskProfileTest As PublicStructures.SuitabilityTest = PortfolioFunctions.Suitability(Alloc, crncy, "", GetSelectedRefReturn())

            ' P1 to P7 each get a tick or cross icon and a matching tooltip. The flag is Boolean,
            ' so exactly one of each pair of Ifs applies.
            If PortRiskProfileTest.P1_IsSuitable = True Then
                ' Suitability received the whole Alloc array as filled above, with the same
                ' currency text. si16 is the image used for a suitable profile and remove for an
                ' unsuitable one.
                ImgRisk1.Image = My.Resources.si16
                ' The tooltip is placed on the label LblP1, not on the image, so hovering the text
                ' shows the verdict.
                ToolTip1.SetToolTip(LblP1, "P1 - adeguato")
            End If
            ' This test is the complement of the one above. ImgRisk1 therefore always gets one of
            ' the two images on a click that hits a point.
            If PortRiskProfileTest.P1_IsSuitable = False Then
                ' The remove image replaces whatever image ImgRisk1 showed after the previous
                ' click.
                ImgRisk1.Image = My.Resources.remove
                ToolTip1.SetToolTip(LblP1, "P1 - non adeguato")
            End If
            ' P2 follows the same tick or cross pattern as P1.
            If PortRiskProfileTest.P2_IsSuitable = True Then
                ImgRisk2.Image = My.Resources.si16
                ToolTip1.SetToolTip(LblP2, "P2 - adeguato")
            End If
            ' The P2 failing branch sets the cross image and the non adeguato tooltip.
            If PortRiskProfileTest.P2_IsSuitable = False Then
                ImgRisk2.Image = My.Resources.remove
                ToolTip1.SetToolTip(LblP2, "P2 - non adeguato")
            End If
            ' P3 follows the same pattern.
            If PortRiskProfileTest.P3_IsSuitable = True Then
                ImgRisk3.Image = My.Resources.si16
                ToolTip1.SetToolTip(LblP3, "P3 - adeguato")
            End If
            If PortRiskProfileTest.P3_IsSuitable = False Then
                ImgRisk3.Image = My.Resources.remove
                ToolTip1.SetToolTip(LblP3, "P3 - non adeguato")
            End If
            ' P4 follows the same pattern.
            If PortRiskProfileTest.P4_IsSuitable = True Then
                ImgRisk4.Image = My.Resources.si16
                ToolTip1.SetToolTip(LblP4, "P4 - adeguato")
            End If
            If PortRiskProfileTest.P4_IsSuitable = False Then
                ImgRisk4.Image = My.Resources.remove
                ToolTip1.SetToolTip(LblP4, "P4 - non adeguato")
            End If
            ' P5 follows the same pattern.
            If PortRiskProfileTest.P5_IsSuitable = True Then
                ImgRisk5.Image = My.Resources.si16
                ToolTip1.SetToolTip(LblP5, "P5 - adeguato")
            End If
            If PortRiskProfileTest.P5_IsSuitable = False Then
                ImgRisk5.Image = My.Resources.remove
                ToolTip1.SetToolTip(LblP5, "P5 - non adeguato")
            End If
            ' P6 follows the same pattern.
            If PortRiskProfileTest.P6_IsSuitable = True Then
                ImgRisk6.Image = My.Resources.si16
                ToolTip1.SetToolTip(LblP6, "P6 - adeguato")
            End If
            If PortRiskProfileTest.P6_IsSuitable = False Then
                ImgRisk6.Image = My.Resources.remove
                ToolTip1.SetToolTip(LblP6, "P6 - non adeguato")
            End If
            ' P7 is the last of the seven profile panels.
            If PortRiskProfileTest.P7_IsSuitable = True Then
                ImgRisk7.Image = My.Resources.si16
                ToolTip1.SetToolTip(LblP7, "P7 - adeguato")
            End If
            ' SetToolTip replaces any text the label had from an earlier click, so each label
            ' keeps a single verdict.
            If PortRiskProfileTest.P7_IsSuitable = False Then
                ImgRisk7.Image = My.Resources.remove
                ToolTip1.SetToolTip(LblP7, "P7 - non adeguato")
            End If

            ' The rule icons are set in three passes: suitable, then unsuitable, then inactive.
            ' Each later pass overwrites the earlier ones. The inactive pass must therefore stay
            ' last, so that an inactive rule shows InactiveImg whatever its suitability flag says.
            If PortRiskProfileTest.P1_Rule1_IsSuitable = True Then ImgP1R1.Image = SuitableImg
            ' Rule 2 of P1 drives the second icon of the P1 row.
            If PortRiskProfileTest.P1_Rule2_IsSuitable = True Then ImgP1R2.Image = SuitableImg
            ' Rule 3 of P1 drives the third icon.
            If PortRiskProfileTest.P1_Rule3_IsSuitable = True Then ImgP1R3.Image = SuitableImg

            ' Each profile has its own row of three rule icons, named by profile and rule number.
            If PortRiskProfileTest.P2_Rule1_IsSuitable = True Then ImgP2R1.Image = SuitableImg
            If PortRiskProfileTest.P2_Rule2_IsSuitable = True Then ImgP2R2.Image = SuitableImg
            If PortRiskProfileTest.P2_Rule3_IsSuitable = True Then ImgP2R3.Image = SuitableImg

            If PortRiskProfileTest.P3_Rule1_IsSuitable = True Then ImgP3R1.Image = SuitableImg
            If PortRiskProfileTest.P3_Rule2_IsSuitable = True Then ImgP3R2.Image = SuitableImg
            If PortRiskProfileTest.P3_Rule3_IsSuitable = True Then ImgP3R3.Image = SuitableImg

            ' Rows P4 to P7 follow the same layout.
            If PortRiskProfileTest.P4_Rule1_IsSuitable = True Then ImgP4R1.Image = SuitableImg
            If PortRiskProfileTest.P4_Rule2_IsSuitable = True Then ImgP4R2.Image = SuitableImg
            If PortRiskProfileTest.P4_Rule3_IsSuitable = True Then ImgP4R3.Image = SuitableImg

            If PortRiskProfileTest.P5_Rule1_IsSuitable = True Then ImgP5R1.Image = SuitableImg
            If PortRiskProfileTest.P5_Rule2_IsSuitable = True Then ImgP5R2.Image = SuitableImg
            If PortRiskProfileTest.P5_Rule3_IsSuitable = True Then ImgP5R3.Image = SuitableImg

            If PortRiskProfileTest.P6_Rule1_IsSuitable = True Then ImgP6R1.Image = SuitableImg
            If PortRiskProfileTest.P6_Rule2_IsSuitable = True Then ImgP6R2.Image = SuitableImg
            If PortRiskProfileTest.P6_Rule3_IsSuitable = True Then ImgP6R3.Image = SuitableImg

            ' P7 is the last row of the suitable pass.
            If PortRiskProfileTest.P7_Rule1_IsSuitable = True Then ImgP7R1.Image = SuitableImg
            If PortRiskProfileTest.P7_Rule2_IsSuitable = True Then ImgP7R2.Image = SuitableImg
            If PortRiskProfileTest.P7_Rule3_IsSuitable = True Then ImgP7R3.Image = SuitableImg

            ' This pass complements the one above. Together they give every rule icon a suitable
            ' or unsuitable image before the inactive pass runs.
            If PortRiskProfileTest.P1_Rule1_IsSuitable = False Then ImgP1R1.Image = UnsuitableImg
            ' Rule 2 of P1 gets the unsuitable image when its flag is False.
            If PortRiskProfileTest.P1_Rule2_IsSuitable = False Then ImgP1R2.Image = UnsuitableImg
            ' Rule 3 of P1 follows the same pattern.
            If PortRiskProfileTest.P1_Rule3_IsSuitable = False Then ImgP1R3.Image = UnsuitableImg

            ' P2 to P7 repeat the same failing pass.
            If PortRiskProfileTest.P2_Rule1_IsSuitable = False Then ImgP2R1.Image = UnsuitableImg
            If PortRiskProfileTest.P2_Rule2_IsSuitable = False Then ImgP2R2.Image = UnsuitableImg
            If PortRiskProfileTest.P2_Rule3_IsSuitable = False Then ImgP2R3.Image = UnsuitableImg

            If PortRiskProfileTest.P3_Rule1_IsSuitable = False Then ImgP3R1.Image = UnsuitableImg
            If PortRiskProfileTest.P3_Rule2_IsSuitable = False Then ImgP3R2.Image = UnsuitableImg
            If PortRiskProfileTest.P3_Rule3_IsSuitable = False Then ImgP3R3.Image = UnsuitableImg

            If PortRiskProfileTest.P4_Rule1_IsSuitable = False Then ImgP4R1.Image = UnsuitableImg
            If PortRiskProfileTest.P4_Rule2_IsSuitable = False Then ImgP4R2.Image = UnsuitableImg
            If PortRiskProfileTest.P4_Rule3_IsSuitable = False Then ImgP4R3.Image = UnsuitableImg

            If PortRiskProfileTest.P5_Rule1_IsSuitable = False Then ImgP5R1.Image = UnsuitableImg
            If PortRiskProfileTest.P5_Rule2_IsSuitable = False Then ImgP5R2.Image = UnsuitableImg
            If PortRiskProfileTest.P5_Rule3_IsSuitable = False Then ImgP5R3.Image = UnsuitableImg

            If PortRiskProfileTest.P6_Rule1_IsSuitable = False Then ImgP6R1.Image = UnsuitableImg
            If PortRiskProfileTest.P6_Rule2_IsSuitable = False Then ImgP6R2.Image = UnsuitableImg
            If PortRiskProfileTest.P6_Rule3_IsSuitable = False Then ImgP6R3.Image = UnsuitableImg

            ' P7 ends the unsuitable pass. After it, every one of the 21 rule icons holds either
            ' SuitableImg or UnsuitableImg.
            If PortRiskProfileTest.P7_Rule1_IsSuitable = False Then ImgP7R1.Image = UnsuitableImg
            If PortRiskProfileTest.P7_Rule2_IsSuitable = False Then ImgP7R2.Image = UnsuitableImg
            If PortRiskProfileTest.P7_Rule3_IsSuitable = False Then ImgP7R3.Image = UnsuitableImg

            ' An inactive rule shows InactiveImg. Moving this pass before the other two would let
            ' them overwrite it.
            If PortRiskProfileTest.P1_Rule1_IsActive = False Then ImgP1R1.Image = InactiveImg
            ' Rule 2 of P1 is checked for activity in the same way.
            If PortRiskProfileTest.P1_Rule2_IsActive = False Then ImgP1R2.Image = InactiveImg
            ' Rule 3 of P1 is checked for activity in the same way.
            If PortRiskProfileTest.P1_Rule3_IsActive = False Then ImgP1R3.Image = InactiveImg

            ' The inactive pass covers all seven profiles and all three rules, so no icon is
            ' skipped.
            If PortRiskProfileTest.P2_Rule1_IsActive = False Then ImgP2R1.Image = InactiveImg
            If PortRiskProfileTest.P2_Rule2_IsActive = False Then ImgP2R2.Image = InactiveImg
            If PortRiskProfileTest.P2_Rule3_IsActive = False Then ImgP2R3.Image = InactiveImg

            If PortRiskProfileTest.P3_Rule1_IsActive = False Then ImgP3R1.Image = InactiveImg
            If PortRiskProfileTest.P3_Rule2_IsActive = False Then ImgP3R2.Image = InactiveImg
            If PortRiskProfileTest.P3_Rule3_IsActive = False Then ImgP3R3.Image = InactiveImg

            If PortRiskProfileTest.P4_Rule1_IsActive = False Then ImgP4R1.Image = InactiveImg
            If PortRiskProfileTest.P4_Rule2_IsActive = False Then ImgP4R2.Image = InactiveImg
            If PortRiskProfileTest.P4_Rule3_IsActive = False Then ImgP4R3.Image = InactiveImg

            If PortRiskProfileTest.P5_Rule1_IsActive = False Then ImgP5R1.Image = InactiveImg
            If PortRiskProfileTest.P5_Rule2_IsActive = False Then ImgP5R2.Image = InactiveImg
            If PortRiskProfileTest.P5_Rule3_IsActive = False Then ImgP5R3.Image = InactiveImg

            If PortRiskProfileTest.P6_Rule1_IsActive = False Then ImgP6R1.Image = InactiveImg
            If PortRiskProfileTest.P6_Rule2_IsActive = False Then ImgP6R2.Image = InactiveImg
            If PortRiskProfileTest.P6_Rule3_IsActive = False Then ImgP6R3.Image = InactiveImg

            ' P7 ends the inactive pass, which is the last change made to any rule image on this
            ' click.
            If PortRiskProfileTest.P7_Rule1_IsActive = False Then ImgP7R1.Image = InactiveImg
            If PortRiskProfileTest.P7_Rule2_IsActive = False Then ImgP7R2.Image = InactiveImg
            If PortRiskProfileTest.P7_Rule3_IsActive = False Then ImgP7R3.Image = InactiveImg

            ' Tooltip text depends only on the suitability flag, not on IsActive, so an inactive
            ' rule still gets an OK or NO tooltip. Going by the texts, Rule1 covers allocation
            ' limits, Rule2 volatility limits and Rule3 VaR limits.
            If PortRiskProfileTest.P1_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP1R1, "Vincoli di allocazione, OK")
            ' The rule 2 tooltip names the volatility limits.
            If PortRiskProfileTest.P1_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP1R2, "Vincoli di volatilità, OK")
            ' The rule 3 tooltip names the VaR limits.
            If PortRiskProfileTest.P1_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP1R3, "Vincoli di VAR, OK")

            ' P2 to P7 use the same three tooltip texts as P1. Only the target image changes.
            If PortRiskProfileTest.P2_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP2R1, "Vincoli di allocazione, OK")
            If PortRiskProfileTest.P2_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP2R2, "Vincoli di volatilità, OK")
            If PortRiskProfileTest.P2_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP2R3, "Vincoli di VAR, OK")

            If PortRiskProfileTest.P3_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP3R1, "Vincoli di allocazione, OK")
            If PortRiskProfileTest.P3_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP3R2, "Vincoli di volatilità, OK")
            If PortRiskProfileTest.P3_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP3R3, "Vincoli di VAR, OK")

            If PortRiskProfileTest.P4_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP4R1, "Vincoli di allocazione, OK")
            If PortRiskProfileTest.P4_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP4R2, "Vincoli di volatilità, OK")
            If PortRiskProfileTest.P4_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP4R3, "Vincoli di VAR, OK")

            If PortRiskProfileTest.P5_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP5R1, "Vincoli di allocazione, OK")
            If PortRiskProfileTest.P5_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP5R2, "Vincoli di volatilità, OK")
            If PortRiskProfileTest.P5_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP5R3, "Vincoli di VAR, OK")

            If PortRiskProfileTest.P6_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP6R1, "Vincoli di allocazione, OK")
            If PortRiskProfileTest.P6_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP6R2, "Vincoli di volatilità, OK")
            If PortRiskProfileTest.P6_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP6R3, "Vincoli di VAR, OK")

            ' P7 is the last row of the passing tooltips.
            If PortRiskProfileTest.P7_Rule1_IsSuitable = True Then ToolTip1.SetToolTip(ImgP7R1, "Vincoli di allocazione, OK")
            If PortRiskProfileTest.P7_Rule2_IsSuitable = True Then ToolTip1.SetToolTip(ImgP7R2, "Vincoli di volatilità, OK")
            If PortRiskProfileTest.P7_Rule3_IsSuitable = True Then ToolTip1.SetToolTip(ImgP7R3, "Vincoli di VAR, OK")

            ' These are the same three rules, for the failing case. Each tooltip is set exactly
            ' once, since the flag is either True or False.
            If PortRiskProfileTest.P1_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP1R1, "Vincoli di allocazione, NO")
            ' A failing rule 2 gets the volatility text ending in NO.
            If PortRiskProfileTest.P1_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP1R2, "Vincoli di volatilità, NO")
            ' A failing rule 3 gets the VaR text ending in NO.
            If PortRiskProfileTest.P1_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP1R3, "Vincoli di VAR, NO")

            ' The failing tooltips for P2 to P7 follow the same pattern.
            If PortRiskProfileTest.P2_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP2R1, "Vincoli di allocazione, NO")
            If PortRiskProfileTest.P2_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP2R2, "Vincoli di volatilità, NO")
            If PortRiskProfileTest.P2_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP2R3, "Vincoli di VAR, NO")

            If PortRiskProfileTest.P3_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP3R1, "Vincoli di allocazione, NO")
            If PortRiskProfileTest.P3_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP3R2, "Vincoli di volatilità, NO")
            If PortRiskProfileTest.P3_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP3R3, "Vincoli di VAR, NO")

            If PortRiskProfileTest.P4_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP4R1, "Vincoli di allocazione, NO")
            If PortRiskProfileTest.P4_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP4R2, "Vincoli di volatilità, NO")
            If PortRiskProfileTest.P4_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP4R3, "Vincoli di VAR, NO")

            If PortRiskProfileTest.P5_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP5R1, "Vincoli di allocazione, NO")
            If PortRiskProfileTest.P5_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP5R2, "Vincoli di volatilità, NO")
            If PortRiskProfileTest.P5_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP5R3, "Vincoli di VAR, NO")

            If PortRiskProfileTest.P6_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP6R1, "Vincoli di allocazione, NO")
            If PortRiskProfileTest.P6_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP6R2, "Vincoli di volatilità, NO")
            If PortRiskProfileTest.P6_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP6R3, "Vincoli di VAR, NO")

            ' The P7 failing tooltips come last. After this pass, each of the 21 rule images
            ' carries exactly one tooltip.
            If PortRiskProfileTest.P7_Rule1_IsSuitable = False Then ToolTip1.SetToolTip(ImgP7R1, "Vincoli di allocazione, NO")
            If PortRiskProfileTest.P7_Rule2_IsSuitable = False Then ToolTip1.SetToolTip(ImgP7R2, "Vincoli di volatilità, NO")
            ' This is the last statement inside the data-point branch. A click that misses every
            ' point leaves all the outputs above as they were.
            If PortRiskProfileTest.P7_Rule3_IsSuitable = False Then ToolTip1.SetToolTip(ImgP7R3, "Vincoli di VAR, NO")

        End If

    End Sub

End Class
