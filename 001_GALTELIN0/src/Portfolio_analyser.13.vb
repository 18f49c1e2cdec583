' Builds the portfolio's exposure, risk and benchmark views from the top-level rows of the
' allocation grid GridAA. GetAAfromGrid reads each top-level row's market name and weight, then
' fills in class, currency, area, code and annualised expected return and volatility from the
' shared lookup functions. GetUserPtfExposures, GetUserPtfRetVol and BenchmarkRegrouping each call
' it afresh, so each shows the grid as it stands at call time. From that array they draw three
' doughnut charts, two percentage labels with a line chart of values over horizons, and a grouped
' benchmark grid.
Imports EvteRio.Windows.iGridLib

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

#Region "Geopolitical and market classes charts"
    ''' <summary>
    ''' Sums allocation weights into three sets of buckets (asset class, currency, geographic area)
    ''' and draws one doughnut chart per set.
    ''' </summary>
    Private Sub GetUserPtfExposures()

        ' INITIALISING SUBTOTALS ARRAY OF STRUCTURES
        Dim SubClass(5) As Subtotals            ' 1) Assets class exposures (6)
        Dim SubCrncy(18) As Subtotals           ' 2) Currency exposures (19)
        Dim SubGeo(4) As Subtotals              ' 3) Geographical exposures (5)

        ' These names are the exact strings compared with the AssetClass, Curncy and GeoArea
        ' values of each allocation row, so a row whose value matches none of them adds to no
        ' bucket.
        SubClass(0).MktName = "Equity"
        SubClass(1).MktName = "Debt"
        SubClass(2).MktName = "Liquidity"
        SubClass(3).MktName = "Commodities"
        SubClass(4).MktName = "Private Equity"
        SubClass(5).MktName = "Real Estate"

        SubCrncy(0).MktName = "AUD"
        SubCrncy(1).MktName = "BRL"
        SubCrncy(2).MktName = "CAD"
        SubCrncy(3).MktName = "CHF"
        SubCrncy(4).MktName = "DKK"
        SubCrncy(5).MktName = "EUR"
        SubCrncy(6).MktName = "GBP"
        SubCrncy(7).MktName = "HKD"
        SubCrncy(8).MktName = "INR"
        SubCrncy(9).MktName = "JPY"
        SubCrncy(10).MktName = "KRW"
        SubCrncy(11).MktName = "NOK"
        SubCrncy(12).MktName = "RUB"
        SubCrncy(13).MktName = "SEK"
        SubCrncy(14).MktName = "SGD"
        SubCrncy(15).MktName = "TRY"
        SubCrncy(16).MktName = "TWD"
        SubCrncy(17).MktName = "USD"
        SubCrncy(18).MktName = "ZAR"

        SubGeo(0).MktName = "Asia"
        SubGeo(1).MktName = "Emerging Markets"
        SubGeo(2).MktName = "Europe"
        SubGeo(3).MktName = "Global"
        SubGeo(4).MktName = "North America"

        'INITIALISING ALLOCATION (Asset allocation - array of structures)
        Dim HP_AssetAllocation() As PublicStructures.AssetAllocation
        ' Weights come from column 2 of the grid's top-level rows.
        HP_AssetAllocation = GetAAfromGrid()

        ' CONSTRUCTING SUBTOTALS VALUES:
        For iY As Integer = 0 To HP_AssetAllocation.GetUpperBound(0)

            ' 1) Asset class weight values
            For iC As Integer = 0 To 4
                ' Index 0 to 4 is valid for all three arrays, so one loop serves class, currency
                ' and area. The loops below cover class index 5 and currency indexes 5 to 18, so
                ' each bucket is tested exactly once per row. Example: rows (Equity, EUR, Europe,
                ' 0.4) and (Equity, USD, North America, 0.2) give Equity 0.6, EUR 0.4, USD 0.2,
                ' Europe 0.4 and North America 0.2.
                If HP_AssetAllocation(iY).AssetClass = SubClass(iC).MktName Then
                    SubClass(iC).TtlAmnt = SubClass(iC).TtlAmnt + HP_AssetAllocation(iY).WghValues
                End If
                If HP_AssetAllocation(iY).Curncy = SubCrncy(iC).MktName Then
                    SubCrncy(iC).TtlAmnt = SubCrncy(iC).TtlAmnt + HP_AssetAllocation(iY).WghValues
                End If
                If HP_AssetAllocation(iY).GeoArea = SubGeo(iC).MktName Then
                    SubGeo(iC).TtlAmnt = SubGeo(iC).TtlAmnt + HP_AssetAllocation(iY).WghValues
                End If
            Next

            ' Index 5 exists in the class and currency arrays but not in SubGeo (upper bound 4),
            ' so area is not tested here.
            For iC As Integer = 5 To 5
                If HP_AssetAllocation(iY).AssetClass = SubClass(iC).MktName Then
                    SubClass(iC).TtlAmnt = SubClass(iC).TtlAmnt + HP_AssetAllocation(iY).WghValues
                End If
                If HP_AssetAllocation(iY).Curncy = SubCrncy(iC).MktName Then
                    SubCrncy(iC).TtlAmnt = SubCrncy(iC).TtlAmnt + HP_AssetAllocation(iY).WghValues
                End If
            Next

            ' 2) Currency Category
            For iC As Integer = 6 To 18
                ' Only currency buckets reach index 18, so this range tests the currency alone.
                If HP_AssetAllocation(iY).Curncy = SubCrncy(iC).MktName Then
                    SubCrncy(iC).TtlAmnt = SubCrncy(iC).TtlAmnt + HP_AssetAllocation(iY).WghValues
                End If
            Next

        Next

        '****************************Drawing asset class chart *****************************
        ClassChart.Series.Clear()
        ' Clearing and re-adding the series makes repeated calls replace the points instead of
        ' stacking new ones on the old.
        ClassChart.Series.Add("ClassRisk")
        With ClassChart.Series.Item("ClassRisk")
            ' A bucket gets a point only when its total is above zero, so empty or non-positive
            ' buckets leave no slice. Some point labels are shortened forms of the match names.
            If SubClass(0).TtlAmnt > 0 Then .Points.AddXY("Equity", SubClass(0).TtlAmnt)
            If SubClass(1).TtlAmnt > 0 Then .Points.AddXY("Debt", SubClass(1).TtlAmnt)
            If SubClass(2).TtlAmnt > 0 Then .Points.AddXY("Liquidity", SubClass(2).TtlAmnt)
            If SubClass(3).TtlAmnt > 0 Then .Points.AddXY("Commodities", SubClass(3).TtlAmnt)
            If SubClass(4).TtlAmnt > 0 Then .Points.AddXY("Private Eqty", SubClass(4).TtlAmnt)
            If SubClass(5).TtlAmnt > 0 Then .Points.AddXY("Real Estate", SubClass(5).TtlAmnt)
            .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            ' The percent format multiplies by 100, so a total of 0.6 is labelled 60.0%. This
            ' reads correctly only when grid weights are fractions.
            .LabelFormat = "{0.0%}"
        End With

        '*************************** Drawing currency category chart ***************************
        CrncyChart.Series.Clear()
        CrncyChart.Series.Add("CrncyRisk")
        With CrncyChart.Series.Item("CrncyRisk")
            If SubCrncy(0).TtlAmnt > 0 Then .Points.AddXY("AUD", SubCrncy(0).TtlAmnt)
            If SubCrncy(1).TtlAmnt > 0 Then .Points.AddXY("BRL", SubCrncy(1).TtlAmnt)
            If SubCrncy(2).TtlAmnt > 0 Then .Points.AddXY("CAD", SubCrncy(2).TtlAmnt)
            If SubCrncy(3).TtlAmnt > 0 Then .Points.AddXY("CHF", SubCrncy(3).TtlAmnt)
            If SubCrncy(4).TtlAmnt > 0 Then .Points.AddXY("DKK", SubCrncy(4).TtlAmnt)
            If SubCrncy(5).TtlAmnt > 0 Then .Points.AddXY("EUR", SubCrncy(5).TtlAmnt)
            If SubCrncy(6).TtlAmnt > 0 Then .Points.AddXY("GBP", SubCrncy(6).TtlAmnt)
            If SubCrncy(7).TtlAmnt > 0 Then .Points.AddXY("HKD", SubCrncy(7).TtlAmnt)
            If SubCrncy(8).TtlAmnt > 0 Then .Points.AddXY("INR", SubCrncy(8).TtlAmnt)
            If SubCrncy(9).TtlAmnt > 0 Then .Points.AddXY("JPY", SubCrncy(9).TtlAmnt)
            If SubCrncy(10).TtlAmnt > 0 Then .Points.AddXY("KRW", SubCrncy(10).TtlAmnt)
            If SubCrncy(11).TtlAmnt > 0 Then .Points.AddXY("NOK", SubCrncy(11).TtlAmnt)
            If SubCrncy(12).TtlAmnt > 0 Then .Points.AddXY("RUB", SubCrncy(12).TtlAmnt)
            If SubCrncy(13).TtlAmnt > 0 Then .Points.AddXY("SEK", SubCrncy(13).TtlAmnt)
            If SubCrncy(14).TtlAmnt > 0 Then .Points.AddXY("SGD", SubCrncy(14).TtlAmnt)
            If SubCrncy(15).TtlAmnt > 0 Then .Points.AddXY("TRY", SubCrncy(15).TtlAmnt)
            If SubCrncy(16).TtlAmnt > 0 Then .Points.AddXY("TWD", SubCrncy(16).TtlAmnt)
            If SubCrncy(17).TtlAmnt > 0 Then .Points.AddXY("USD", SubCrncy(17).TtlAmnt)
            If SubCrncy(18).TtlAmnt > 0 Then .Points.AddXY("ZAR", SubCrncy(18).TtlAmnt)
            .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
        End With

        '*************************** Drawing region exposures chart **************************
        GeoChart.Series.Clear()
        GeoChart.Series.Add("GeoRisk")
        With GeoChart.Series.Item("GeoRisk")
            If SubGeo(0).TtlAmnt > 0 Then .Points.AddXY("Asia", SubGeo(0).TtlAmnt)
            If SubGeo(1).TtlAmnt > 0 Then .Points.AddXY("Emg Mkts", SubGeo(1).TtlAmnt)
            If SubGeo(2).TtlAmnt > 0 Then .Points.AddXY("Europe", SubGeo(2).TtlAmnt)
            If SubGeo(3).TtlAmnt > 0 Then .Points.AddXY("Global", SubGeo(3).TtlAmnt)
            If SubGeo(4).TtlAmnt > 0 Then .Points.AddXY("North America", SubGeo(4).TtlAmnt)
            .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
        End With

    End Sub
