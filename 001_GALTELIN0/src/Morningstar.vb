''' <summary>
''' Takes a fund ISIN and currency and looks the fund up through WebFunctions. It downloads the
''' fund's data, shows its identifiers and draws four charts: asset classes, geographic areas,
''' credit ratings and maturities. It then builds a composite benchmark in three parts. The equity
''' part comes from area benchmarks scaled to the fund's equity share, or from the category's Equity
''' benchmarks. The debt part comes from the category's Debt and Liquidity benchmarks, with OEU01
''' swapped for a corporate benchmark. A third block is added for sector, real estate and commodity
''' categories. The weights are forced to total 100, published to public_variables.FundBenchmark and
''' listed in a grid. FndISIN and FndCRNCY pre-fill the input boxes at Load, and Shown starts the
''' analysis by itself when both boxes hold text.
''' </summary>
Public Class Morningstar


    Public Property FndISIN As String
    Public Property FndCRNCY As String
    ''' <summary>
    ''' Runs the whole analysis synchronously on the UI thread: one URL lookup, one download, then
    ''' every chart, the benchmark construction and the grid are rebuilt from the returned fund
    ''' object, so a second run fully replaces the results of the first. The button caption doubles
    ''' as a busy indicator and is put back to its idle text on both exits shown here, the early "no
    ''' data" return and the normal end of the method.
    ''' </summary>
    Private Sub BtnGetData_Click(sender As Object, e As EventArgs) Handles btnGetData.Click
        btnGetData.Text = "analisi in corso..."
        btnGetData.ForeColor = Color.Red
        ' Refresh repaints the button at once; without it the red caption would not appear,
        ' because the lookup and download below keep the message loop busy until the whole method
        ' has finished.
        btnGetData.Refresh()
        Dim objFund As WebFunctions.Fund

        ' Scarica tutte le info dalla pagina www.morningstar.it
        Dim fndUrl As String = WebFunctions.GetFundUrl(txtISIN.Text, txtCrncy.Text)
        ' GetFundUrl reports a fund missing from its database with the literal string "no data"
        ' rather than an empty URL; this branch must restore the idle caption and colour itself,
        ' because Exit Sub skips the reset at the end of the method.
        If fndUrl = "no data" Then
            MsgBox("Fondo non presente nel database. E' possibile richiederne l'inserimento tramite l'apposito pulsante")
            btnGetData.Text = "AVVIA ANALISI"
            btnGetData.ForeColor = Color.Black
            Exit Sub
        End If
        ' MorningstarIT turns the page at that URL into the Fund value whose fields feed every
        ' section below: class, area, rating and maturity allocations, average duration and
        ' rating, and the category.
        objFund = WebFunctions.MorningstarIT(fndUrl)

        ' Identificativo e valuta
        txtFndName.Text = objFund.NAME
        ' Plain copies of the identifying fields; the Morningstar category shown here is also the
        ' key that selects the benchmarks further down and decides how the equity part is built.
        txtFndCrncy.Text = objFund.CRNCY
        txtAssogestioni.Text = objFund.ASSOGEST
        txtMorningstar.Text = objFund.MORN_CATEGORY
        ' The NAV is shown with four decimals and its date in the general date format, both
        ' following the current culture.
        txtNavValue.Text = FormatNumber(objFund.PRICE_VAL, 4)
        txtNavDate.Text = FormatDateTime(objFund.PRICE_DT)

        ' COMPOSIZIONE PER ASSET CLASS
        AssetsChart.Series.Clear()
        ' Series are cleared and recreated on every run, so points from a previously analysed fund
        ' never accumulate.
        AssetsChart.Series.Add("AssetAllocation")
        ' Class weights arrive as percentages; whatever the four classes leave short of 100 is
        ' folded into Altro. Example: equity 60, bonds 30, cash 5 and other 0 leave a remainder of
        ' 5, so Altro is drawn at 0.05 and labelled 5.0%. If the four classes sum above 100 the
        ' remainder is negative and shrinks Altro instead.
        Dim extraClassWgh As Double = 100
        extraClassWgh -= objFund.CLASS_ALLOCATION.EquityWgh
        extraClassWgh -= objFund.CLASS_ALLOCATION.BondWgh
        extraClassWgh -= objFund.CLASS_ALLOCATION.CashWgh
        extraClassWgh -= objFund.CLASS_ALLOCATION.OtherWgh

        With AssetsChart.Series("AssetAllocation")
            ' A class at zero gets no slice. Values are divided by 100 because the {0.0%} label
            ' format multiplies by 100 again for display, so 60 is stored as 0.6 and shown as
            ' 60.0%.
            If objFund.CLASS_ALLOCATION.EquityWgh <> 0 Then .Points.AddXY("Azioni", objFund.CLASS_ALLOCATION.EquityWgh / 100)
            If objFund.CLASS_ALLOCATION.BondWgh <> 0 Then .Points.AddXY("Obbligazioni", objFund.CLASS_ALLOCATION.BondWgh / 100)
            If objFund.CLASS_ALLOCATION.CashWgh <> 0 Then .Points.AddXY("Liquidità", objFund.CLASS_ALLOCATION.CashWgh / 100)
            ' Altro combines the declared other weight with the remainder and is left out only
            ' when that sum is exactly zero.
            If (objFund.CLASS_ALLOCATION.OtherWgh + extraClassWgh) <> 0 Then .Points.AddXY("Altro", (objFund.CLASS_ALLOCATION.OtherWgh + extraClassWgh) / 100)
            .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
        End With


        ' COMPOSIZIONE PER GEOGRAFIA
        GeoChart.Series.Clear()
        GeoChart.Series.Add("GeoAllocation")
        GeoChart.Series("GeoAllocation")("PieLabelStyle") = "Outside"
        With GeoChart.Series("GeoAllocation")
            ' totalWgh accumulates the raw percentages of the positive areas only, so an area at
            ' zero or below neither draws a bar nor counts toward the total used for Altro.
            Dim totalWgh As Double = 0
            ' Area weights arrive in percent: each point is divided by 100, and the total once they are summed.
            If objFund.GEO_ALLOCATION.AFRICA_WGH > 0 Then .Points.AddXY("Africa", objFund.GEO_ALLOCATION.AFRICA_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.AFRICA_WGH
            If objFund.GEO_ALLOCATION.ASIA_DM_WGH > 0 Then .Points.AddXY("Asia Sviluppata", objFund.GEO_ALLOCATION.ASIA_DM_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.ASIA_DM_WGH
            If objFund.GEO_ALLOCATION.ASIA_EM_WGH > 0 Then .Points.AddXY("Asia Emergente", objFund.GEO_ALLOCATION.ASIA_EM_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.ASIA_EM_WGH
            If objFund.GEO_ALLOCATION.AUSTRALASIA_WGH > 0 Then .Points.AddXY("Asia escl. Giappone", objFund.GEO_ALLOCATION.AUSTRALASIA_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.AUSTRALASIA_WGH
            If objFund.GEO_ALLOCATION.CANADA_WGH > 0 Then .Points.AddXY("Canada", objFund.GEO_ALLOCATION.CANADA_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.CANADA_WGH
            If objFund.GEO_ALLOCATION.EUROZONA_WGH > 0 Then .Points.AddXY("Eurozona", objFund.GEO_ALLOCATION.EUROZONA_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.EUROZONA_WGH
            If objFund.GEO_ALLOCATION.EU_EM_WGH > 0 Then .Points.AddXY("Europa Emergente", objFund.GEO_ALLOCATION.EU_EM_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.EU_EM_WGH
            If objFund.GEO_ALLOCATION.EU_ExEUR_WGH > 0 Then .Points.AddXY("Europa ex EUR", objFund.GEO_ALLOCATION.EU_ExEUR_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.EU_ExEUR_WGH
            If objFund.GEO_ALLOCATION.JAPAN_WGH > 0 Then .Points.AddXY("Giappone", objFund.GEO_ALLOCATION.JAPAN_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.JAPAN_WGH
            If objFund.GEO_ALLOCATION.LATAM_WGH > 0 Then .Points.AddXY("America Latina", objFund.GEO_ALLOCATION.LATAM_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.LATAM_WGH
            If objFund.GEO_ALLOCATION.MIDDLE_EAST_WGH > 0 Then .Points.AddXY("Medio Oriente", objFund.GEO_ALLOCATION.MIDDLE_EAST_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.MIDDLE_EAST_WGH
            If objFund.GEO_ALLOCATION.UK_WGH > 0 Then .Points.AddXY("Regno Unito", objFund.GEO_ALLOCATION.UK_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.UK_WGH
            If objFund.GEO_ALLOCATION.USA_WGH > 0 Then .Points.AddXY("Stati Uniti", objFund.GEO_ALLOCATION.USA_WGH / 100) : totalWgh += objFund.GEO_ALLOCATION.USA_WGH
            totalWgh /= 100
            ' After the division the total is a fraction. Example: areas of 40, 35 and 20 give
            ' 0.95, so Altro is added at 0.05; a total of 1 or more adds no Altro bar at all.
            If totalWgh < 1 Then .Points.AddXY("Altro", 1 - totalWgh)
            ' This colours the last point added before sorting: Altro when it was added, otherwise
            ' the last positive area in the order above. The colour stays with that point when
            ' Sort reorders the bars.
            .Points(.Points.Count - 1).Color = Color.LightGray
            ' Sorting is by Y value, so the smallest weight comes first in the series whatever
            ' order the areas were added in.
            .Sort(DataVisualization.Charting.PointSortOrder.Ascending)
            .ChartType = DataVisualization.Charting.SeriesChartType.Bar
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
            .BackGradientStyle = DataVisualization.Charting.GradientStyle.TopBottom
            .BorderColor = System.Drawing.Color.LightBlue
        End With

        ' ANALISI DEL RATING
        RatingChart.Series.Clear()
        RatingChart.Series.Add("Ratings")
        RatingChart.Series("Ratings")("PieLabelStyle") = "Outside"
        RatingChart.Legends("Legend1").Enabled = False
        With RatingChart.Series("Ratings")
            ' Rating values are used as fractions: FormatPercent multiplies by 100, so a value of
            ' 0.253 is labelled AAA (25.3%), with the decimal separator of the current culture.
            ' Only ratings above zero get a slice.
            If objFund.RTG_ALLOCATION.AAA > 0 Then .Points.AddXY("AAA (" & FormatPercent(objFund.RTG_ALLOCATION.AAA, 1) & ")", objFund.RTG_ALLOCATION.AAA)
            If objFund.RTG_ALLOCATION.AA > 0 Then .Points.AddXY("AA (" & FormatPercent(objFund.RTG_ALLOCATION.AA, 1) & ")", objFund.RTG_ALLOCATION.AA)
            If objFund.RTG_ALLOCATION.A > 0 Then .Points.AddXY("A (" & FormatPercent(objFund.RTG_ALLOCATION.A, 1) & ")", objFund.RTG_ALLOCATION.A)
            If objFund.RTG_ALLOCATION.BBB > 0 Then .Points.AddXY("BBB (" & FormatPercent(objFund.RTG_ALLOCATION.BBB, 1) & ")", objFund.RTG_ALLOCATION.BBB)
            If objFund.RTG_ALLOCATION.BB > 0 Then .Points.AddXY("BB (" & FormatPercent(objFund.RTG_ALLOCATION.BB, 1) & ")", objFund.RTG_ALLOCATION.BB)
            If objFund.RTG_ALLOCATION.B > 0 Then .Points.AddXY("B (" & FormatPercent(objFund.RTG_ALLOCATION.B, 1) & ")", objFund.RTG_ALLOCATION.B)
            .ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            ' The descending sort orders the slices from largest to smallest holding, not by
            ' rating quality, so the AAA to B order of the lines above is not kept.
            .Sort(DataVisualization.Charting.PointSortOrder.Descending)
            .IsVisibleInLegend = True
            .LabelBackColor = Color.LightYellow
            .LabelForeColor = Color.DarkBlue
            .LabelBorderWidth = 1
            .LabelBorderColor = Color.LightGray
        End With

        ' ANALISI PER SCADENZE
        ChartDur.Series.Clear()
        ' Unlike the other charts, all eight maturity buckets are always added, zero ones
        ' included, in a fixed order from longest to shortest, and the series is never sorted, so
        ' the bars keep this order.
        ChartDur.Series.Add("Maturities")
        ChartDur.Series("Maturities")("PieLabelStyle") = "Outside"
        ChartDur.Legends("Legend1").Enabled = False
        With ChartDur.Series("Maturities")
            .Points.AddXY("30y + ", objFund.MATURITY_ALLOCATION.PCT_oltre30)
            .Points.AddXY("20y-30y ", objFund.MATURITY_ALLOCATION.PCT_20_30)
            .Points.AddXY("15y-20y ", objFund.MATURITY_ALLOCATION.PCT_15_20)
            .Points.AddXY("10y-15y ", objFund.MATURITY_ALLOCATION.PCT_10_15)
            .Points.AddXY("7y-10y ", objFund.MATURITY_ALLOCATION.PCT_7_10)
            .Points.AddXY("5y-7y ", objFund.MATURITY_ALLOCATION.PCT_5_7)
            .Points.AddXY("3y-5y ", objFund.MATURITY_ALLOCATION.PCT_3_5)
            .Points.AddXY("1y-3y ", objFund.MATURITY_ALLOCATION.PCT_1_3)
            ' Smart labels let the chart move crowded value labels so that small neighbouring
            ' buckets stay readable.
            .SmartLabelStyle.Enabled = True
            .ChartType = DataVisualization.Charting.SeriesChartType.Bar
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
            .BackGradientStyle = DataVisualization.Charting.GradientStyle.TopBottom
            .BorderColor = System.Drawing.Color.LightBlue
        End With

        ' DURATION
        lblAvgDur.Text = FormatNumber(objFund.AVG_DUR, 1)
        lblAvgRtg.Text = objFund.AVG_RTG

        '###   DEFINIZIONE DEI BENCHMARK DI RIFERIMENTO   ###
        Dim catLevelBMKs As WebFunctions.ListOfBenchmarks() = WebFunctions.FromCategoryToBenchmark(objFund.MORN_CATEGORY)
        ' Starts as one blank entry. Only the categories listed in the Select Case replace it with
        ' a copy of the category list. For every other category it adds nothing to the merge,
        ' because entries with an empty name are skipped there.
        Dim fundCatBMKs(0) As WebFunctions.ListOfBenchmarks

        Select Case objFund.MORN_CATEGORY
            Case "Azionari Settore Agricoltura", "Azionari Settore Metalli Preziosi", "Azionari Settore Risorse Naturali", _
            "Immobiliare indiretto - Europa", "Immobiliare indiretto - Eurozona", "Immobiliare indiretto - Altro", "Immobiliare Indiretto - Asia", _
            "Immobiliare Diretto - Globale", "Immobiliare Indiretto - Nord America", "Materie Prime - Energia", _
            "Materie Prime - Generiche", "Materie Prime - Metalli Preziosi"
                ' Clone returns an Object that is assigned back to the array type. The copy keeps
                ' the category weights, and the merge multiplies these by 100, unlike the area and
                ' debt weights.
                fundCatBMKs = catLevelBMKs.Clone
        End Select

        ' Aggiustamento per investimenti geografici con copertura superiore al 5%
        Dim geoBMKs(0) As WebFunctions.ListOfBenchmarks
        ' Each positive area is turned into its own list of benchmarks by FromAreaToBenchmark,
        ' which receives the area weight. The thirteen blocks below differ only in the area name
        ' and weight they pass, so a change to the filtering rule has to be made in every block.
        Dim tmpGeoBMKs As WebFunctions.ListOfBenchmarks()

        ' The array starts with one blank slot, which is filled first. A default MktName is
        ' Nothing, which the VB = operator treats as equal to "", so the test finds that slot
        ' empty. Kept weights are rounded with Math.Round, which sends halves to the even number:
        ' 12.5 becomes 12 and 13.5 becomes 14.
        If objFund.GEO_ALLOCATION.AFRICA_WGH > 0 Then
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Africa", objFund.GEO_ALLOCATION.AFRICA_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    ' The blank slot accepts only entries above 5, while the Else branch appends
                    ' from 5 upward. Example: with the slot still blank an entry of exactly 5 is
                    ' skipped here, but once the slot is filled an entry of 5 is appended.
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ' ReDim Preserve copies the array into one more element on each append, so
                        ' entries keep the order of these blocks and, within a block, the order
                        ' FromAreaToBenchmark returns them.
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.ASIA_DM_WGH > 0 Then
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Asia Sviluppata", objFund.GEO_ALLOCATION.ASIA_DM_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.ASIA_EM_WGH > 0 Then
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Asia Emergente", objFund.GEO_ALLOCATION.ASIA_EM_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.AUSTRALASIA_WGH > 0 Then
            ' The name passed here is Australasia, while the area chart labels the same weight
            ' Asia escl. Giappone; the two strings are independent, so changing a chart label does
            ' not change what is passed to the lookup.
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Australasia", objFund.GEO_ALLOCATION.AUSTRALASIA_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.CANADA_WGH > 0 Then
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Canada", objFund.GEO_ALLOCATION.CANADA_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.EUROZONA_WGH > 0 Then
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Eurozona", objFund.GEO_ALLOCATION.EUROZONA_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.EU_EM_WGH > 0 Then
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Europa Emergente", objFund.GEO_ALLOCATION.EU_EM_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.EU_ExEUR_WGH > 0 Then
            ' The name passed here is Europa ex-EUR with a hyphen, while the area chart labels
            ' this weight Europa ex EUR.
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Europa ex-EUR", objFund.GEO_ALLOCATION.EU_ExEUR_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.JAPAN_WGH > 0 Then
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Giappone", objFund.GEO_ALLOCATION.JAPAN_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.LATAM_WGH > 0 Then
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("America Latina", objFund.GEO_ALLOCATION.LATAM_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.MIDDLE_EAST_WGH > 0 Then
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Medio Oriente", objFund.GEO_ALLOCATION.MIDDLE_EAST_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.UK_WGH > 0 Then
            ' The name passed here is UK, while the area chart labels this weight Regno Unito.
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("UK", objFund.GEO_ALLOCATION.UK_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If

        If objFund.GEO_ALLOCATION.USA_WGH > 0 Then
            ' Last area block; after it geoBMKs holds the kept entries in area order from Africa
            ' to Stati Uniti, to which the step below may append the world index entry.
            tmpGeoBMKs = WebFunctions.FromAreaToBenchmark("Stati Uniti", objFund.GEO_ALLOCATION.USA_WGH)
            For a = 0 To (tmpGeoBMKs.Length - 1)
                If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                    If tmpGeoBMKs(a).MktWgh > 5 Then
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                Else
                    If tmpGeoBMKs(a).MktWgh >= 5 Then
                        ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktName = tmpGeoBMKs(a).MktName
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = tmpGeoBMKs(a).MktCode
                        geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (Math.Round(tmpGeoBMKs(a).MktWgh, 0))
                        geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = tmpGeoBMKs(a).MornCat
                    End If
                End If
            Next
        End If
        ' Whatever the kept area entries leave below 100 goes to the world index. Example: kept
        ' weights of 40, 25 and 20 leave 15. A total of 100 or more adds nothing and trims
        ' nothing. With no entry kept, the index fills the empty slot 0 at 100.
        Dim totWgh As Double = 0
        ' Sums the rounded kept weights; a slot 0 left blank because nothing was kept adds 0, so
        ' the world index then receives the full 100.
        For a = 0 To (geoBMKs.Length - 1)
            totWgh += geoBMKs(a).MktWgh
        Next
        If totWgh < 100 Then
            ' A new slot is appended only if the last one is in use, so a list with nothing kept
            ' reuses its blank slot 0 instead of leaving an empty gap before the index.
            If geoBMKs(geoBMKs.GetUpperBound(0)).MktName <> "" Then ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
            geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "Equity Global World Index"
            geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = "AzW01"
            geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = (100 - totWgh)
            geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = "peso residuo"
        End If

        '###   DEFINIZIONE DEI BENCHMARK FINALI   ###
        ' A fund with neither equity nor bonds (cash only) has no equity share: its liquidity
        ' takes the whole bond part.
        Dim eqWgh As Double = If(objFund.CLASS_ALLOCATION.BondWgh + objFund.CLASS_ALLOCATION.EquityWgh = 0, 0, (objFund.CLASS_ALLOCATION.EquityWgh / (objFund.CLASS_ALLOCATION.BondWgh + objFund.CLASS_ALLOCATION.EquityWgh)))
        ' Two decimals make eqWgh * 100 a whole percentage such as 67. The equity weights below
        ' are corrected toward that target.
        eqWgh = Math.Round(eqWgh, 2)
        ' bondWgh is the complement, so the equity and debt parts together aim at 100.
        Dim bondWgh As Double = 1 - eqWgh


        ' ### AZIONARIO 
        If geoBMKs(0).MktCode <> "" Then
            ' Categories accepted by isEquityToBeReallocated keep the geographic mix, scaled down
            ' to the equity share. Every other category discards it and rebuilds the equity part
            ' from the category's own Equity entries.
            If Me.isEquityToBeReallocated(objFund.MORN_CATEGORY) = True Then
                ' SumWgh and maxGeoWgh start at zero, the numeric value of Nothing; maxGeoWgh is
                ' an Integer, so the largest weight is stored as a whole number.
                Dim SumWgh As Decimal = Nothing
                Dim maxGeoWgh As Integer = Nothing
                Dim maxPosition As Integer
                For a = 0 To (geoBMKs.Length - 1)
                    ' Example: area weights 35, 35 and 30 with eqWgh 0.75 scale to 26.25, 26.25
                    ' and 22.5, which round to 26, 26 and 22 and sum to 74.
                    geoBMKs(a).MktWgh = Math.Round(geoBMKs(a).MktWgh * eqWgh, 0)
                    If geoBMKs(a).MktWgh > maxGeoWgh Then
                        maxGeoWgh = geoBMKs(a).MktWgh
                        maxPosition = a
                    End If
                    SumWgh += geoBMKs(a).MktWgh
                Next
                ' The gap against the equity share goes to the largest entry; on ties the first
                ' wins because the comparison is strictly greater. In the example 75 - 74 = 1 is
                ' added to the first 26, giving 27. If no weight is above zero, maxPosition stays
                ' 0.
                If SumWgh <> eqWgh * 100 Then geoBMKs(maxPosition).MktWgh += (eqWgh * 100 - SumWgh)
            Else
                ' ReDim without Preserve discards the geographic list and leaves a single blank
                ' slot to be refilled.
                ReDim geoBMKs(0)
                ' totEquity is the category's total Equity weight, used to express each Equity
                ' entry as its share of the equity part.
                Dim totEquity As Double = 0
                For a = 0 To (catLevelBMKs.Length - 1)
                    If PublicFunctions.GetMktClass(catLevelBMKs(a).MktName) = "Equity" Then
                        totEquity += catLevelBMKs(a).MktWgh
                    End If
                Next
                Dim SumWgh As Decimal = Nothing
                For a = 0 To (catLevelBMKs.Length - 1)
                    If PublicFunctions.GetMktClass(catLevelBMKs(a).MktName) = "Equity" Then
                        If geoBMKs(geoBMKs.GetUpperBound(0)).MktName = "" Then
                            geoBMKs(geoBMKs.GetUpperBound(0)).MktName = catLevelBMKs(a).MktName
                            geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = catLevelBMKs(a).MktCode
                            geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = catLevelBMKs(a).MornCat
                            ' Example: Equity entries of 60 and 40 with eqWgh 0.67 give 60 / 100 *
                            ' 100 * 0.67 = 40.2 and 26.8, rounded to 40 and 27, together 67. No
                            ' correction is applied in this branch; the final adjustment to 100
                            ' absorbs any rounding gap.
                            geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = Math.Round((catLevelBMKs(a).MktWgh / totEquity * 100 * eqWgh), 0)
                            SumWgh += geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh
                        Else
                            ReDim Preserve geoBMKs(geoBMKs.GetUpperBound(0) + 1)
                            geoBMKs(geoBMKs.GetUpperBound(0)).MktName = catLevelBMKs(a).MktName
                            geoBMKs(geoBMKs.GetUpperBound(0)).MktCode = catLevelBMKs(a).MktCode
                            geoBMKs(geoBMKs.GetUpperBound(0)).MornCat = catLevelBMKs(a).MornCat
                            geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh = Math.Round((catLevelBMKs(a).MktWgh / totEquity * 100 * eqWgh), 0)
                            SumWgh += geoBMKs(geoBMKs.GetUpperBound(0)).MktWgh
                        End If

                    End If
                Next
            End If
        End If

        ' ### OBBLIGAZIONARIO
        Dim debtBMKs(0) As WebFunctions.ListOfBenchmarks
        ' totDebt covers only entries that GetMktClass classes as Debt or Liquidity; every debt
        ' benchmark below takes its share of that total times bondWgh * 100.
        Dim totDebt As Double = 0
        For a = 0 To (catLevelBMKs.Length - 1)
            If PublicFunctions.GetMktClass(catLevelBMKs(a).MktName) = "Debt" Or PublicFunctions.GetMktClass(catLevelBMKs(a).MktName) = "Liquidity" Then
                totDebt += catLevelBMKs(a).MktWgh
            End If
        Next
        ' Entries are handled by code. OEU02 keeps its own benchmark. OEU01 is swapped for a
        ' corporate benchmark picked from the average rating and duration. Any other Debt or
        ' Liquidity entry keeps its own code.
        For a = 0 To (catLevelBMKs.Length - 1)
            ' debtBMKs starts with a blank slot, and each case fills that slot first. The first
            ' two cases spot it by an empty code, the last by an empty name.
            Select Case catLevelBMKs(a).MktCode
                Case "OEU02"
                    If debtBMKs(debtBMKs.GetUpperBound(0)).MktCode = "" Then
                        debtBMKs(debtBMKs.GetUpperBound(0)).MktCode = catLevelBMKs(a).MktCode
                        debtBMKs(debtBMKs.GetUpperBound(0)).MktName = catLevelBMKs(a).MktName
                        ' Example: OEU02 with weight 70 in a debt total of 100 and bondWgh 0.33
                        ' gives 23.1, rounded to 23.
                        debtBMKs(debtBMKs.GetUpperBound(0)).MktWgh = (Math.Round((catLevelBMKs(a).MktWgh / totDebt * 100 * bondWgh), 0))
                        debtBMKs(debtBMKs.GetUpperBound(0)).MornCat = catLevelBMKs(a).MornCat
                    Else
                        ' When the last slot already holds OEU02, a further OEU02 entry overwrites
                        ' that weight instead of adding to it or appending a row.
                        If debtBMKs(debtBMKs.GetUpperBound(0)).MktCode = "OEU02" Then
                            debtBMKs(debtBMKs.GetUpperBound(0)).MktWgh = (Math.Round((catLevelBMKs(a).MktWgh / totDebt * 100 * bondWgh), 0))
                        Else
                            ReDim Preserve debtBMKs(debtBMKs.GetUpperBound(0) + 1)
                            debtBMKs(debtBMKs.GetUpperBound(0)).MktCode = catLevelBMKs(a).MktCode
                            debtBMKs(debtBMKs.GetUpperBound(0)).MktName = catLevelBMKs(a).MktName
                            debtBMKs(debtBMKs.GetUpperBound(0)).MktWgh = (Math.Round((catLevelBMKs(a).MktWgh / totDebt * 100 * bondWgh), 0))
                            debtBMKs(debtBMKs.GetUpperBound(0)).MornCat = catLevelBMKs(a).MornCat
                        End If
                    End If

                Case "OEU01"
                    '###   OBBLIGAZIONARIO - CORPORATE  ###
                    Dim TempBMK As WebFunctions.ListOfBenchmarks = WebFunctions.GetRelevantEuCorpBenchmark(objFund.AVG_RTG, objFund.AVG_DUR)
                    ' When GetRelevantEuCorpBenchmark returns an entry without a name, the OEU01
                    ' weight is not placed in any row, and the final adjustment to 100 moves it
                    ' onto the largest benchmark.
                    If TempBMK.MktName <> "" Then
                        If debtBMKs(debtBMKs.GetUpperBound(0)).MktCode = "" Then
                            debtBMKs(debtBMKs.GetUpperBound(0)).MktCode = TempBMK.MktCode
                            debtBMKs(debtBMKs.GetUpperBound(0)).MktName = TempBMK.MktName
                            ' The replacement takes the code and name of the returned corporate
                            ' benchmark but the weight of the OEU01 category entry.
                            debtBMKs(debtBMKs.GetUpperBound(0)).MktWgh = (Math.Round((catLevelBMKs(a).MktWgh / totDebt * 100 * bondWgh), 0))
                        Else
                            ' The overwrite check compares the last slot's code with OEU01, as the
                            ' OEU02 case does with its own code.
                            If debtBMKs(debtBMKs.GetUpperBound(0)).MktCode = "OEU01" Then
                                debtBMKs(debtBMKs.GetUpperBound(0)).MktWgh = (Math.Round((catLevelBMKs(a).MktWgh / totDebt * 100 * bondWgh), 0))
                            Else
                                ReDim Preserve debtBMKs(debtBMKs.GetUpperBound(0) + 1)
                                debtBMKs(debtBMKs.GetUpperBound(0)).MktCode = TempBMK.MktCode
                                debtBMKs(debtBMKs.GetUpperBound(0)).MktName = TempBMK.MktName
                                debtBMKs(debtBMKs.GetUpperBound(0)).MktWgh = (Math.Round((catLevelBMKs(a).MktWgh / totDebt * 100 * bondWgh), 0))
                            End If
                        End If
                    End If

                Case Else
                    ' Any other code is added to debtBMKs under its own code when it is a Debt or
                    ' Liquidity entry of the category.
                    Dim totDebt2 As Decimal = Nothing
                    Dim LV1 As Integer = a
                        If PublicFunctions.GetMktClass(catLevelBMKs(LV1).MktName) = "Debt" Or PublicFunctions.GetMktClass(catLevelBMKs(LV1).MktName) = "Liquidity" Then
                            If debtBMKs(debtBMKs.GetUpperBound(0)).MktName = "" Then
                                debtBMKs(debtBMKs.GetUpperBound(0)).MktName = catLevelBMKs(LV1).MktName
                                debtBMKs(debtBMKs.GetUpperBound(0)).MktCode = catLevelBMKs(LV1).MktCode
                                debtBMKs(debtBMKs.GetUpperBound(0)).MornCat = catLevelBMKs(LV1).MornCat
                                ' Example: Debt entries of 70 and 30 (total 100) with bondWgh 0.33
                                ' give 23.1 and 9.9, rounded to 23 and 10, which together match
                                ' the 33 of debt.
                                debtBMKs(debtBMKs.GetUpperBound(0)).MktWgh = (Math.Round((catLevelBMKs(LV1).MktWgh / totDebt * 100 * bondWgh), 0))
                                totDebt2 += debtBMKs(debtBMKs.GetUpperBound(0)).MktWgh
                            Else
                                ReDim Preserve debtBMKs(debtBMKs.GetUpperBound(0) + 1)
                                debtBMKs(debtBMKs.GetUpperBound(0)).MktName = catLevelBMKs(LV1).MktName
                                debtBMKs(debtBMKs.GetUpperBound(0)).MktCode = catLevelBMKs(LV1).MktCode
                                debtBMKs(debtBMKs.GetUpperBound(0)).MornCat = catLevelBMKs(LV1).MornCat
                                debtBMKs(debtBMKs.GetUpperBound(0)).MktWgh = (Math.Round((catLevelBMKs(LV1).MktWgh / totDebt * 100 * bondWgh), 0))
                                totDebt2 += debtBMKs(debtBMKs.GetUpperBound(0)).MktWgh
                            End If
                        End If


            End Select
        Next

        ' ### COMPOSIZIONE FINALE BENCHMARK
        Dim fndFinalBMK(0) As WebFunctions.ListOfBenchmarks
        ' The final list is built in a fixed order: equity entries first, then debt entries, then
        ' the sector, real estate or commodity block. Entries with an empty name are skipped, so
        ' blank slots left by the earlier steps never reach the result.
        Dim p As Integer
        ' #### create benchmarks array merging benchmarks 
        For p = 0 To (geoBMKs.Length - 1)
            ' The first slot is filled while it is still unnamed; after that every further named
            ' entry is appended.
            If fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktName = "" And geoBMKs(p).MktName <> "" Then
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktName = geoBMKs(p).MktName
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktCode = geoBMKs(p).MktCode
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktWgh = geoBMKs(p).MktWgh
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MornCat = geoBMKs(p).MornCat
            Else
                If geoBMKs(p).MktName <> "" Then
                    ReDim Preserve fndFinalBMK(fndFinalBMK.GetUpperBound(0) + 1)
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktName = geoBMKs(p).MktName
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktCode = geoBMKs(p).MktCode
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktWgh = geoBMKs(p).MktWgh
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MornCat = geoBMKs(p).MornCat
                End If
            End If
        Next
        For p = 0 To (debtBMKs.Length - 1)
            If fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktName = "" And debtBMKs(p).MktName <> "" Then
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktName = debtBMKs(p).MktName
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktCode = debtBMKs(p).MktCode
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktWgh = debtBMKs(p).MktWgh
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MornCat = debtBMKs(p).MornCat
            Else
                If debtBMKs(p).MktName <> "" Then
                    ReDim Preserve fndFinalBMK(fndFinalBMK.GetUpperBound(0) + 1)
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktName = debtBMKs(p).MktName
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktCode = debtBMKs(p).MktCode
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktWgh = debtBMKs(p).MktWgh
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MornCat = debtBMKs(p).MornCat
                End If
            End If
        Next
        For p = 0 To (fundCatBMKs.Length - 1)
            If fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktName = "" And fundCatBMKs(p).MktName <> "" Then
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktName = fundCatBMKs(p).MktName
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktCode = fundCatBMKs(p).MktCode
                ' Only this block is scaled when copied: its weights are multiplied by 100, while
                ' equity and debt weights are copied as they are.
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktWgh = fundCatBMKs(p).MktWgh * 100
                fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MornCat = fundCatBMKs(p).MornCat
            Else
                If fundCatBMKs(p).MktName <> "" Then
                    ReDim Preserve fndFinalBMK(fndFinalBMK.GetUpperBound(0) + 1)
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktName = fundCatBMKs(p).MktName
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktCode = fundCatBMKs(p).MktCode
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MktWgh = fundCatBMKs(p).MktWgh * 100
                    fndFinalBMK(fndFinalBMK.GetUpperBound(0)).MornCat = fundCatBMKs(p).MornCat
                End If
            End If
        Next
        ' #### check that weighing is 100% (adjust possible round numbers)
        Dim maxPos As Integer = Nothing
        ' maxWgh and maxPos start at 0. The loop sums all weights and remembers the first entry
        ' holding the largest weight, since later equal weights fail the strict comparison.
        Dim maxWgh As Double = Nothing
        Dim TotalWgh2 As Double = 0
        ' Example: final weights 40, 27, 23 and 9 total 99, so the step after the loop adds 1 to
        ' the 40, giving 41; a total of 101 would take 1 away from it instead.
        For p = 0 To (fndFinalBMK.Length - 1)
            TotalWgh2 += fndFinalBMK(p).MktWgh
            If maxWgh < fndFinalBMK(p).MktWgh Then
                maxWgh = fndFinalBMK(p).MktWgh
                maxPos = p
            End If
        Next
        ' #### adjust round numbers to 100%
        fndFinalBMK(maxPos).MktWgh += (100 - TotalWgh2)

        ' ### set public benchmarks
        public_variables.FundBenchmark = fndFinalBMK.Clone

        ' The finished list has just been copied to public_variables.FundBenchmark for use
        ' elsewhere in the program; the grid below shows the same array.
        Dim iGrid As EvteRio.Windows.iGridLib.iGrid
        iGrid = iGridBenchmark

        With iGrid
            'clean grid
            .Header.Visible = False
            ' Columns and rows are cleared before rebuilding, so each analysis replaces the
            ' previous listing.
            .RowHeader.Visible = False
            .Cols.Clear()
            .Rows.Clear()

            .BorderStyle = CType(3, Global.EvteRio.Windows.iGridLib.iGBorderStyle)
            .RowHeader.Visible = False
            .GridLines.Horizontal.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            .GridLines.Horizontal.Width = 1
            .GridLines.Horizontal.Color = Color.LightGray
            .GridLines.Vertical.Width = 1
            .GridLines.Vertical.Color = Color.LightGray
            .BackColor = Color.LightYellow
            .BorderStyle = CType(3, Global.EvteRio.Windows.iGridLib.iGBorderStyle)

            .Cols.Count = 3
            .Cols(0).Width = 50  ' weight
            .Cols(1).Width = 200  ' Mkt Name
            .Cols(2).Width = 50 ' Mkt code


            ' Rows are written only when the first entry has a name and a positive weight,
            ' otherwise the grid stays empty. Weights are on a 0 to 100 scale here, so each is
            ' divided by 100 before FormatPercent: 41 becomes 41.0%.
            If fndFinalBMK(0).MktName <> "" And fndFinalBMK(0).MktWgh > 0 Then
                For j As Integer = 0 To fndFinalBMK.GetUpperBound(0)
                    Dim r As EvteRio.Windows.iGridLib.iGRow = .Rows.Add()
                    r.Cells(0).Value = FormatPercent((fndFinalBMK(j).MktWgh / 100), 1)
                    r.Cells(1).Value = fndFinalBMK(j).MktName
                    r.Cells(2).Value = fndFinalBMK(j).MktCode
                Next
            End If

        End With

        ' Restores the idle caption and colour set at the start, marking the analysis as finished.
        btnGetData.Text = "AVVIA ANALISI"
        btnGetData.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Returns True only for an exact match with one of the listed category names and False for any
    ''' other string. The click handler uses it to choose between scaling the geographic equity mix
    ''' and rebuilding equity from category benchmarks.
    ''' </summary>
    Public Function isEquityToBeReallocated(ByVal MornCategory As String) As Boolean
        ' Every test runs and res can only change from False to True, so the order of the lines
        ' has no effect on the result.
        Dim res As Boolean = False
        If MornCategory = "Azionari Altro" Then res = True
        If MornCategory = "Azionari ASEAN" Then res = True
        If MornCategory = "Azionari Internazionali Flex Cap" Then res = True
        If MornCategory = "Azionari Internazionali Large Cap Blend" Then res = True
        If MornCategory = "Azionari Internazionali Large Cap Growth" Then res = True
        If MornCategory = "Azionari Internazionali Large Cap Value" Then res = True
        If MornCategory = "Azionari Internazionali Small Cap" Then res = True
        If MornCategory = "Bilanciati Aggressivi EUR - Globali" Then res = True
        If MornCategory = "Bilanciati Aggressivi USD" Then res = True
        If MornCategory = "Bilanciati Altro" Then res = True
        If MornCategory = "Bilanciati Asia" Then res = True
        If MornCategory = "Bilanciati Moderati GBP" Then res = True
        If MornCategory = "Bilanciati Moderati USD" Then res = True
        If MornCategory = "Bilanciati Prudenti EUR" Then res = True
        If MornCategory = "Bilanciati Prudenti EUR - Globali" Then res = True
        If MornCategory = "Bilanciati Moderati EUR - Globali" Then res = True
        If MornCategory = "Bilanciati Prudenti USD" Then res = True
        If MornCategory = "Bilanciati Flessibili EUR" Then res = True
        If MornCategory = "Bilanciati Flessibili EUR - Globali" Then res = True
        If MornCategory = "Bilanciati Flessibili USD" Then res = True
        If MornCategory = "Bilanciati Globali Mercati Emergenti" Then res = True
        Return res
    End Function

    ''' <summary>
    ''' The two properties are read here at Load, so they must be set before the form is shown. Each
    ''' box is filled under the other property's test: the ISIN box when FndCRNCY is non-empty, the
    ''' currency box when FndISIN is non-empty.
    ''' </summary>
    Private Sub Morningstar_Load(sender As Object, e As EventArgs) Handles Me.Load
        If FndCRNCY <> "" Then txtISIN.Text = FndISIN
        If FndISIN <> "" Then txtCrncy.Text = FndCRNCY
    End Sub

    ''' <summary>
    ''' Shown fires once the form is first displayed. When both boxes hold text, the form repaints
    ''' and PerformClick runs the analysis as if the button had been pressed, so a form opened with
    ''' both properties filled starts straight away.
    ''' </summary>
    Private Sub Morningstar_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If txtISIN.Text <> "" And txtCrncy.Text <> "" Then
            Me.Refresh()
            btnGetData.PerformClick()
        End If
    End Sub
End Class
