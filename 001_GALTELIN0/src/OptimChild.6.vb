' Recomputes and redraws the form's suitability and risk panels for the allocation currently held
' in its two trees. PtfSuitability collects that allocation once and passes it to
' PortfolioFunctions.Suitability. It then spreads the single result across profile labels,
' doughnut charts, a horizon risk line, a 52-week cone, a risk/return scatter and a
' diversification column chart. Each chart is cleared before it is refilled, so the method can run
' repeatedly without stacking series. Nothing is redrawn while ListMain is empty, and the
' confidence chosen in ComboConf drives both the horizon line and the cone.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class OptimChild
    Inherits Form

    ''' <summary>
    ''' Reads ListMain, the two trees, cb_Crncy, ComboConf and the selected reference return, and
    ''' writes only to controls on this form; it returns nothing.
    ''' </summary>
    Public Sub PtfSuitability()
        ' With an empty ListMain every label and chart keeps whatever the previous call drew.
        If ListMain.Items.Count = 0 Then Exit Sub

        Dim AssetList() As PublicStructures.AssetAllocation = GetAAfromBothTrees()
        ' The test is computed once here. The class, currency and area charts re-aggregate
        ' AssetList directly, while the scatter and diversification sections read
        ' NewSuitabiTest.TestedPortfolio instead.
        Dim NewSuitabiTest As PublicStructures.SuitabilityTest = PortfolioFunctions.Suitability(AssetList, cb_Crncy.Text, "test allocation", GetSelectedRefReturn)

        ' Seven profiles are shown, each with one overall image and three rule labels. In each
        ' nested single-line If the final Else belongs to the outer IsActive test. An inactive
        ' rule therefore shows "not attivo" whatever its IsSuitable flag says, and an active rule
        ' shows "ok" or "not ok".
        If NewSuitabiTest.P1_IsSuitable Then ImgRisk1.Image = ProfileOkImg Else ImgRisk1.Image = ProfileNotOkImg
        If NewSuitabiTest.P1_Rule1_IsActive Then If NewSuitabiTest.P1_Rule1_IsSuitable Then lblR1P1.Text = "ok" Else lblR1P1.Text = "not ok" Else lblR1P1.Text = "not attivo"
        If NewSuitabiTest.P1_Rule2_IsActive Then If NewSuitabiTest.P1_Rule2_IsSuitable Then lblR2P1.Text = "ok" Else lblR2P1.Text = "not ok" Else lblR2P1.Text = "not attivo"
        If NewSuitabiTest.P1_Rule3_IsActive Then If NewSuitabiTest.P1_Rule3_IsSuitable Then lblR3P1.Text = "ok" Else lblR3P1.Text = "not ok" Else lblR3P1.Text = "not attivo"
        If NewSuitabiTest.P2_IsSuitable Then ImgRisk2.Image = ProfileOkImg Else ImgRisk2.Image = ProfileNotOkImg
        If NewSuitabiTest.P2_Rule1_IsActive Then If NewSuitabiTest.P2_Rule1_IsSuitable Then lblR1P2.Text = "ok" Else lblR1P2.Text = "not ok" Else lblR1P2.Text = "not attivo"
        If NewSuitabiTest.P2_Rule2_IsActive Then If NewSuitabiTest.P2_Rule2_IsSuitable Then lblR2P2.Text = "ok" Else lblR2P2.Text = "not ok" Else lblR2P2.Text = "not attivo"
        If NewSuitabiTest.P2_Rule3_IsActive Then If NewSuitabiTest.P2_Rule3_IsSuitable Then lblR3P2.Text = "ok" Else lblR3P2.Text = "not ok" Else lblR3P2.Text = "not attivo"
        If NewSuitabiTest.P3_IsSuitable Then ImgRisk3.Image = ProfileOkImg Else ImgRisk3.Image = ProfileNotOkImg
        If NewSuitabiTest.P3_Rule1_IsActive Then If NewSuitabiTest.P3_Rule1_IsSuitable Then lblR1P3.Text = "ok" Else lblR1P3.Text = "not ok" Else lblR1P3.Text = "not attivo"
        If NewSuitabiTest.P3_Rule2_IsActive Then If NewSuitabiTest.P3_Rule2_IsSuitable Then lblR2P3.Text = "ok" Else lblR2P3.Text = "not ok" Else lblR2P3.Text = "not attivo"
        If NewSuitabiTest.P3_Rule3_IsActive Then If NewSuitabiTest.P3_Rule3_IsSuitable Then lblR3P3.Text = "ok" Else lblR3P3.Text = "not ok" Else lblR3P3.Text = "not attivo"
        If NewSuitabiTest.P4_IsSuitable Then ImgRisk4.Image = ProfileOkImg Else ImgRisk4.Image = ProfileNotOkImg
        If NewSuitabiTest.P4_Rule1_IsActive Then If NewSuitabiTest.P4_Rule1_IsSuitable Then lblR1P4.Text = "ok" Else lblR1P4.Text = "not ok" Else lblR1P4.Text = "not attivo"
        If NewSuitabiTest.P4_Rule2_IsActive Then If NewSuitabiTest.P4_Rule2_IsSuitable Then lblR2P4.Text = "ok" Else lblR2P4.Text = "not ok" Else lblR2P4.Text = "not attivo"
        If NewSuitabiTest.P4_Rule3_IsActive Then If NewSuitabiTest.P4_Rule3_IsSuitable Then lblR3P4.Text = "ok" Else lblR3P4.Text = "not ok" Else lblR3P4.Text = "not attivo"
        If NewSuitabiTest.P5_IsSuitable Then ImgRisk5.Image = ProfileOkImg Else ImgRisk5.Image = ProfileNotOkImg
        If NewSuitabiTest.P5_Rule1_IsActive Then If NewSuitabiTest.P5_Rule1_IsSuitable Then lblR1P5.Text = "ok" Else lblR1P5.Text = "not ok" Else lblR1P5.Text = "not attivo"
        If NewSuitabiTest.P5_Rule2_IsActive Then If NewSuitabiTest.P5_Rule2_IsSuitable Then lblR2P5.Text = "ok" Else lblR2P5.Text = "not ok" Else lblR2P5.Text = "not attivo"
        If NewSuitabiTest.P5_Rule3_IsActive Then If NewSuitabiTest.P5_Rule3_IsSuitable Then lblR3P5.Text = "ok" Else lblR3P5.Text = "not ok" Else lblR3P5.Text = "not attivo"
        If NewSuitabiTest.P6_IsSuitable Then ImgRisk6.Image = ProfileOkImg Else ImgRisk6.Image = ProfileNotOkImg
        If NewSuitabiTest.P6_Rule1_IsActive Then If NewSuitabiTest.P6_Rule1_IsSuitable Then lblR1P6.Text = "ok" Else lblR1P6.Text = "not ok" Else lblR1P6.Text = "not attivo"
        If NewSuitabiTest.P6_Rule2_IsActive Then If NewSuitabiTest.P6_Rule2_IsSuitable Then lblR2P6.Text = "ok" Else lblR2P6.Text = "not ok" Else lblR2P6.Text = "not attivo"
        If NewSuitabiTest.P6_Rule3_IsActive Then If NewSuitabiTest.P6_Rule3_IsSuitable Then lblR3P6.Text = "ok" Else lblR3P6.Text = "not ok" Else lblR3P6.Text = "not attivo"
        If NewSuitabiTest.P7_IsSuitable Then ImgRisk7.Image = ProfileOkImg Else ImgRisk7.Image = ProfileNotOkImg
        If NewSuitabiTest.P7_Rule1_IsActive Then If NewSuitabiTest.P7_Rule1_IsSuitable Then lblR1P7.Text = "ok" Else lblR1P7.Text = "not ok" Else lblR1P7.Text = "not attivo"
        If NewSuitabiTest.P7_Rule2_IsActive Then If NewSuitabiTest.P7_Rule2_IsSuitable Then lblR2P7.Text = "ok" Else lblR2P7.Text = "not ok" Else lblR2P7.Text = "not attivo"
        If NewSuitabiTest.P7_Rule3_IsActive Then If NewSuitabiTest.P7_Rule3_IsSuitable Then lblR3P7.Text = "ok" Else lblR3P7.Text = "not ok" Else lblR3P7.Text = "not attivo"

        'update allocation chart
        MR_Chart.Series.Clear()
        ' The Clear above removes last call's series, which matters because adding a second series
        ' with the same name to a Chart throws.
        MR_Chart.Series.Add("AssetComposition")
        With MR_Chart.Series("AssetComposition")
            ' Only risk buckets with positive weight get a point, so empty slices produce no zero
            ' labels. The "{0.0%}" format expects fractions, so a weight of 0.25 is shown as
            ' 25.0%.
            If NewSuitabiTest.WghVeryLow > 0 Then .Points.AddXY("Very low", NewSuitabiTest.WghVeryLow)
            If NewSuitabiTest.WghLow > 0 Then .Points.AddXY("Low", NewSuitabiTest.WghLow)
            If NewSuitabiTest.WghMedium > 0 Then .Points.AddXY("Medium", NewSuitabiTest.WghMedium)
            If NewSuitabiTest.WghHigh > 0 Then .Points.AddXY("High", NewSuitabiTest.WghHigh)
            If NewSuitabiTest.WghVeryHigh > 0 Then .Points.AddXY("Very high", NewSuitabiTest.WghVeryHigh)
            .ChartType = SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
        End With

        ' VB array bounds are inclusive, giving 6 classes, 19 currencies and 5 areas. The elements
        ' are assigned without being constructed, which relies on Subtotals being a structure
        ' whose TtlAmnt starts at zero on each call.
        Dim ClassList(5) As Subtotals
        Dim CrncyList(18) As Subtotals
        Dim GeoList(4) As Subtotals

        ' Matching below compares these names with AssetClass, Curncy and GeoArea by plain string
        ' equality, so a different spelling in the asset data is never counted.
        ClassList(0).MktName = "Equity"
        ClassList(1).MktName = "Debt"
        ClassList(2).MktName = "Liquidity"
        ClassList(3).MktName = "Commodities"
        ClassList(4).MktName = "Private Equity"
        ClassList(5).MktName = "Real Estate"

        CrncyList(0).MktName = "AUD"
        CrncyList(1).MktName = "BRL"
        CrncyList(2).MktName = "CAD"
        CrncyList(3).MktName = "CHF"
        CrncyList(4).MktName = "DKK"
        CrncyList(5).MktName = "EUR"
        CrncyList(6).MktName = "GBP"
        CrncyList(7).MktName = "HKD"
        CrncyList(8).MktName = "INR"
        CrncyList(9).MktName = "JPY"
        CrncyList(10).MktName = "KRW"
        CrncyList(11).MktName = "NOK"
        CrncyList(12).MktName = "RUB"
        CrncyList(13).MktName = "SEK"
        CrncyList(14).MktName = "SGD"
        CrncyList(15).MktName = "TRY"
        CrncyList(16).MktName = "TWD"
        CrncyList(17).MktName = "USD"
        CrncyList(18).MktName = "ZAR"

        GeoList(0).MktName = "Asia"
        GeoList(1).MktName = "Emerging Markets"
        GeoList(2).MktName = "Europe"
        GeoList(3).MktName = "Global"
        GeoList(4).MktName = "North America"

        ' The three inner loops split the index range by array size. Index 0–4 exists in all three
        ' lists, 5 only in the class and currency lists, and 6–18 only in the currency list. Each
        ' slot is therefore compared exactly once per asset. An asset whose text matches no name
        ' adds nothing to that list, so a chart's points can sum to less than the total weight.
        For i As Integer = 0 To AssetList.GetUpperBound(0)
            For j As Integer = 0 To 4
                If AssetList(i).AssetClass = ClassList(j).MktName Then ClassList(j).TtlAmnt += AssetList(i).WghValues
                If AssetList(i).Curncy = CrncyList(j).MktName Then CrncyList(j).TtlAmnt += AssetList(i).WghValues
                If AssetList(i).GeoArea = GeoList(j).MktName Then GeoList(j).TtlAmnt += AssetList(i).WghValues
            Next
            For j As Integer = 5 To 5
                If AssetList(i).AssetClass = ClassList(j).MktName Then ClassList(j).TtlAmnt += AssetList(i).WghValues
                If AssetList(i).Curncy = CrncyList(j).MktName Then CrncyList(j).TtlAmnt += AssetList(i).WghValues
            Next
            For j As Integer = 6 To 18
                If AssetList(i).Curncy = CrncyList(j).MktName Then CrncyList(j).TtlAmnt += AssetList(i).WghValues
            Next
        Next

        'update class chart
        ClassChart.Series.Clear()
        ClassChart.Series.Add("ClassRisk")
        With ClassChart.Series("ClassRisk")
            ' Some point captions differ from MktName ("Private Eqty" here, "Emg Mkts" in the area
            ' chart). Aggregation uses MktName, and these captions are display text only.
            If ClassList(0).TtlAmnt > 0 Then .Points.AddXY("Equity", ClassList(0).TtlAmnt)
            If ClassList(1).TtlAmnt > 0 Then .Points.AddXY("Debt", ClassList(1).TtlAmnt)
            If ClassList(2).TtlAmnt > 0 Then .Points.AddXY("Liquidity", ClassList(2).TtlAmnt)
            If ClassList(3).TtlAmnt > 0 Then .Points.AddXY("Commodities", ClassList(3).TtlAmnt)
            If ClassList(4).TtlAmnt > 0 Then .Points.AddXY("Private Eqty", ClassList(4).TtlAmnt)
            If ClassList(5).TtlAmnt > 0 Then .Points.AddXY("Real Estate", ClassList(5).TtlAmnt)
            .ChartType = SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
        End With

        'update currency chart
        CrncyChart.Series.Clear()
        CrncyChart.Series.Add("CrncyRisk")
        With CrncyChart.Series("CrncyRisk")
            ' Points follow the array order, which is alphabetical by currency code, and zero
            ' totals are skipped as in the other doughnuts.
            If CrncyList(0).TtlAmnt > 0 Then .Points.AddXY("AUD", CrncyList(0).TtlAmnt)
            If CrncyList(1).TtlAmnt > 0 Then .Points.AddXY("BRL", CrncyList(1).TtlAmnt)
            If CrncyList(2).TtlAmnt > 0 Then .Points.AddXY("CAD", CrncyList(2).TtlAmnt)
            If CrncyList(3).TtlAmnt > 0 Then .Points.AddXY("CHF", CrncyList(3).TtlAmnt)
            If CrncyList(4).TtlAmnt > 0 Then .Points.AddXY("DKK", CrncyList(4).TtlAmnt)
            If CrncyList(5).TtlAmnt > 0 Then .Points.AddXY("EUR", CrncyList(5).TtlAmnt)
            If CrncyList(6).TtlAmnt > 0 Then .Points.AddXY("GBP", CrncyList(6).TtlAmnt)
            If CrncyList(7).TtlAmnt > 0 Then .Points.AddXY("HKD", CrncyList(7).TtlAmnt)
            If CrncyList(8).TtlAmnt > 0 Then .Points.AddXY("INR", CrncyList(8).TtlAmnt)
            If CrncyList(9).TtlAmnt > 0 Then .Points.AddXY("JPY", CrncyList(9).TtlAmnt)
            If CrncyList(10).TtlAmnt > 0 Then .Points.AddXY("KRW", CrncyList(10).TtlAmnt)
            If CrncyList(11).TtlAmnt > 0 Then .Points.AddXY("NOK", CrncyList(11).TtlAmnt)
            If CrncyList(12).TtlAmnt > 0 Then .Points.AddXY("RUB", CrncyList(12).TtlAmnt)
            If CrncyList(13).TtlAmnt > 0 Then .Points.AddXY("SEK", CrncyList(13).TtlAmnt)
            If CrncyList(14).TtlAmnt > 0 Then .Points.AddXY("SGD", CrncyList(14).TtlAmnt)
            If CrncyList(15).TtlAmnt > 0 Then .Points.AddXY("TRY", CrncyList(15).TtlAmnt)
            If CrncyList(16).TtlAmnt > 0 Then .Points.AddXY("TWD", CrncyList(16).TtlAmnt)
            If CrncyList(17).TtlAmnt > 0 Then .Points.AddXY("USD", CrncyList(17).TtlAmnt)
            If CrncyList(18).TtlAmnt > 0 Then .Points.AddXY("ZAR", CrncyList(18).TtlAmnt)
            .ChartType = SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
        End With

        'update geo chart
        GeoChart.Series.Clear()
        GeoChart.Series.Add("GeoRisk")
        With GeoChart.Series("GeoRisk")
            If GeoList(0).TtlAmnt > 0 Then .Points.AddXY("Asia", GeoList(0).TtlAmnt)
            If GeoList(1).TtlAmnt > 0 Then .Points.AddXY("Emg Mkts", GeoList(1).TtlAmnt)
            If GeoList(2).TtlAmnt > 0 Then .Points.AddXY("Europe", GeoList(2).TtlAmnt)
            If GeoList(3).TtlAmnt > 0 Then .Points.AddXY("Global", GeoList(3).TtlAmnt)
            If GeoList(4).TtlAmnt > 0 Then .Points.AddXY("North America", GeoList(4).TtlAmnt)
            .ChartType = SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
        End With

        'update VAR parameters
        VarChart.ChartAreas.Item(0).AxisX.MajorGrid.LineColor = Color.Bisque
        VarChart.ChartAreas.Item(0).AxisY.MajorGrid.LineColor = Color.Bisque
        VarChart.ChartAreas.Item(0).AxisX.MinorGrid.LineColor = Color.Bisque
        VarChart.ChartAreas.Item(0).AxisY.MinorGrid.LineColor = Color.Bisque

        VarChart.Series.Clear()
        VarChart.Series.Add("var")
        ' 0.95 is also the value kept when ComboConf holds text outside the six listed cases.
        Dim PctLevel As Double = 0.95
        Select Case ComboConf.Text
            Case "95%"
                PctLevel = 0.95
            Case "99%"
                PctLevel = 0.99
            Case "90%"
                PctLevel = 0.9
            Case "85%"
                PctLevel = 0.85
            Case "80%"
                PctLevel = 0.8
            Case "75%"
                PctLevel = 0.75
        End Select

        With VarChart.Series("var")
            ' For each horizon, the 12-month expected return and volatility are rescaled from "1y"
            ' to that horizon code before GetVar combines them with PctLevel. The fourth argument
            ' is 0.3 for both "1w" and "1m", then rises by about 0.027 per month to 0.6 at "1y".
            ' The "{0.00%}" label format expects GetVar to return a fraction.
            .Points.AddXY("1w", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "1w"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "1w"), PctLevel, 0.3))
            .Points.AddXY("1m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "1m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "1m"), PctLevel, 0.3))
            .Points.AddXY("2m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "2m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "2m"), PctLevel, 0.327))
            .Points.AddXY("3m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "3m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "3m"), PctLevel, 0.355))
            .Points.AddXY("4m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "4m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "4m"), PctLevel, 0.382))
            .Points.AddXY("5m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "5m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "5m"), PctLevel, 0.409))
            .Points.AddXY("6m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "6m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "6m"), PctLevel, 0.436))
            .Points.AddXY("7m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "7m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "7m"), PctLevel, 0.464))
            .Points.AddXY("8m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "8m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "8m"), PctLevel, 0.491))
            .Points.AddXY("9m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "9m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "9m"), PctLevel, 0.518))
            .Points.AddXY("10m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "10m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "10m"), PctLevel, 0.545))
            .Points.AddXY("11m", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "11m"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "11m"), PctLevel, 0.573))
            .Points.AddXY("1y", PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(NewSuitabiTest.Ptf12mExpRet, "1y", "1y"), PortfolioFunctions.SigmaBasedChangedIID(NewSuitabiTest.Ptf12mExpVol, "1y", "1y"), PctLevel, 0.6))
            .IsVisibleInLegend = False
            .ChartType = SeriesChartType.Line
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.00%}"
        End With

        'update cone chart 
        Dim W() As Double = New Double(51) {}
        Dim B() As Double = New Double(51) {}
        Dim S() As Double = New Double(51) {}
        Dim Rtn, Sgm, W_Sgm, VAR As Double
        Rtn = NewSuitabiTest.Ptf12mExpRet
        Sgm = NewSuitabiTest.Ptf12mExpVol
        ' Volatility is scaled to one week by sqrt(52) and then to i weeks by sqrt(i), which
        ' equals Sgm·sqrt(i/52), while return scales linearly as Rtn·i/52. For example, with Rtn
        ' 0.06 and Sgm 0.12 at week 13, W is 0.015 and W_Sgm·sqrt(13) is 0.06, so the band is
        ' 0.015 ± 0.06·VAR. At week 52 it is 0.06 ± 0.12·VAR.
        W_Sgm = Sgm / Math.Sqrt(52)
        ' VAR is the multiplier InvNormSt returns for PctLevel, the same confidence used for the
        ' horizon chart.
        VAR = PortfolioFunctions.InvNormSt(PctLevel)
        For i As Integer = 1 To 52
            W(i - 1) = Rtn * i / 52
            Dim Delta As Double = VAR * W_Sgm * Math.Sqrt(i)
            B(i - 1) = W(i - 1) + Delta
            S(i - 1) = W(i - 1) - Delta
        Next

        ChartCone.Series.Clear()
        ChartCone.Series.Add("Expected")
        ChartCone.Series.Add("Best")
        ChartCone.Series.Add("Worst")
        ChartCone.Series.Add("Zero")

        ChartCone.ChartAreas.Item(0).AxisX.MajorGrid.LineColor = Color.Bisque
        ChartCone.ChartAreas.Item(0).AxisX.MinorGrid.LineColor = Color.DarkGray
        ChartCone.ChartAreas.Item(0).AxisY.MajorGrid.LineColor = Color.Bisque
        ChartCone.ChartAreas.Item(0).AxisY.MinorGrid.LineColor = Color.DarkGray

        ChartCone.ChartAreas.Item(0).Area3DStyle.Enable3D = False

        With ChartCone.Series("Expected")
            .ChartType = SeriesChartType.Line
            .Color = Color.Blue
            .BorderWidth = 2
        End With
        With ChartCone.Series("Best")
            .ChartType = SeriesChartType.Line
            .Color = Color.Green
            .BorderWidth = 2
        End With
        With ChartCone.Series("Worst")
            .ChartType = SeriesChartType.Line
            .Color = Color.Red
            .BorderWidth = 2
        End With
        With ChartCone.Series("Zero")
            .ChartType = SeriesChartType.Line
            .Color = Color.DarkGray
            .BorderWidth = 2
        End With

        ' All four series start at (0,0) so the cone fans out from the origin; Zero stays at 0 as
        ' a break-even reference line.
        ChartCone.Series.Item("Expected").Points.AddXY(0, 0)
        ChartCone.Series.Item("Best").Points.AddXY(0, 0)
        ChartCone.Series.Item("Worst").Points.AddXY(0, 0)
        ChartCone.Series.Item("Zero").Points.AddXY(0, 0)
        For i As Integer = 1 To 52
            ChartCone.Series.Item("Expected").Points.AddXY(i, W(i - 1))
            ChartCone.Series.Item("Best").Points.AddXY(i, B(i - 1))
            ChartCone.Series.Item("Worst").Points.AddXY(i, S(i - 1))
            ChartCone.Series.Item("Zero").Points.AddXY(i, 0)
        Next

        'update ptf in risk return chart
        ChartXY.Series.Clear()
        ChartXY.Legends.Clear()

        ' One series per tested asset is named by its MktCodes. Chart series names must be unique,
        ' so two equal codes, or a code equal to "Optimal allocation", would make Add throw.
        ChartXY.Series.Add("Optimal allocation")

        For i As Integer = 0 To NewSuitabiTest.TestedPortfolio.GetUpperBound(0)
            ChartXY.Series.Add(NewSuitabiTest.TestedPortfolio(i).MktCodes)
        Next

        With ChartXY.Series("Optimal allocation")
            .ChartType = SeriesChartType.Point
            .Color = Color.DarkGreen
            .MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
            .MarkerSize = 9
            ' Both the portfolio marker and each asset marker put 12-month volatility on X and
            ' 12-month expected return on Y.
            .Points.AddXY(NewSuitabiTest.Ptf12mExpVol, NewSuitabiTest.Ptf12mExpRet)
        End With

        For i As Integer = 0 To NewSuitabiTest.TestedPortfolio.GetUpperBound(0)
            With ChartXY.Series(NewSuitabiTest.TestedPortfolio(i).MktCodes)
                .ChartType = SeriesChartType.Point
                ' Gray is the default colour. Only Equity, Debt and Commodities get their own
                ' colour, so Liquidity, Private Equity and Real Estate assets all appear gray.
                .Color = Color.DarkGray
                If NewSuitabiTest.TestedPortfolio(i).AssetClass = "Equity" Then .Color = Color.Red
                If NewSuitabiTest.TestedPortfolio(i).AssetClass = "Debt" Then .Color = Color.Blue
                If NewSuitabiTest.TestedPortfolio(i).AssetClass = "Commodities" Then .Color = Color.DarkOrange
                .MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                .MarkerSize = 6
                .Points.AddXY(NewSuitabiTest.TestedPortfolio(i).ExpSigma12m, NewSuitabiTest.TestedPortfolio(i).ExpRet12m)
            End With
        Next


        Dim Xmax, Xmin, Ymax, Ymin As Double
        ' The ±100 sentinels are replaced by the first asset's values. This holds as long as
        ' returns and volatilities are fractions well inside that range.
        Xmax = -100
        Xmin = 100
        Ymax = -100
        Ymin = 100

        For i As Integer = 0 To NewSuitabiTest.TestedPortfolio.GetUpperBound(0)
            If Ymax < NewSuitabiTest.TestedPortfolio(i).ExpRet12m Then Ymax = NewSuitabiTest.TestedPortfolio(i).ExpRet12m
            If Ymin > NewSuitabiTest.TestedPortfolio(i).ExpRet12m Then Ymin = NewSuitabiTest.TestedPortfolio(i).ExpRet12m
            If Xmax < NewSuitabiTest.TestedPortfolio(i).ExpSigma12m Then Xmax = NewSuitabiTest.TestedPortfolio(i).ExpSigma12m
            If Xmin > NewSuitabiTest.TestedPortfolio(i).ExpSigma12m Then Xmin = NewSuitabiTest.TestedPortfolio(i).ExpSigma12m
        Next
        ' Only the minimum volatility also takes the portfolio's own point into account; the other
        ' three bounds come from the assets alone.
        If Xmin > NewSuitabiTest.Ptf12mExpVol Then Xmin = NewSuitabiTest.Ptf12mExpVol

        ' Each axis gets a 10% margin: X spans Xmin·0.9 to Xmax·1.1. For Y the multipliers swap
        ' when a bound is negative, so the margin still points outward. A Ymax of −0.02 becomes
        ' −0.018 and a Ymin of −0.05 becomes −0.055, while positive values 0.08 and 0.01 become
        ' 0.088 and 0.009.
        ChartXY.ChartAreas.Item(0).AxisX.Maximum = Xmax * 1.1
        ChartXY.ChartAreas.Item(0).AxisX.Minimum = Xmin * 0.9
        ChartXY.ChartAreas.Item(0).AxisY.Maximum = If(Ymax < 0, Ymax * 0.9, Ymax * 1.1)
        ChartXY.ChartAreas.Item(0).AxisY.Minimum = If(Ymin < 0, Ymin * 1.1, Ymin * 0.9)
        ChartXY.ChartAreas.Item(0).AxisY.LabelStyle.IsEndLabelVisible = True
        ' Y-axis tick labels are hidden, so returns are read only from marker positions relative
        ' to each other.
        ChartXY.ChartAreas.Item(0).AxisY.LabelStyle.Enabled = False

        'update diversification chart
        DiversChart.Series.Clear()
        DiversChart.Legends.Clear()
        ' Only the X captions stay visible; grids, ticks and Y labels are turned off, leaving each
        ' column identified by its caption and its own value label.
        With DiversChart.ChartAreas.Item(0)
            .AxisX.LabelStyle.Enabled = True
            .AxisX.MajorGrid.Enabled = False
            .AxisX.MajorTickMark.Enabled = False
            .AxisY.LabelStyle.Enabled = False
            .AxisY.MajorGrid.Enabled = False
            .AxisY.MajorTickMark.Enabled = False
        End With
        With DiversChart
            .Series.Add("Risk")
        End With

        ' WghSumRisk is the weight-averaged volatility of the tested assets, which is what the
        ' portfolio volatility would be without any diversification. RemovedRisk is the gap
        ' between that figure and the actual portfolio volatility PtfRisk.
        Dim PtfRisk, WghSumRisk, RemovedRisk As Double
        PtfRisk = NewSuitabiTest.Ptf12mExpVol
        WghSumRisk = 0
        For i As Integer = 0 To NewSuitabiTest.TestedPortfolio.GetUpperBound(0)
            WghSumRisk += NewSuitabiTest.TestedPortfolio(i).WghValues * NewSuitabiTest.TestedPortfolio(i).ExpSigma12m
        Next
        RemovedRisk = WghSumRisk - PtfRisk

        ' For example, WghSumRisk 0.15 and PtfRisk 0.12 give RemovedRisk 0.03 and a label of
        ' 20.00%, the share of the undiversified risk removed by combining the assets.
        lblDivPower.Text = FormatPercent(1 - PtfRisk / WghSumRisk, 2)
        With DiversChart.Series("Risk")
            .ChartType = SeriesChartType.Column
            .Color = Color.LightGray
            .BorderColor = Color.DarkGray
            ' X values 1 to 3 fix the bar order. Points(0) to Points(2) below refer to the bars in
            ' the order they were added, so reordering these AddXY calls changes which bar gets
            ' which colour and Italian caption.
            .Points.AddXY(1, WghSumRisk)
            .Points.AddXY(2, RemovedRisk)
            .Points.AddXY(3, PtfRisk)
            .Points(0).Color = Color.Red
            .Points(0).BorderColor = Color.DarkGray
            .Points(0).Label = FormatPercent(WghSumRisk, 2)
            .Points(0).AxisLabel = "Rischio potenziale"
            .Points(1).Color = Color.LightGray
            .Points(1).BorderColor = Color.DarkGray
            .Points(1).Label = FormatPercent(RemovedRisk, 2)
            .Points(1).AxisLabel = "Rischio rimosso"
            .Points(2).Color = Color.Orange
            .Points(2).BorderColor = Color.DarkGray
            .Points(2).Label = FormatPercent(PtfRisk, 2)
            .Points(2).AxisLabel = "Rischio atteso"
        End With

    End Sub


End Class