#End Region

#Region "Asset allocation from grid"
    ''' <summary>
    ''' Returns one record per top-level grid row, in grid order, with fixed bounds and multiplier
    ''' fields added for each.
    ''' </summary>
    Private Function GetAAfromGrid() As PublicStructures.AssetAllocation()
        ' Building the asset allocation from the top level rows of the grid

        Dim AA(0) As PublicStructures.AssetAllocation
        Dim RetVol As PublicStructures.SavedRetsAndVols

        ' Level 0 limits the read to top-level rows, so nested rows beneath them add nothing.
        For iR As Integer = 0 To GridAA.Rows.Count - 1
            If GridAA.Rows(iR).Level = 0 Then
                ' Element 0 already exists from the declaration and is filled only by grid row 0.
                ' Every other top-level row grows the array by one and writes to the new last
                ' element. With no grid rows, the single default element is returned.
                If iR = 0 Then
                    AA(iR).MktName = CStr(GridAA.Rows(iR).Cells(0).Value)
                    AA(iR).WghValues = CDbl(GridAA.Rows(iR).Cells(2).Value)
                Else
                    ReDim Preserve AA(AA.GetUpperBound(0) + 1)
                    AA(AA.GetUpperBound(0)).MktName = CStr(GridAA.Rows(iR).Cells(0).Value)
                    AA(AA.GetUpperBound(0)).WghValues = CDbl(GridAA.Rows(iR).Cells(2).Value)
                End If
            End If
        Next

        ' Completing market data for each allocated market
        For iC As Integer = 0 To AA.GetUpperBound(0)
            ' Class, currency, area and code are looked up by market name, the only key read from
            ' the grid.
            AA(iC).AssetClass = PublicFunctions.GetMktClass(AA(iC).MktName)
            AA(iC).Curncy = PublicFunctions.GetMktCrncy(AA(iC).MktName)
            ' The figures depend on the reference return currently selected, so they change when
            ' that selection changes.
            RetVol = PublicFunctions.GetMktExpRetVol(AA(iC).MktName, GetSelectedRefReturn())
            ' The stored return is on a 9-month base and the volatility on a 1-week base. Both are
            ' converted to a 1-year base so every record carries 12-month figures.
            AA(iC).ExpRet12m = PortfolioFunctions.ReturnBaseChanged(RetVol.ExpRet9m, "9m", "1y")
            AA(iC).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(RetVol.ExpVol1w, "1w", "1y")
            ' Sign and leverage are fixed at 1 and the weight bounds at 0 to 1 for every record,
            ' whatever the grid holds.
            AA(iC).WghSigns = 1
            AA(iC).Leverage = 1
            AA(iC).MinWgh = 0
            AA(iC).MaxWgh = 1
            AA(iC).GeoArea = PublicFunctions.GetMktArea(AA(iC).MktName)
            AA(iC).MktCodes = PublicFunctions.GetMktCode(AA(iC).MktName)
        Next

        Return AA

    End Function
