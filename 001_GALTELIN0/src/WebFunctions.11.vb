' Rolls an array of held funds up into one FundAggregation of money amounts and weighted averages.
' Each fund's market value is its Qty times LastPriceAdj. The first pass splits that value across
' equity, bond, cash, other and a not-available bucket, and also totals the equity and bond money
' of funds whose detail data the availability helpers accept. Later passes spread each fund's
' equity money over sector, geographic, style and market-cap buckets, and its bond money over
' rating, maturity and coupon buckets. The final passes compute an average rating, coupon and
' duration by dividing by totals from the first pass, so that pass must come first. Funds whose
' GenericError is "No SicavOnline" and fields equal to -1 are treated as missing data.
Imports EvteRio.Windows.iGridLib

Partial Module WebFunctions

    Public Function FundsAggregation(ByVal FundList() As Fund) As FundAggregation
        '---------------------------------------------------------------
        ' Imposta i parametri di aggregazione sulla singola variabile 
        ' FundAggregation
        '---------------------------------------------------------------

        ' se i dati di lastprice non sono stati inseriti viene usato il prezzo di carico come investimento


        Dim out As FundAggregation
        ' TotalValue becomes TOTAL_M2M. It is the portfolio's whole market value, so the
        ' class-bucket amounts plus NA_Amt can be checked against it.
        Dim TotalValue As Double = 0
        For i = 0 To FundList.Length - 1
            ' This sums every fund, including those marked "No SicavOnline" or with no weights.
            TotalValue = TotalValue + FundList(i).HeldInPortfolio.Qty * FundList(i).HeldInPortfolio.LastPriceAdj
        Next
        ' An empty FundList skips every loop, so this and every other total stays at zero.
        out.TOTAL_M2M = TotalValue

        ' The class totals are money amounts, each a weight times a fund's market value. For
        ' example, Qty 100 at LastPriceAdj 10 with EquityWgh 0.6, BondWgh 0.3, CashWgh 0.1 and
        ' OtherWgh -1 adds 600 to equity, 300 to bond and 100 to cash, and nothing to other.
        Dim TtlEquityAmt As Double = 0
        Dim TtlBondAmt As Double = 0
        Dim TtlCashAmt As Double = 0
        Dim TtlOtherAmt As Double = 0
        Dim TtlNA_Amt As Double = 0

        ' Each equity subtotal counts only the equity money of funds whose matching availability
        ' helper returns true. This makes it the base for the share of equity money covered by
        ' geographic, sector or market-cap data.
        Dim TtlGeoEquityInfo As Double = 0
        Dim TtlSectorEquityInfo As Double = 0
        Dim TtlMktCapEquityInfo As Double = 0

        ' Each bond subtotal is limited to the funds that carry the matching kind of bond data.
        ' TtlRtgBondInfo and TtlYtmBondInfo later become the divisors of the average rating score
        ' and the average coupon.
        Dim TtlRtgBondInfo As Double = 0
        Dim TtlMaturityBondInfo As Double = 0
        Dim TtlCpnBondInfo As Double = 0
        Dim TtlYtmBondInfo As Double = 0

        ' CurrPrice is recomputed for each fund before any test, so funds sent to the NA bucket
        ' still use their own value.
        Dim CurrPrice As Double = 0

        For i = 0 To FundList.Length - 1
            CurrPrice = FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
            ' se il fondo non è stato googlato: i seguenti controlli tengono conto di tutti i parametri I/O

            If FundList(i).GenericError = "No SicavOnline" Or (FundList(i).CLASS_ALLOCATION.EquityWgh = -1 And FundList(i).CLASS_ALLOCATION.BondWgh = -1 And _
                                                               FundList(i).CLASS_ALLOCATION.CashWgh = -1 And FundList(i).CLASS_ALLOCATION.OtherWgh = -1) Then
                ' A fund lands here when it is flagged "No SicavOnline" or when all four class
                ' weights are -1. Its whole market value goes to NA_Amt, and it adds nothing to
                ' any class or coverage subtotal.
                TtlNA_Amt = TtlNA_Amt + CurrPrice
            Else

                ' A weight of -1 marks an asset class with no data. That class is skipped while
                ' the fund's other classes still count, so one fund can feed several buckets.
                If FundList(i).CLASS_ALLOCATION.EquityWgh <> -1 Then
                    TtlEquityAmt = TtlEquityAmt + FundList(i).CLASS_ALLOCATION.EquityWgh * CurrPrice
                    ' The three equity coverage totals use the same weight-times-value product as
                    ' TtlEquityAmt. Each one can therefore be at most TtlEquityAmt when the
                    ' weights are non-negative.
                    If GeoEquityInfoAvailable(FundList(i)) Then
                        TtlGeoEquityInfo = TtlGeoEquityInfo + FundList(i).CLASS_ALLOCATION.EquityWgh * CurrPrice
                    End If
                    If SectorEquityInfoAvailable(FundList(i)) Then
                        TtlSectorEquityInfo = TtlSectorEquityInfo + FundList(i).CLASS_ALLOCATION.EquityWgh * CurrPrice
                    End If
                    If MktCapEquityInfoAvailable(FundList(i)) Then
                        TtlMktCapEquityInfo = TtlMktCapEquityInfo + FundList(i).CLASS_ALLOCATION.EquityWgh * CurrPrice
                    End If
                End If
                ' The four bond coverage totals are nested inside the BondWgh test, so a fund with
                ' BondWgh -1 adds to none of them, whatever its detail data says.
                If FundList(i).CLASS_ALLOCATION.BondWgh <> -1 Then
                    If RatingBondInfoAvailable(FundList(i)) Then
                        TtlRtgBondInfo = TtlRtgBondInfo + FundList(i).CLASS_ALLOCATION.BondWgh * CurrPrice
                    End If
                    If MaturityBondInfoAvailable(FundList(i)) Then
                        TtlMaturityBondInfo = TtlMaturityBondInfo + FundList(i).CLASS_ALLOCATION.BondWgh * CurrPrice
                    End If
                    If CpnBondInfoAvailable(FundList(i)) Then
                        TtlCpnBondInfo = TtlCpnBondInfo + FundList(i).CLASS_ALLOCATION.BondWgh * CurrPrice
                    End If
                    ' A positive AVG_CPN is the entry test for TtlYtmBondInfo. The coupon average
                    ' later uses the same test, so its weights are built over the same funds as
                    ' this total.
                    If FundList(i).AVG_CPN > 0 Then
                        TtlYtmBondInfo = TtlYtmBondInfo + FundList(i).CLASS_ALLOCATION.BondWgh * CurrPrice
                    End If

                    ' TtlBondAmt is added whatever the helpers return. It is the divisor for the
                    ' average duration.
                    TtlBondAmt = TtlBondAmt + FundList(i).CLASS_ALLOCATION.BondWgh * CurrPrice
                End If
                ' Cash and other have no detail breakdowns, so only their class totals are kept.
                If FundList(i).CLASS_ALLOCATION.CashWgh <> -1 Then
                    TtlCashAmt = TtlCashAmt + FundList(i).CLASS_ALLOCATION.CashWgh * CurrPrice

                End If
                If FundList(i).CLASS_ALLOCATION.OtherWgh <> -1 Then
                    TtlOtherAmt = TtlOtherAmt + FundList(i).CLASS_ALLOCATION.OtherWgh * CurrPrice

                End If
            End If
        Next

        ' The totals are copied into out only after the loop. The later sections add straight into
        ' out's own fields and rely on them starting at zero.
        out.CLASS_ALLOCATION_AMT.EquityAmt = TtlEquityAmt


        out.TtlGeoEquityInfo = TtlGeoEquityInfo
        out.TtlSectorEquityInfo = TtlSectorEquityInfo
        out.TtlMktCapEquityInfo = TtlMktCapEquityInfo

        out.TtlRtgBondInfo = TtlRtgBondInfo
        out.TtlCpnBondInfo = TtlCpnBondInfo
        out.TtlMaturityBondInfo = TtlMaturityBondInfo
        out.TtlYtmBondInfo = TtlYtmBondInfo

        out.CLASS_ALLOCATION_AMT.BondAmt = TtlBondAmt
        out.CLASS_ALLOCATION_AMT.CashAmt = TtlCashAmt
        out.CLASS_ALLOCATION_AMT.OtherAmt = TtlOtherAmt
        out.CLASS_ALLOCATION_AMT.NA_Amt = TtlNA_Amt



        ' ================= SECTOR ALLOCATION =============================='
        ' aggregazione dei settori


        For i = 0 To FundList.Length - 1
            ' Not applies only to the comparison, so the test reads "not marked No SicavOnline,
            ' sector data available and equity weight present". And evaluates every side, so the
            ' availability check still runs for funds without data.
            If Not FundList(i).GenericError = "No SicavOnline" And SectorEquityInfoAvailable(FundList(i)) And FundList(i).CLASS_ALLOCATION.EquityWgh <> -1 Then

                ' Each sector amount is the sector weight times the equity weight times the fund's
                ' market value. For example, a sector weight of 0.25 with EquityWgh 0.6 and a
                ' value of 1000 adds 150. The entry test matches the first pass's test for
                ' TtlSectorEquityInfo, so these amounts cover the same funds as that total.
                out.SECTOR_ALLOCATION_AMT.CICLICI_AMT = out.SECTOR_ALLOCATION_AMT.CICLICI_AMT + FundList(i).SECTOR_ALLOCATION.CICLICI_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.SECTOR_ALLOCATION_AMT.DIFENSIVI_AMT = out.SECTOR_ALLOCATION_AMT.DIFENSIVI_AMT + FundList(i).SECTOR_ALLOCATION.DIFENSIVI_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.SECTOR_ALLOCATION_AMT.ENERGIA_AMT = out.SECTOR_ALLOCATION_AMT.ENERGIA_AMT + FundList(i).SECTOR_ALLOCATION.ENERGIA_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.SECTOR_ALLOCATION_AMT.FINANZIARI_AMT = out.SECTOR_ALLOCATION_AMT.FINANZIARI_AMT + FundList(i).SECTOR_ALLOCATION.FINANZIARI_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.SECTOR_ALLOCATION_AMT.IMMOBILIARI_AMT = out.SECTOR_ALLOCATION_AMT.IMMOBILIARI_AMT + FundList(i).SECTOR_ALLOCATION.IMMOBILIARI_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.SECTOR_ALLOCATION_AMT.INDUSTRIALI_AMT = out.SECTOR_ALLOCATION_AMT.INDUSTRIALI_AMT + FundList(i).SECTOR_ALLOCATION.INDUSTRIALI_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.SECTOR_ALLOCATION_AMT.MATERIALI_DI_BASE_AMT = out.SECTOR_ALLOCATION_AMT.MATERIALI_DI_BASE_AMT + FundList(i).SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.SECTOR_ALLOCATION_AMT.SANITA_AMT = out.SECTOR_ALLOCATION_AMT.SANITA_AMT + FundList(i).SECTOR_ALLOCATION.SANITA_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.SECTOR_ALLOCATION_AMT.TECNOLOGICI_AMT = out.SECTOR_ALLOCATION_AMT.TECNOLOGICI_AMT + FundList(i).SECTOR_ALLOCATION.TECNOLOGICI_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.SECTOR_ALLOCATION_AMT.TELCOM_AMT = out.SECTOR_ALLOCATION_AMT.TELCOM_AMT + FundList(i).SECTOR_ALLOCATION.TELCOM_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.SECTOR_ALLOCATION_AMT.UTILITIES_AMT = out.SECTOR_ALLOCATION_AMT.UTILITIES_AMT + FundList(i).SECTOR_ALLOCATION.UTILITIES_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty

            End If
        Next

        ' ================= GEO ALLOCATION =============================='
        ' aggregazione delle zone geopolitiche

        For i = 0 To FundList.Length - 1
            ' The entry test is the same as the one the first pass uses for TtlGeoEquityInfo, so
            ' the geographic buckets cover the same funds. For example, USA_WGH 0.4 with EquityWgh
            ' 0.6 on a value of 1000 adds 240 to USA_AMT.
            If Not FundList(i).GenericError = "No SicavOnline" And GeoEquityInfoAvailable(FundList(i)) And FundList(i).CLASS_ALLOCATION.EquityWgh <> -1 Then

                ' Each region's weight is multiplied in as it stands, so a -1 in one region field
                ' is not filtered out here.
                out.GEO_ALLOCATION_AMT.AFRICA_AMT = out.GEO_ALLOCATION_AMT.AFRICA_AMT + FundList(i).GEO_ALLOCATION.AFRICA_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.ASIA_DM_AMT = out.GEO_ALLOCATION_AMT.ASIA_DM_AMT + FundList(i).GEO_ALLOCATION.ASIA_DM_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.ASIA_EM_AMT = out.GEO_ALLOCATION_AMT.ASIA_EM_AMT + FundList(i).GEO_ALLOCATION.ASIA_EM_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.AUSTRALASIA_AMT = out.GEO_ALLOCATION_AMT.AUSTRALASIA_AMT + FundList(i).GEO_ALLOCATION.AUSTRALASIA_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.CANADA_AMT = out.GEO_ALLOCATION_AMT.CANADA_AMT + FundList(i).GEO_ALLOCATION.CANADA_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.EUROZONA_AMT = out.GEO_ALLOCATION_AMT.EUROZONA_AMT + FundList(i).GEO_ALLOCATION.EUROZONA_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.EU_EM_AMT = out.GEO_ALLOCATION_AMT.EU_EM_AMT + FundList(i).GEO_ALLOCATION.EU_EM_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.EU_ExEUR_AMT = out.GEO_ALLOCATION_AMT.EU_ExEUR_AMT + FundList(i).GEO_ALLOCATION.EU_ExEUR_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.JAPAN_AMT = out.GEO_ALLOCATION_AMT.JAPAN_AMT + FundList(i).GEO_ALLOCATION.JAPAN_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.LATAM_AMT = out.GEO_ALLOCATION_AMT.LATAM_AMT + FundList(i).GEO_ALLOCATION.LATAM_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.MIDDLE_EAST_AMT = out.GEO_ALLOCATION_AMT.MIDDLE_EAST_AMT + FundList(i).GEO_ALLOCATION.MIDDLE_EAST_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.UK_AMT = out.GEO_ALLOCATION_AMT.UK_AMT + FundList(i).GEO_ALLOCATION.UK_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.GEO_ALLOCATION_AMT.USA_AMT = out.GEO_ALLOCATION_AMT.USA_AMT + FundList(i).GEO_ALLOCATION.USA_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty

            End If
        Next

        ' ================= INVESTMENT STYLE  =============================='
        '
        '  è stato utilizzato un metodo computazionalmente semplificato
        '
        For i = 0 To FundList.Length - 1
            ' No availability helper gates the style section, only the flag and EquityWgh. The
            ' fund's whole equity money goes to a single style bucket.
            If Not FundList(i).GenericError = "No SicavOnline" And FundList(i).CLASS_ALLOCATION.EquityWgh <> -1 Then
                ' Only the exact strings Growth, Value and Blend match. Any other STYLE value,
                ' including an empty one, adds the fund's equity money to no style bucket.
                Select Case FundList(i).STYLE
                    Case "Growth"
                        out.STYLE_GROWTH_AMT = out.STYLE_GROWTH_AMT + FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                    Case "Value"
                        out.STYLE_VALUE_AMT = out.STYLE_VALUE_AMT + FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                    Case "Blend"
                        out.STYLE_BLEND_AMT = out.STYLE_BLEND_AMT + FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                End Select
            End If
        Next

        ' ================= MKT CAP AGGREGATION =============================='
        For i = 0 To FundList.Length - 1
            ' Market-cap amounts use the same triple product as the sector and geographic amounts.
            ' The entry test mirrors the one the first pass uses for TtlMktCapEquityInfo.
            If Not FundList(i).GenericError = "No SicavOnline" And MktCapEquityInfoAvailable(FundList(i)) And FundList(i).CLASS_ALLOCATION.EquityWgh <> -1 Then
                out.MKT_CAP.GIANT_AMT = out.MKT_CAP.GIANT_AMT + FundList(i).MKT_CAP.GIANT_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.MKT_CAP.BIG_AMT = out.MKT_CAP.BIG_AMT + FundList(i).MKT_CAP.BIG_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.MKT_CAP.MEDIUM_AMT = out.MKT_CAP.MEDIUM_AMT + FundList(i).MKT_CAP.MEDIUM_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.MKT_CAP.SMALL_AMT = out.MKT_CAP.SMALL_AMT + FundList(i).MKT_CAP.SMALL_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
                out.MKT_CAP.MICRO_AMT = out.MKT_CAP.MICRO_AMT + FundList(i).MKT_CAP.MICRO_WGH * FundList(i).CLASS_ALLOCATION.EquityWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
            End If
        Next


        ' ================= RTG ALLOCATION =============================='
        Dim fundPrice As Double
        ' Bond detail buckets are the bucket share times BondWgh times the fund's market value.
        ' Each bucket with a value of -1 is skipped on its own, so a fund with partial rating data
        ' still adds the buckets it has.
        For i = 0 To FundList.Length - 1
            ' The value is computed before the flag test but is used only for funds that pass it.
            fundPrice = FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
            If Not FundList(i).GenericError = "No SicavOnline" Then
                ' No availability helper gates these rating buckets, only the fund flag and each
                ' bucket's -1 marker.
                If FundList(i).RTG_ALLOCATION.A <> -1 Then
                    out.RTG_ALLOCATION.A = out.RTG_ALLOCATION.A + FundList(i).RTG_ALLOCATION.A * FundList(i).CLASS_ALLOCATION.BondWgh * fundPrice
                End If
                If FundList(i).RTG_ALLOCATION.AA <> -1 Then
                    out.RTG_ALLOCATION.AA = out.RTG_ALLOCATION.AA + FundList(i).RTG_ALLOCATION.AA * FundList(i).CLASS_ALLOCATION.BondWgh * fundPrice
                End If
                If FundList(i).RTG_ALLOCATION.AAA <> -1 Then
                    out.RTG_ALLOCATION.AAA = out.RTG_ALLOCATION.AAA + FundList(i).RTG_ALLOCATION.AAA * FundList(i).CLASS_ALLOCATION.BondWgh * fundPrice
                End If
                If FundList(i).RTG_ALLOCATION.B <> -1 Then
                    out.RTG_ALLOCATION.B = out.RTG_ALLOCATION.B + FundList(i).RTG_ALLOCATION.B * FundList(i).CLASS_ALLOCATION.BondWgh * fundPrice
                End If
                If FundList(i).RTG_ALLOCATION.BB <> -1 Then
                    out.RTG_ALLOCATION.BB = out.RTG_ALLOCATION.BB + FundList(i).RTG_ALLOCATION.BB * FundList(i).CLASS_ALLOCATION.BondWgh * fundPrice
                End If
                If FundList(i).RTG_ALLOCATION.BBB <> -1 Then
                    out.RTG_ALLOCATION.BBB = out.RTG_ALLOCATION.BBB + FundList(i).RTG_ALLOCATION.BBB * FundList(i).CLASS_ALLOCATION.BondWgh * fundPrice
                End If
                If FundList(i).RTG_ALLOCATION.B_minus <> -1 Then
                    out.RTG_ALLOCATION.B_minus = out.RTG_ALLOCATION.B_minus + FundList(i).RTG_ALLOCATION.B_minus * FundList(i).CLASS_ALLOCATION.BondWgh * fundPrice
                End If
                If FundList(i).RTG_ALLOCATION.NR <> -1 Then
                    out.RTG_ALLOCATION.NR = out.RTG_ALLOCATION.NR + FundList(i).RTG_ALLOCATION.NR * FundList(i).CLASS_ALLOCATION.BondWgh * fundPrice
                End If
            End If
        Next

        ' ================= MATURITY ALLOCATION =============================='
        ' aggregazione delle fasce di maturità
        Dim fundPriceMA As Double
        ' Maturity buckets follow the same pattern as the rating buckets: each band's share times
        ' BondWgh times market value, skipping bands equal to -1.
        For i = 0 To FundList.Length - 1
            ' fundPriceMA is the same market value as fundPrice, recomputed for each fund in this
            ' loop.
            fundPriceMA = FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
            If Not FundList(i).GenericError = "No SicavOnline" Then
                If FundList(i).MATURITY_ALLOCATION.PCT_1_3 <> -1 Then
                    out.MATURITY_ALLOCATION_AMT.AMT_1_3 = out.MATURITY_ALLOCATION_AMT.AMT_1_3 + FundList(i).MATURITY_ALLOCATION.PCT_1_3 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceMA
                End If
                If FundList(i).MATURITY_ALLOCATION.PCT_3_5 <> -1 Then
                    out.MATURITY_ALLOCATION_AMT.AMT_3_5 = out.MATURITY_ALLOCATION_AMT.AMT_3_5 + FundList(i).MATURITY_ALLOCATION.PCT_3_5 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceMA
                End If
                If FundList(i).MATURITY_ALLOCATION.PCT_5_7 <> -1 Then
                    out.MATURITY_ALLOCATION_AMT.AMT_5_7 = out.MATURITY_ALLOCATION_AMT.AMT_5_7 + FundList(i).MATURITY_ALLOCATION.PCT_5_7 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceMA
                End If
                If FundList(i).MATURITY_ALLOCATION.PCT_7_10 <> -1 Then
                    out.MATURITY_ALLOCATION_AMT.AMT_7_10 = out.MATURITY_ALLOCATION_AMT.AMT_7_10 + FundList(i).MATURITY_ALLOCATION.PCT_7_10 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceMA
                End If
                If FundList(i).MATURITY_ALLOCATION.PCT_10_15 <> -1 Then
                    out.MATURITY_ALLOCATION_AMT.AMT_10_15 = out.MATURITY_ALLOCATION_AMT.AMT_10_15 + FundList(i).MATURITY_ALLOCATION.PCT_10_15 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceMA
                End If

                If FundList(i).MATURITY_ALLOCATION.PCT_15_20 <> -1 Then
                    out.MATURITY_ALLOCATION_AMT.AMT_15_20 = out.MATURITY_ALLOCATION_AMT.AMT_15_20 + FundList(i).MATURITY_ALLOCATION.PCT_15_20 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceMA
                End If

                If FundList(i).MATURITY_ALLOCATION.PCT_20_30 <> -1 Then
                    out.MATURITY_ALLOCATION_AMT.AMT_20_30 = out.MATURITY_ALLOCATION_AMT.AMT_20_30 + FundList(i).MATURITY_ALLOCATION.PCT_20_30 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceMA
                End If

                If FundList(i).MATURITY_ALLOCATION.PCT_oltre30 <> -1 Then
                    out.MATURITY_ALLOCATION_AMT.AMT_oltre30 = out.MATURITY_ALLOCATION_AMT.AMT_oltre30 + FundList(i).MATURITY_ALLOCATION.PCT_oltre30 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceMA
                End If
            End If
        Next

        ' ================= CPN ALLOCATION =============================='
        Dim fundPriceCPN As Double
        ' Coupon buckets follow the same pattern, one field per named band, each skipped when it
        ' equals -1.
        For i = 0 To FundList.Length - 1
            ' fundPriceCPN is again each fund's Qty times LastPriceAdj.
            fundPriceCPN = FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty
            If Not FundList(i).GenericError = "No SicavOnline" Then
                If FundList(i).CPN_ALLOCATION.da0a05 <> -1 Then
                    out.CPN_ALLOCATION.da0a05 = out.CPN_ALLOCATION.da0a05 + FundList(i).CPN_ALLOCATION.da0a05 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da05a1 <> -1 Then
                    out.CPN_ALLOCATION.da05a1 = out.CPN_ALLOCATION.da05a1 + FundList(i).CPN_ALLOCATION.da05a1 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da1a15 <> -1 Then
                    out.CPN_ALLOCATION.da1a15 = out.CPN_ALLOCATION.da1a15 + FundList(i).CPN_ALLOCATION.da1a15 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da15a20 <> -1 Then
                    out.CPN_ALLOCATION.da15a20 = out.CPN_ALLOCATION.da15a20 + FundList(i).CPN_ALLOCATION.da15a20 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da20a25 <> -1 Then
                    out.CPN_ALLOCATION.da20a25 = out.CPN_ALLOCATION.da20a25 + FundList(i).CPN_ALLOCATION.da20a25 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da25a30 <> -1 Then
                    out.CPN_ALLOCATION.da25a30 = out.CPN_ALLOCATION.da25a30 + FundList(i).CPN_ALLOCATION.da25a30 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da30a35 <> -1 Then
                    out.CPN_ALLOCATION.da30a35 = out.CPN_ALLOCATION.da30a35 + FundList(i).CPN_ALLOCATION.da30a35 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da35a40 <> -1 Then
                    out.CPN_ALLOCATION.da35a40 = out.CPN_ALLOCATION.da35a40 + FundList(i).CPN_ALLOCATION.da35a40 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da40a45 <> -1 Then
                    out.CPN_ALLOCATION.da40a45 = out.CPN_ALLOCATION.da40a45 + FundList(i).CPN_ALLOCATION.da40a45 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da45a50 <> -1 Then
                    out.CPN_ALLOCATION.da45a50 = out.CPN_ALLOCATION.da45a50 + FundList(i).CPN_ALLOCATION.da45a50 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da50a55 <> -1 Then
                    out.CPN_ALLOCATION.da50a55 = out.CPN_ALLOCATION.da50a55 + FundList(i).CPN_ALLOCATION.da50a55 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da55a60 <> -1 Then
                    out.CPN_ALLOCATION.da55a60 = out.CPN_ALLOCATION.da55a60 + FundList(i).CPN_ALLOCATION.da55a60 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da60a65 <> -1 Then
                    out.CPN_ALLOCATION.da60a65 = out.CPN_ALLOCATION.da60a65 + FundList(i).CPN_ALLOCATION.da60a65 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da65a70 <> -1 Then
                    out.CPN_ALLOCATION.da65a70 = out.CPN_ALLOCATION.da65a70 + FundList(i).CPN_ALLOCATION.da65a70 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da70a75 <> -1 Then
                    out.CPN_ALLOCATION.da70a75 = out.CPN_ALLOCATION.da70a75 + FundList(i).CPN_ALLOCATION.da70a75 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da75a80 <> -1 Then
                    out.CPN_ALLOCATION.da75a80 = out.CPN_ALLOCATION.da75a80 + FundList(i).CPN_ALLOCATION.da75a80 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da80a85 <> -1 Then
                    out.CPN_ALLOCATION.da80a85 = out.CPN_ALLOCATION.da80a85 + FundList(i).CPN_ALLOCATION.da80a85 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da85a90 <> -1 Then
                    out.CPN_ALLOCATION.da85a90 = out.CPN_ALLOCATION.da85a90 + FundList(i).CPN_ALLOCATION.da85a90 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da90a95 <> -1 Then
                    out.CPN_ALLOCATION.da90a95 = out.CPN_ALLOCATION.da90a95 + FundList(i).CPN_ALLOCATION.da90a95 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.da95a10 <> -1 Then
                    out.CPN_ALLOCATION.da95a10 = out.CPN_ALLOCATION.da95a10 + FundList(i).CPN_ALLOCATION.da95a10 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
                If FundList(i).CPN_ALLOCATION.Oltre10 <> -1 Then
                    out.CPN_ALLOCATION.Oltre10 = out.CPN_ALLOCATION.Oltre10 + FundList(i).CPN_ALLOCATION.Oltre10 * FundList(i).CLASS_ALLOCATION.BondWgh * fundPriceCPN
                End If
            End If
        Next
        ' ================= AVG_RTG =============================='


        Dim score As Double = 0
        ' AVG_Score collects a money-weighted rating score. Each fund's weight is its bond money
        ' divided by TtlRtgBondInfo, so the result lands on the 1 to 16 scale used in the Select
        ' Case below.
        Dim AVG_Score As Double = 0
        Dim toPerc As Double = 0
        Dim Residuo As Double = 0
        ' Every fund is visited. A fund that fails the test keeps a score of 0 and adds 0 to
        ' AVG_Score, provided TtlRtgBondInfo is not zero.
        For i = 0 To FundList.Length - 1

            ' score is reset for each fund, so one fund's rating mix never carries into the next.
            score = 0

            ' Funds without rating data are left out here. This mirrors the
            ' RatingBondInfoAvailable test used when building TtlRtgBondInfo.
            If RatingBondInfoAvailable(FundList(i)) And Not FundList(i).GenericError = "No SicavOnline" Then

                ' if aggiunto 3/08/15: normalizzazione percentuali ratting in %
                If FundList(i).RTG_ALLOCATION.AAA <= 1 Then toPerc = toPerc + FundList(i).RTG_ALLOCATION.AAA
                If FundList(i).RTG_ALLOCATION.AA <= 1 Then toPerc = toPerc + FundList(i).RTG_ALLOCATION.AA
                If FundList(i).RTG_ALLOCATION.A <= 1 Then toPerc = toPerc + FundList(i).RTG_ALLOCATION.A
                If FundList(i).RTG_ALLOCATION.BBB <= 1 Then toPerc = toPerc + FundList(i).RTG_ALLOCATION.BBB
                If FundList(i).RTG_ALLOCATION.BB <= 1 Then toPerc = toPerc + FundList(i).RTG_ALLOCATION.BB
                If FundList(i).RTG_ALLOCATION.B <= 1 Then toPerc = toPerc + FundList(i).RTG_ALLOCATION.B
                If FundList(i).RTG_ALLOCATION.B_minus <= 1 Then toPerc = toPerc + FundList(i).RTG_ALLOCATION.B_minus
                Residuo = 1 - toPerc
                If Residuo > 1 Then Residuo = 1

                ' end if 3/08/15 

                score = score + FundList(i).RTG_ALLOCATION.AAA * 1
                ' The bucket shares are weighted on the same scale as the Select Case below: AAA
                ' 1, AA 3, A 6, BBB 9, BB and NR together 12, B 15, B_minus 18. For example, AAA
                ' 0.5 and A 0.5 give 0.5 + 3 = 3.5.
                score = score + FundList(i).RTG_ALLOCATION.AA * 3
                score = score + FundList(i).RTG_ALLOCATION.A * 6
                score = score + FundList(i).RTG_ALLOCATION.BBB * 9
                ' NR is scored like BB. Since NR is not part of the values summed into toPerc
                ' above, it enters only here.
                score = score + (FundList(i).RTG_ALLOCATION.BB + FundList(i).RTG_ALLOCATION.NR) * 12
                score = score + FundList(i).RTG_ALLOCATION.B * 15
                score = score + FundList(i).RTG_ALLOCATION.B_minus * 18
            End If
            ' Each fund adds its score times its share of the rated bond money. For example, if
            ' one fund holds all the rated bond money, its share is 1 and AVG_Score equals its
            ' score, such as 3.5.
            AVG_Score = AVG_Score + score * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty * FundList(i).CLASS_ALLOCATION.BondWgh / TtlRtgBondInfo
        Next
        ' Math.Round with no mode rounds halves to the even integer. So 3.5 becomes 4 (AA-), while
        ' 2.5 becomes 2 (AA+).
        AVG_Score = Math.Round(AVG_Score, 0)

        ' Assegnazione del rating medio
        Select Case AVG_Score
            ' Only whole values from 1 to 16 are mapped. A rounded score of 0, one above 16, or
            ' NaN matches no case, and AVG_RTG keeps whatever out already held.
            Case 1
                out.AVG_RTG = "AAA"
            Case 2
                out.AVG_RTG = "AA+"
            Case 3
                out.AVG_RTG = "AA"
            Case 4
                out.AVG_RTG = "AA-"
            Case 5
                out.AVG_RTG = "A+"
            Case 6
                out.AVG_RTG = "A"
            Case 7
                out.AVG_RTG = "A-"
            Case 8
                out.AVG_RTG = "BBB+"
            Case 9
                out.AVG_RTG = "BBB"
            Case 10
                out.AVG_RTG = "BBB-"
            Case 11
                out.AVG_RTG = "BB+"
            Case 12
                out.AVG_RTG = "BB"
            Case 13
                out.AVG_RTG = "BB-"
            Case 14
                out.AVG_RTG = "B+"
            Case 15
                out.AVG_RTG = "B"
            Case 16
                out.AVG_RTG = "B-"
        End Select

        ' ================= AVG_CPN =============================='
        ' AVG_CPN NON COME RTG. MEDIA PONDERATA SU BOND WGH
        Dim emd As Double
        ' The average coupon is weighted by bond money, not by the rating scale. Its test matches
        ' the one used for TtlYtmBondInfo, so the weights emd add up to 1.
        Dim AVG_CPN As Double = 0
        For i = 0 To FundList.Length - 1
            If FundList(i).AVG_CPN > 0 And FundList(i).CLASS_ALLOCATION.BondWgh <> -1 And Not FundList(i).GenericError = "No SicavOnline" Then
                ' For example, fund X with 300 of bond money and AVG_CPN 2, and fund Y with 100
                ' and AVG_CPN 4, give TtlYtmBondInfo 400. The result is 2 × 0.75 + 4 × 0.25 = 2.5.
                emd = FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty * FundList(i).CLASS_ALLOCATION.BondWgh / TtlYtmBondInfo
                AVG_CPN = AVG_CPN + FundList(i).AVG_CPN * emd
            End If
        Next
        ' With no fund passing the test the loop adds nothing, so AVG_CPN stays 0.
        out.AVG_CPN = AVG_CPN


        ' ================= Average Duration =============================='
        Dim bw As Double
        ' Unlike the coupon average, duration is divided by TtlBondAmt, which counts every fund
        ' whose BondWgh is not -1, whether or not the fund carries any duration data.
        Dim AVG_DUR As Double = 0
        For i = 0 To FundList.Length - 1
            If Not FundList(i).GenericError = "No SicavOnline" Then
                ' BondWgh > 0 keeps out both the -1 marker and zero weights. A zero weight would
                ' add nothing anyway.
                If FundList(i).CLASS_ALLOCATION.BondWgh > 0 Then
                    ' bw is the fund's bond money over TtlBondAmt, so duration is weighted by
                    ' bond money and the shares add up to 1.
                    ' Example: the only bond fund, with AVG_DUR 6, adds 1 × 6 = 6.
                    bw = FundList(i).CLASS_ALLOCATION.BondWgh * FundList(i).HeldInPortfolio.LastPriceAdj * FundList(i).HeldInPortfolio.Qty / TtlBondAmt
                    AVG_DUR = AVG_DUR + bw * FundList(i).AVG_DUR
                End If
            End If
        Next
        ' With no bond money the loop adds nothing, and AVG_DUR stays 0.
        out.AVG_DUR = AVG_DUR
        ' out is returned with every section filled in during this one call; nothing is kept
        ' between calls.
        Return out
    End Function

End Module
