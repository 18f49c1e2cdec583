''' <summary>
''' A form that looks up one fund by ISIN and currency and shows its details. The button handler
''' gets a Fund record from SicavOnlineFullInfo, writes its name, categories, NAV and averages into
''' text boxes and labels, and then rebuilds seven charts: asset class, geography, rating, coupon,
''' maturity, sector and market cap. It also fills a grid with the benchmark returned by
''' GetFundBenchmark. A caller can preset FndISIN and FndCRNCY before showing the form. Load then
''' copies them into the input boxes, and Shown starts the analysis on its own when both boxes hold
''' text. All work runs on the UI thread, so the button's caption and colour act as the busy signal.
''' </summary>
Public Class SicavOnline

    ''' <summary>
    ''' Preset by the caller before the form is shown. With FndCRNCY it fills the input boxes on
    ''' Load, but only when both properties are non-empty, because an unset String compares equal to
    ''' "" in VB.
    ''' </summary>
    Public Property FndISIN As String
    Public Property FndCRNCY As String

    ''' <summary>
    ''' Fetches the fund and redraws every output on the form. Each chart has its series cleared and
    ''' re-created, so running it twice for different funds leaves no points from the earlier run.
    ''' </summary>
    Private Sub btnGetData_Click(sender As Object, e As EventArgs) Handles btnGetData.Click
        btnGetData.Text = "analisi in corso..."
        btnGetData.ForeColor = Color.Red
        ' The handler blocks the message loop until it ends. Without this explicit repaint, the
        ' red "in progress" caption would never appear on screen.
        btnGetData.Refresh()
        ' Blanks the outputs first so that no value from the previously shown fund stays visible
        ' while the new one loads.
        iGridBenchmark.Rows.Clear()
        txtFndName.Text = ""
        txtFndCrncy.Text = ""
        txtAssogestioni.Text = ""
        txtMorningstar.Text = ""
        txtNavValue.Text = ""
        txtNavDate.Text = ""
        lblAvgDur.Text = ""
        lblAvgRtg.Text = ""
        lblAvgCpn.Text = ""
        lblStile.Text = ""
        lblStyle.Text = ""
        lblMktCap.Text = ""

        Dim Fnd As Fund = SicavOnlineFullInfo(txtISIN.Text, txtCrncy.Text, False)
        txtFndName.Text = Fnd.NAME
        txtFndCrncy.Text = Fnd.CRNCY
        txtAssogestioni.Text = Fnd.ASSOGEST
        txtMorningstar.Text = Fnd.MORN_CATEGORY
        ' Large NAVs get two decimals and small ones three. For example, 1234.5678 shows as
        ' 1,234.57 and 12.34567 shows as 12.346, with separators taken from the regional settings.
        If Fnd.PRICE_VAL > 1000 Then
            txtNavValue.Text = FormatNumber(Fnd.PRICE_VAL, 2)
        Else
            txtNavValue.Text = FormatNumber(Fnd.PRICE_VAL, 3)
        End If
        txtNavDate.Text = FormatDateTime(Fnd.PRICE_DT)
        lblAvgDur.Text = FormatNumber(Fnd.AVG_DUR, 2) & " (stimata)"
        lblAvgRtg.Text = Fnd.AVG_RTG
        ' FormatPercent reads AVG_CPN as a fraction and multiplies it by 100, so 0.0325 shows as
        ' 3.25%.
        lblAvgCpn.Text = FormatPercent(Fnd.AVG_CPN)
        lblStile.Text = Fnd.STYLE
        lblStyle.Text = Fnd.STYLE
        lblMktCap.Text = Fnd.AVG_MKT_CAP

        'drawing asset allocation
        AssetsChart.Series.Clear()
        AssetsChart.Series.Add("AssetAllocation")
        ' The residual is whatever the four class weights leave out of 100%. With equity 0.60,
        ' bond 0.30, cash 0.05 and other 0.03, the residual is 0.02. "Altro" is then drawn as
        ' 0.05, so the doughnut totals 100%. If the weights add up to more than 1, the residual is
        ' negative and shrinks "Altro".
        Dim ResidualWgh As Double = 1
        ResidualWgh -= Fnd.CLASS_ALLOCATION.EquityWgh
        ResidualWgh -= Fnd.CLASS_ALLOCATION.BondWgh
        ResidualWgh -= Fnd.CLASS_ALLOCATION.CashWgh
        ResidualWgh -= Fnd.CLASS_ALLOCATION.OtherWgh
        With AssetsChart.Series("AssetAllocation")
            ' Zero weights get no slice. The residual is added only through the "Altro" line, so
            ' when OtherWgh is 0 the remainder is not drawn at all.
            If Fnd.CLASS_ALLOCATION.EquityWgh <> 0 Then .Points.AddXY("Azioni", Fnd.CLASS_ALLOCATION.EquityWgh)
            If Fnd.CLASS_ALLOCATION.BondWgh <> 0 Then .Points.AddXY("Obbligazioni", Fnd.CLASS_ALLOCATION.BondWgh)
            If Fnd.CLASS_ALLOCATION.CashWgh <> 0 Then .Points.AddXY("Liquidità", Fnd.CLASS_ALLOCATION.CashWgh)
            If Fnd.CLASS_ALLOCATION.OtherWgh <> 0 Then .Points.AddXY("Altro", Fnd.CLASS_ALLOCATION.OtherWgh + ResidualWgh)
            .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            ' The format shows each fractional value as a percentage with one decimal, so 0.6
            ' becomes 60.0%.
            .LabelFormat = "{0.0%}"
        End With

        'drawing geo allocation
        GeoChart.Series.Clear()
        GeoChart.Series.Add("GeoAllocation")
        With GeoChart.Series("GeoAllocation")
            Dim iSum As Double = 0
            ' Regions under 2.5% get no slice of their own and end up inside "Altro". For example,
            ' with USA 0.60, Eurozona 0.30, UK 0.08 and Giappone 0.02, iSum is 0.98. Giappone is
            ' dropped, and "Altro" gets 0.02.
            Dim Threshold As Double = 0.025
            If Fnd.GEO_ALLOCATION.AFRICA_WGH >= Threshold Then .Points.AddXY("Africa", Fnd.GEO_ALLOCATION.AFRICA_WGH) : iSum += Fnd.GEO_ALLOCATION.AFRICA_WGH
            If Fnd.GEO_ALLOCATION.ASIA_DM_WGH >= Threshold Then .Points.AddXY("Asia Sviluppata", Fnd.GEO_ALLOCATION.ASIA_DM_WGH) : iSum += Fnd.GEO_ALLOCATION.ASIA_DM_WGH
            If Fnd.GEO_ALLOCATION.ASIA_EM_WGH >= Threshold Then .Points.AddXY("Asia Emergente", Fnd.GEO_ALLOCATION.ASIA_EM_WGH) : iSum += Fnd.GEO_ALLOCATION.ASIA_EM_WGH
            If Fnd.GEO_ALLOCATION.AUSTRALASIA_WGH >= Threshold Then .Points.AddXY("Asia escl. Giappone", Fnd.GEO_ALLOCATION.AUSTRALASIA_WGH) : iSum += Fnd.GEO_ALLOCATION.AUSTRALASIA_WGH
            If Fnd.GEO_ALLOCATION.CANADA_WGH >= Threshold Then .Points.AddXY("Canada", Fnd.GEO_ALLOCATION.CANADA_WGH) : iSum += Fnd.GEO_ALLOCATION.CANADA_WGH
            If Fnd.GEO_ALLOCATION.EUROZONA_WGH >= Threshold Then .Points.AddXY("Eurozona", Fnd.GEO_ALLOCATION.EUROZONA_WGH) : iSum += Fnd.GEO_ALLOCATION.EUROZONA_WGH
            If Fnd.GEO_ALLOCATION.EU_EM_WGH >= Threshold Then .Points.AddXY("Europa Emergente", Fnd.GEO_ALLOCATION.EU_EM_WGH) : iSum += Fnd.GEO_ALLOCATION.EU_EM_WGH
            If Fnd.GEO_ALLOCATION.EU_ExEUR_WGH >= Threshold Then .Points.AddXY("Europa ex EUR", Fnd.GEO_ALLOCATION.EU_ExEUR_WGH) : iSum += Fnd.GEO_ALLOCATION.EU_ExEUR_WGH
            If Fnd.GEO_ALLOCATION.JAPAN_WGH >= Threshold Then .Points.AddXY("Giappone", Fnd.GEO_ALLOCATION.JAPAN_WGH) : iSum += Fnd.GEO_ALLOCATION.JAPAN_WGH
            If Fnd.GEO_ALLOCATION.LATAM_WGH >= Threshold Then .Points.AddXY("America Latina", Fnd.GEO_ALLOCATION.LATAM_WGH) : iSum += Fnd.GEO_ALLOCATION.LATAM_WGH
            If Fnd.GEO_ALLOCATION.MIDDLE_EAST_WGH >= Threshold Then .Points.AddXY("Medio Oriente", Fnd.GEO_ALLOCATION.MIDDLE_EAST_WGH) : iSum += Fnd.GEO_ALLOCATION.MIDDLE_EAST_WGH
            If Fnd.GEO_ALLOCATION.UK_WGH >= Threshold Then .Points.AddXY("Regno Unito", Fnd.GEO_ALLOCATION.UK_WGH) : iSum += Fnd.GEO_ALLOCATION.UK_WGH
            If Fnd.GEO_ALLOCATION.USA_WGH >= Threshold Then .Points.AddXY("Stati Uniti", Fnd.GEO_ALLOCATION.USA_WGH) : iSum += Fnd.GEO_ALLOCATION.USA_WGH
            ' "Altro" takes only the gap left by the regions shown. When the shown regions already
            ' reach 1 or more, no "Altro" point is added.
            If iSum < 1 Then .Points.AddXY("Altro", 1 - iSum)
            ' Sorting by value places "Altro" according to its size rather than last. Slices
            ' therefore run from largest to smallest.
            .Sort(DataVisualization.Charting.PointSortOrder.Descending)
            .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
            .BorderColor = Color.LightGray
        End With

        'showing the rating distribution
        RatingChart.Series.Clear()
        RatingChart.Series.Add("Ratings")
        ' Labels sit outside the ring. The legend is hidden because each label text already holds
        ' both the rating and its percentage.
        RatingChart.Series("Ratings")("PieLabelStyle") = "Outside"
        RatingChart.Legends("Legend1").Enabled = False
        With RatingChart.Series("Ratings")
            ' Only positive weights become slices. The label embeds the share with one decimal, so
            ' an AAA weight of 0.253 reads "AAA (25.3%)".
            If Fnd.RTG_ALLOCATION.AAA > 0 Then .Points.AddXY("AAA (" & FormatPercent(Fnd.RTG_ALLOCATION.AAA, 1) & ")", Fnd.RTG_ALLOCATION.AAA)
            If Fnd.RTG_ALLOCATION.AA > 0 Then .Points.AddXY("AA (" & FormatPercent(Fnd.RTG_ALLOCATION.AA, 1) & ")", Fnd.RTG_ALLOCATION.AA)
            If Fnd.RTG_ALLOCATION.A > 0 Then .Points.AddXY("A (" & FormatPercent(Fnd.RTG_ALLOCATION.A, 1) & ")", Fnd.RTG_ALLOCATION.A)
            If Fnd.RTG_ALLOCATION.BBB > 0 Then .Points.AddXY("BBB (" & FormatPercent(Fnd.RTG_ALLOCATION.BBB, 1) & ")", Fnd.RTG_ALLOCATION.BBB)
            If Fnd.RTG_ALLOCATION.BB > 0 Then .Points.AddXY("BB (" & FormatPercent(Fnd.RTG_ALLOCATION.BB, 1) & ")", Fnd.RTG_ALLOCATION.BB)
            If Fnd.RTG_ALLOCATION.B > 0 Then .Points.AddXY("B (" & FormatPercent(Fnd.RTG_ALLOCATION.B, 1) & ")", Fnd.RTG_ALLOCATION.B)
            .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            .Sort(DataVisualization.Charting.PointSortOrder.Descending)
            .IsVisibleInLegend = True
            .LabelBackColor = Color.LightYellow
            .LabelForeColor = Color.DarkBlue
            .LabelBorderWidth = 1
            .LabelBorderColor = Color.LightGray
        End With

        CpnChart.Series.Clear()
        CpnChart.Series.Add("Coupons")
        CpnChart.Series("Coupons")("PieLabelStyle") = "Outside"
        CpnChart.Legends("Legend1").Enabled = False
        With CpnChart.Series("Coupons")
            ' Each bar adds two half-point buckets into one one-point band. For example, 0.10 in
            ' da0a05 plus 0.15 in da05a1 gives 0.25 for "(0.0%-1.0%)". All eleven bars are always
            ' added, even at zero, so the axis always lists every band.
            .Points.AddXY("(0.0%-1.0%)", Fnd.CPN_ALLOCATION.da0a05 + Fnd.CPN_ALLOCATION.da05a1)
            .Points.AddXY("(1.0%-2.0%)", Fnd.CPN_ALLOCATION.da1a15 + Fnd.CPN_ALLOCATION.da15a20)
            .Points.AddXY("(2.0%-3.0%)", Fnd.CPN_ALLOCATION.da20a25 + Fnd.CPN_ALLOCATION.da25a30)
            .Points.AddXY("(3.0%-4.0%)", Fnd.CPN_ALLOCATION.da30a35 + Fnd.CPN_ALLOCATION.da35a40)
            .Points.AddXY("(4.0%-5.0%)", Fnd.CPN_ALLOCATION.da40a45 + Fnd.CPN_ALLOCATION.da45a50)
            .Points.AddXY("(5.0%-6.0%)", Fnd.CPN_ALLOCATION.da50a55 + Fnd.CPN_ALLOCATION.da55a60)
            .Points.AddXY("(6.0%-7.0%)", Fnd.CPN_ALLOCATION.da60a65 + Fnd.CPN_ALLOCATION.da65a70)
            .Points.AddXY("(7.0%-8.0%)", Fnd.CPN_ALLOCATION.da70a75 + Fnd.CPN_ALLOCATION.da75a80)
            .Points.AddXY("(8.0%-9.0%)", Fnd.CPN_ALLOCATION.da80a85 + Fnd.CPN_ALLOCATION.da85a90)
            .Points.AddXY("(9.0%-10.0%)", Fnd.CPN_ALLOCATION.da90a95 + Fnd.CPN_ALLOCATION.da95a10)
            .Points.AddXY("(10.0%+)", Fnd.CPN_ALLOCATION.Oltre10)
            .ChartType = DataVisualization.Charting.SeriesChartType.Bar
            .IsVisibleInLegend = True
        End With

        ChartDur.Series.Clear()
        ChartDur.Series.Add("Maturities")
        ChartDur.Series("Maturities")("PieLabelStyle") = "Inside"
        ChartDur.Legends("Legend1").Enabled = False
        With ChartDur.Series("Maturities")
            ' Buckets are added from longest to shortest maturity, and this series is never
            ' sorted, so the slices keep that order. Empty buckets are skipped, and labels carry
            ' the share with one decimal.
            If Fnd.MATURITY_ALLOCATION.PCT_oltre30 > 0 Then .Points.AddXY("30y + (" & FormatPercent(Fnd.MATURITY_ALLOCATION.PCT_oltre30, 1) & ")", Fnd.MATURITY_ALLOCATION.PCT_oltre30)
            If Fnd.MATURITY_ALLOCATION.PCT_20_30 > 0 Then .Points.AddXY("20y-30y (" & FormatPercent(Fnd.MATURITY_ALLOCATION.PCT_20_30, 1) & ")", Fnd.MATURITY_ALLOCATION.PCT_20_30)
            If Fnd.MATURITY_ALLOCATION.PCT_15_20 > 0 Then .Points.AddXY("15y-20y (" & FormatPercent(Fnd.MATURITY_ALLOCATION.PCT_15_20, 1) & ")", Fnd.MATURITY_ALLOCATION.PCT_15_20)
            If Fnd.MATURITY_ALLOCATION.PCT_10_15 > 0 Then .Points.AddXY("10y-15y (" & FormatPercent(Fnd.MATURITY_ALLOCATION.PCT_10_15, 1) & ")", Fnd.MATURITY_ALLOCATION.PCT_10_15)
            If Fnd.MATURITY_ALLOCATION.PCT_7_10 > 0 Then .Points.AddXY("7y-10y (" & FormatPercent(Fnd.MATURITY_ALLOCATION.PCT_7_10, 1) & ")", Fnd.MATURITY_ALLOCATION.PCT_7_10)
            If Fnd.MATURITY_ALLOCATION.PCT_5_7 > 0 Then .Points.AddXY("5y-7y (" & FormatPercent(Fnd.MATURITY_ALLOCATION.PCT_5_7, 1) & ")", Fnd.MATURITY_ALLOCATION.PCT_5_7)
            If Fnd.MATURITY_ALLOCATION.PCT_3_5 > 0 Then .Points.AddXY("3y-5y (" & FormatPercent(Fnd.MATURITY_ALLOCATION.PCT_3_5, 1) & ")", Fnd.MATURITY_ALLOCATION.PCT_3_5)
            If Fnd.MATURITY_ALLOCATION.PCT_1_3 > 0 Then .Points.AddXY("1y-3y (" & FormatPercent(Fnd.MATURITY_ALLOCATION.PCT_1_3, 1) & ")", Fnd.MATURITY_ALLOCATION.PCT_1_3)
            .SmartLabelStyle.Enabled = True
            .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            .IsVisibleInLegend = True
            .LabelFormat = "{0.0%}"
            .LabelBackColor = Color.LightYellow
            .LabelForeColor = Color.DarkBlue
        End With


        'drawing sector allocation
        SectorChart.Series.Clear()
        SectorChart.Series.Add("SectorAllocation")
        With SectorChart.Series("SectorAllocation")
            ' Works the same way as the geographic chart: sectors below 2.5% are folded into
            ' "Altro", and the slices are sorted largest first.
            Dim iSum As Double = 0
            Dim Threshold As Double = 0.025
            If Fnd.SECTOR_ALLOCATION.CICLICI_WGH >= Threshold Then .Points.AddXY("Ciclici", Fnd.SECTOR_ALLOCATION.CICLICI_WGH) : iSum += Fnd.SECTOR_ALLOCATION.CICLICI_WGH
            If Fnd.SECTOR_ALLOCATION.DIFENSIVI_WGH >= Threshold Then .Points.AddXY("Consuni di base", Fnd.SECTOR_ALLOCATION.DIFENSIVI_WGH) : iSum += Fnd.SECTOR_ALLOCATION.DIFENSIVI_WGH
            If Fnd.SECTOR_ALLOCATION.ENERGIA_WGH >= Threshold Then .Points.AddXY("Energia", Fnd.SECTOR_ALLOCATION.ENERGIA_WGH) : iSum += Fnd.SECTOR_ALLOCATION.ENERGIA_WGH
            If Fnd.SECTOR_ALLOCATION.FINANZIARI_WGH >= Threshold Then .Points.AddXY("Servizi finanziari", Fnd.SECTOR_ALLOCATION.FINANZIARI_WGH) : iSum += Fnd.SECTOR_ALLOCATION.FINANZIARI_WGH
            If Fnd.SECTOR_ALLOCATION.IMMOBILIARI_WGH >= Threshold Then .Points.AddXY("Immobiliare", Fnd.SECTOR_ALLOCATION.IMMOBILIARI_WGH) : iSum += Fnd.SECTOR_ALLOCATION.IMMOBILIARI_WGH
            If Fnd.SECTOR_ALLOCATION.INDUSTRIALI_WGH >= Threshold Then .Points.AddXY("Industriali", Fnd.SECTOR_ALLOCATION.INDUSTRIALI_WGH) : iSum += Fnd.SECTOR_ALLOCATION.INDUSTRIALI_WGH
            If Fnd.SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH >= Threshold Then .Points.AddXY("Materiali di base", Fnd.SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH) : iSum += Fnd.SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH
            If Fnd.SECTOR_ALLOCATION.SANITA_WGH >= Threshold Then .Points.AddXY("Salute", Fnd.SECTOR_ALLOCATION.SANITA_WGH) : iSum += Fnd.SECTOR_ALLOCATION.SANITA_WGH
            If Fnd.SECTOR_ALLOCATION.TECNOLOGICI_WGH >= Threshold Then .Points.AddXY("Tecnologia", Fnd.SECTOR_ALLOCATION.TECNOLOGICI_WGH) : iSum += Fnd.SECTOR_ALLOCATION.TECNOLOGICI_WGH
            If Fnd.SECTOR_ALLOCATION.TELCOM_WGH >= Threshold Then .Points.AddXY("Telecomunicazioni", Fnd.SECTOR_ALLOCATION.TELCOM_WGH) : iSum += Fnd.SECTOR_ALLOCATION.TELCOM_WGH
            If Fnd.SECTOR_ALLOCATION.UTILITIES_WGH >= Threshold Then .Points.AddXY("Utility", Fnd.SECTOR_ALLOCATION.UTILITIES_WGH) : iSum += Fnd.SECTOR_ALLOCATION.UTILITIES_WGH
            ' Rounding to three decimals before the test keeps a tiny "Altro" slice out when the
            ' shown sectors add to a hair under 1. For example, an iSum of 0.99999999 rounds to
            ' 1.000 and adds nothing. The geographic chart compares the raw sum instead.
            If Math.Round(iSum, 3) < 1 Then .Points.AddXY("Altro", 1 - iSum)
            .Sort(DataVisualization.Charting.PointSortOrder.Descending)
            .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
            .BorderColor = Color.LightGray
        End With

        'drawing market cap
        MktCapChart.Series.Clear()
        MktCapChart.Series.Add("MarketCap")
        ' The legend is off because the bar labels name the size classes.
        MktCapChart.Legends("Legend1").Enabled = False
        With MktCapChart.Series("MarketCap")
            ' All five size classes are added whatever their value. No chart type is set here, so
            ' the series keeps its default type.
            .Points.AddXY("Micro", Fnd.MKT_CAP.MICRO_WGH)
            .Points.AddXY("Small", Fnd.MKT_CAP.SMALL_WGH)
            .Points.AddXY("Medium", Fnd.MKT_CAP.MEDIUM_WGH)
            .Points.AddXY("Big", Fnd.MKT_CAP.BIG_WGH)
            .Points.AddXY("Giant", Fnd.MKT_CAP.GIANT_WGH)
        End With

        'showing benchmark advice
        FundBenchmark = GetFundBenchmark(Fnd)
        With iGridBenchmark
            .Header.Visible = False
            .RowHeader.Visible = False
            .Cols.Clear()
            .Rows.Clear()
            .BorderStyle = CType(3, EvteRio.Windows.iGridLib.iGBorderStyle)
            .RowHeader.Visible = False
            .GridLines.Horizontal.DashStyle = Drawing.Drawing2D.DashStyle.Solid
            .GridLines.Horizontal.Width = 1
            .GridLines.Horizontal.Color = Color.LightGray
            .GridLines.Vertical.Width = 1
            .GridLines.Vertical.Color = Color.LightGray
            .BackColor = Color.LightYellow
            .BorderStyle = CType(3, EvteRio.Windows.iGridLib.iGBorderStyle)
            ' The grid has three columns: weight, market name and market code. Widths are in
            ' pixels.
            .Cols.Count = 3
            .Cols(0).Width = 63
            .Cols(1).Width = 180
            .Cols(2).Width = 50
            ' The loop walks the whole array but adds a row only when the name is non-empty and
            ' the weight is positive. A Nothing name counts as "", and a weight of 0.4 shows as
            ' 40.00%.
            For iWgh As Integer = 0 To FundBenchmark.GetUpperBound(0)
                If FundBenchmark(iWgh).MktName <> "" And FundBenchmark(iWgh).MktWgh > 0 Then
                    With .Rows.Add
                        .Cells(0).Value = FormatPercent(FundBenchmark(iWgh).MktWgh, 2)
                        .Cells(0).TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
                        .Cells(1).Value = FundBenchmark(iWgh).MktName
                        .Cells(2).Value = FundBenchmark(iWgh).MktCode
                    End With
                End If
            Next
        End With
        ' Putting the caption and colour back tells the user the analysis has finished.
        btnGetData.Text = "AVVIA ANALISI"
        btnGetData.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Load runs before the form is first drawn. Only the input boxes are filled here, and the
    ''' analysis itself waits for Shown.
    ''' </summary>
    Private Sub SicavOnline_Load(sender As Object, e As EventArgs) Handles Me.Load
        If FndCRNCY <> "" Then txtISIN.Text = FndISIN
        If FndISIN <> "" Then txtCrncy.Text = FndCRNCY
    End Sub

    ''' <summary>
    ''' Shown fires once the form is visible, so the Refresh paints it fully before the long
    ''' blocking analysis starts. PerformClick runs the same handler a user click would, but only
    ''' when both input boxes hold text.
    ''' </summary>
    Private Sub SicavOnline_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If txtISIN.Text <> "" And txtCrncy.Text <> "" Then
            Me.Refresh()
            Call btnGetData.PerformClick()
        End If
    End Sub
End Class