#End Region

#Region "Handles Portfolio Return and Volatility"
    ''' <summary>
    ''' Computes the grid portfolio's 12-month expected return and volatility, shows them as labels,
    ''' and plots GetVar results for horizons from one week to one year.
    ''' </summary>
    Private Sub GetUserPtfRetVol()
        ' Function: Getting user portfolio return and volatility in annual terms
        ' 1) Poulating asset allocation with return and vols FROM GRID

        Dim AA() As PublicStructures.AssetAllocation
        Dim ExpRetVol As PublicStructures.MarkowOpt

        ' Getting asset allocation from grid
        AA = GetAAfromGrid()

        'Getting portfolio 1y ones
        ExpRetVol = PortfolioFunctions.GetPortfolioRetVol(AA, GetSelectedRefReturn())

        ' SHOWING RETURN AND VOL ESTIMATES IN PERCENT
        lblPtfRet.Text = FormatPercent(ExpRetVol.ExpRet12m / 100, 2)
        ' Both figures are returned in percent units, so they are divided by 100 before
        ' FormatPercent. For example, 6.5 becomes "6.50%".
        lblPtfVol.Text = FormatPercent(ExpRetVol.ExpVol12m / 100, 2)

        '************************************************************************************************************************************
        ' I) DRAWING VAR TABLE
        With VarChart.ChartAreas(0)
            .AxisX.MajorGrid.LineColor = Color.Bisque
            .AxisY.MajorGrid.LineColor = Color.Bisque
            .AxisX.MinorGrid.LineColor = Color.Bisque
            .AxisY.MinorGrid.LineColor = Color.Bisque
        End With

        ' Clearing before adding keeps repeated calls from adding a second "var" series or more
        ' points.
        VarChart.Series.Clear()
        VarChart.Series.Add("var")
        With VarChart.Series("var")
            ' For each horizon, the annual return and volatility are converted from the 1y base to
            ' that horizon, then passed to GetVar with 0.95 and a fourth argument that differs by
            ' horizon. The result is divided by 100 so the label's percent format shows it on the
            ' right scale.
            .Points.AddXY("1w", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(ExpRetVol.ExpRet12m, "1y", "1w"), PortfolioFunctions.SigmaBasedChangedIID(ExpRetVol.ExpVol12m, "1y", "1w"), 0.95, 0.3) / 100)
            .Points.AddXY("1m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(ExpRetVol.ExpRet12m, "1y", "1m"), PortfolioFunctions.SigmaBasedChangedIID(ExpRetVol.ExpVol12m, "1y", "1m"), 0.95, 0.3) / 100)
            .Points.AddXY("2m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(ExpRetVol.ExpRet12m, "1y", "2m"), PortfolioFunctions.SigmaBasedChangedIID(ExpRetVol.ExpVol12m, "1y", "2m"), 0.95, 0.327) / 100)
            .Points.AddXY("3m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(ExpRetVol.ExpRet12m, "1y", "3m"), PortfolioFunctions.SigmaBasedChangedIID(ExpRetVol.ExpVol12m, "1y", "3m"), 0.95, 0.355) / 100)
            .Points.AddXY("4m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(ExpRetVol.ExpRet12m, "1y", "4m"), PortfolioFunctions.SigmaBasedChangedIID(ExpRetVol.ExpVol12m, "1y", "4m"), 0.95, 0.382) / 100)
            .Points.AddXY("5m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(ExpRetVol.ExpRet12m, "1y", "5m"), PortfolioFunctions.SigmaBasedChangedIID(ExpRetVol.ExpVol12m, "1y", "5m"), 0.95, 0.409) / 100)
            .Points.AddXY("6m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(ExpRetVol.ExpRet12m, "1y", "6m"), PortfolioFunctions.SigmaBasedChangedIID(ExpRetVol.ExpVol12m, "1y", "6m"), 0.95, 0.436) / 100)
            ' The 1y point converts from 1y to 1y, which keeps the same call shape as the shorter
            ' horizons.
            .Points.AddXY("1y", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(ExpRetVol.ExpRet12m, "1y", "1y"), PortfolioFunctions.SigmaBasedChangedIID(ExpRetVol.ExpVol12m, "1y", "1y"), 0.95, 0.6) / 100)
            .IsVisibleInLegend = False
            .ChartType = DataVisualization.Charting.SeriesChartType.Line
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"

        End With

    End Sub
#End Region

#Region "Benchmark Regrouping"
    ''' <summary>
    ''' Lists every allocated market with its benchmark group and 12-month figures in GridRegroup,
    ''' grouped by that benchmark group.
    ''' </summary>
    Private Sub BenchmarkRegrouping()

        ' INITIALISING ALLOCATION (Asset allocation - array of structures)
        Dim HP_AssetAllocation() As PublicStructures.AssetAllocation
        HP_AssetAllocation = GetAAfromGrid()


        ' Getting the portfolio grid ready
        GridRegroup.Rows.Clear()
        ' Rows are cleared so each call rebuilds the list from scratch. Four columns are set up to
        ' hold group, market, return and volatility.
        GridRegroup.Cols.Count = 4

        ' ADJUSTING PORTFOLIO GRID FORMAT ACCORDING TO SETS VALUES *******************************************GRID GEOPOLITICAL AREA SETTINGS*******************************************************
        GridRegroup.GroupObject.Add(0)
        ' Column 0, registered just above as the grouping key, holds the benchmark group name, so
        ' markets sharing a group land under one header.
        GridRegroup.Cols(0).CellStyle.BackColor = Color.Beige
        GridRegroup.Cols.Item(0).Text = "Global category"
        GridRegroup.Cols(0).Width = 100

        GridRegroup.Cols(1).CellStyle.BackColor = Color.Beige
        GridRegroup.Cols.Item(1).Text = "Benchmark market"
        GridRegroup.Cols(1).Width = 200

        GridRegroup.Cols(2).CellStyle.BackColor = Color.Beige
        ' The two numeric columns are right-aligned so the percentages line up.
        GridRegroup.Cols(2).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        GridRegroup.Cols.Item(2).Text = "1y ExpRet"
        GridRegroup.Cols(2).Width = 60

        GridRegroup.Cols(3).CellStyle.BackColor = Color.Beige
        GridRegroup.Cols(3).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        GridRegroup.Cols.Item(3).Text = "1y ExpVol"
        GridRegroup.Cols(3).Width = 60

        Dim GridRowObj As iGRow
        For iC As Integer = 0 To HP_AssetAllocation.GetUpperBound(0)
            GridRowObj = GridRegroup.Rows.Add
            If iC = 0 Then         ' ALLOCATED PORTFOLIO GRID
                ' The group name comes from GetBenchMktGroup keyed on the market code, not on the
                ' name.
                GridRowObj.Cells(0).Value = GetBenchMktGroup(HP_AssetAllocation(iC).MktCodes).BenchGroupName
                GridRowObj.Cells(1).Value = HP_AssetAllocation(iC).MktName
                ' Returns and volatilities are in percent units, hence the division by 100.
                ' Passing -1 as the digits argument makes FormatPercent use the regional default
                ' number of decimals.
                GridRowObj.Cells(2).Value = FormatPercent(HP_AssetAllocation(iC).ExpRet12m / 100, -1)
                GridRowObj.Cells(3).Value = FormatPercent(HP_AssetAllocation(iC).ExpSigma12m / 100, -1)
            Else
                GridRowObj.Cells(0).Value = GetBenchMktGroup(HP_AssetAllocation(iC).MktCodes).BenchGroupName
                GridRowObj.Cells(1).Value = HP_AssetAllocation(iC).MktName
                GridRowObj.Cells(2).Value = FormatPercent(HP_AssetAllocation(iC).ExpRet12m / 100, -1)
                GridRowObj.Cells(3).Value = FormatPercent(HP_AssetAllocation(iC).ExpSigma12m / 100, -1)
            End If
        Next

        ' Grouping runs only after all rows are added, so every row is placed under its group
        ' header.
        GridRegroup.Group()

    End Sub
#End Region

End Class
