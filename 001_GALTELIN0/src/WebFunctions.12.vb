' Defines value structures for one fund's data: its descriptive fields and its percentage splits
' by region, sector, asset class, market cap, rating, maturity and coupon. It also defines
' amount-based structures for combining several funds and structures for performance figures. A
' weight of exactly -1 marks a bucket with no data, and each *InfoAvailable function scans one
' split of a Fund and returns True as soon as any bucket differs from -1. SicavOnlineFundFigures
' downloads a fund's page from its ISIN, cuts out the performance and volatility tables by their
' text markers, and reads fixed cell positions into a FundFigures. It turns percentages into
' fractions and stores any cell it cannot read as 0.
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization
Imports EvteRio.Windows


Partial Module WebFunctions


#Region "classes"

    ''' <summary>
    ''' Pairs a text label with one weight; nothing in this module fills or reads it.
    ''' </summary>
    Public Structure Distribution
        'DISTRIBUTION SECTION
        Dim DESCRIPTION As String
        ''' <summary>
        ''' Kept as a Double like the other weights; no range or scale is enforced here.
        ''' </summary>
        Dim WEIGHT As Double
    End Structure

    ''' <summary>
    ''' Weight in each of thirteen regions. GeoEquityInfoAvailable treats exactly -1 as no data, so
    ''' whatever fills this must set unknown regions to -1; a fresh instance holds zeros and would
    ''' count as available.
    ''' </summary>
    Public Structure GeoAlloc
        Dim AFRICA_WGH As Double
        Dim LATAM_WGH As Double
        Dim ASIA_EM_WGH As Double
        Dim ASIA_DM_WGH As Double
        Dim AUSTRALASIA_WGH As Double
        Dim CANADA_WGH As Double
        Dim USA_WGH As Double
        Dim EU_ExEUR_WGH As Double
        Dim EU_EM_WGH As Double
        Dim EUROZONA_WGH As Double
        Dim JAPAN_WGH As Double
        Dim MIDDLE_EAST_WGH As Double
        Dim UK_WGH As Double
        ''' <summary>
        ''' Error text kept beside the weights; none of the availability checks look at it.
        ''' </summary>
        Dim ERROR_CODE As String
    End Structure

    ''' <summary>
    ''' Eleven sector weights, all scanned by SectorEquityInfoAvailable with the same -1 rule.
    ''' </summary>
    Public Structure SectorAlloc
        Dim CICLICI_WGH As Double
        Dim DIFENSIVI_WGH As Double
        Dim ENERGIA_WGH As Double
        Dim IMMOBILIARI_WGH As Double
        Dim INDUSTRIALI_WGH As Double
        Dim MATERIALI_DI_BASE_WGH As Double
        Dim SANITA_WGH As Double
        Dim TELCOM_WGH As Double
        Dim FINANZIARI_WGH As Double
        Dim UTILITIES_WGH As Double
        Dim TECNOLOGICI_WGH As Double
        Dim ERROR_CODE As String
    End Structure

    ''' <summary>
    ''' Asset class split; no availability function in this module reads it.
    ''' </summary>
    Public Structure ClassAlloc
        Dim EquityWgh As Double
        Dim BondWgh As Double
        Dim CashWgh As Double
        Dim OtherWgh As Double
        Dim ERROR_CODE As String
    End Structure

    ''' <summary>
    ''' Five size buckets scanned by MktCapEquityInfoAvailable through Fund.MKT_CAP.
    ''' </summary>
    Public Structure MktCapAlloc
        Dim GIANT_WGH As Double
        Dim BIG_WGH As Double
        Dim MEDIUM_WGH As Double
        Dim SMALL_WGH As Double
        Dim MICRO_WGH As Double
        Dim ERROR_CODE As String
    End Structure

    ''' <summary>
    ''' Rating buckets; only the seven lettered ones (AAA to B_minus) can make
    ''' RatingBondInfoAvailable return True, NR never does.
    ''' </summary>
    Public Structure RatingAlloc
        Dim AAA As Double
        Dim AA As Double
        Dim A As Double
        Dim BBB As Double
        Dim BB As Double
        Dim B As Double
        Dim B_minus As Double
        Dim NR As Double
        Dim ERROR_CODE As String
    End Structure

    ''' <summary>
    ''' Eight maturity bands, all scanned by MaturityBondInfoAvailable.
    ''' </summary>
    Public Structure MaturityAlloc
        Dim PCT_1_3 As Double
        Dim PCT_3_5 As Double
        Dim PCT_5_7 As Double
        Dim PCT_7_10 As Double
        Dim PCT_10_15 As Double
        Dim PCT_15_20 As Double
        Dim PCT_20_30 As Double
        Dim PCT_oltre30 As Double
        Dim ERROR_CODE As String

    End Structure

    ''' <summary>
    ''' Twenty-one coupon bands, all scanned by CpnBondInfoAvailable; the fields are read by name,
    ''' so ERROR_CODE coming first changes nothing.
    ''' </summary>
    Public Structure CouponAlloc
        Dim ERROR_CODE As String
        Dim da0a05 As Double
        Dim da05a1 As Double
        Dim da1a15 As Double
        Dim da15a20 As Double
        Dim da20a25 As Double
        Dim da25a30 As Double
        Dim da30a35 As Double
        Dim da35a40 As Double
        Dim da40a45 As Double
        Dim da45a50 As Double
        Dim da50a55 As Double
        Dim da55a60 As Double
        Dim da60a65 As Double
        Dim da65a70 As Double
        Dim da70a75 As Double
        Dim da75a80 As Double
        Dim da80a85 As Double
        Dim da85a90 As Double
        Dim da90a95 As Double
        Dim da95a10 As Double
        Dim Oltre10 As Double
    End Structure
    ''' <summary>
    ''' A Structure, so the ByVal calls below receive a copy and cannot change the caller's fund.
    ''' </summary>
    Public Structure Fund
        ''' <summary>
        ''' The same kind of code that SicavOnlineFundFigures takes to locate the fund's page.
        ''' </summary>
        Dim ISIN As String
        Dim CRNCY As String
        Dim NAME As String
        Dim FND_HOUSE As String
        Dim PRICE_VAL As Double
        Dim PRICE_DT As Date
        Dim ASSOGEST As String
        Dim STYLE As String
        Dim MKT_CAP As MktCapAlloc 'not an actual equity MKT CAP table
        Dim MORN_CATEGORY As String
        ''' <summary>
        ''' Error text for the whole record, separate from the ERROR_CODE held inside each split.
        ''' </summary>
        Dim GenericError As String

        'geographic area
        Dim GEO_ALLOCATION As GeoAlloc

        'class allocation
        Dim CLASS_ALLOCATION As ClassAlloc

        'sector allocation
        Dim SECTOR_ALLOCATION As SectorAlloc

        'rtg class allocation
        Dim RTG_ALLOCATION As RatingAlloc

        'maturity template
        Dim MATURITY_ALLOCATION As MaturityAlloc

        'coupon template
        Dim CPN_ALLOCATION As CouponAlloc

        ''' <summary>
        ''' Summary figures stored next to the splits; the availability checks ignore them.
        ''' </summary>
        Dim AVG_RTG As String
        Dim AVG_DUR As Double
        Dim AVG_MKT_CAP As String
        Dim AVG_CPN As Double

        ''' <summary>
        ''' Holding data of type PublicStructures.PortfolioHolding; nothing in this module reads or
        ''' sets it.
        ''' </summary>
        Dim HeldInPortfolio As PublicStructures.PortfolioHolding

    End Structure

    ''' <summary>
    ''' Same five size buckets as MktCapAlloc, holding amounts instead of weights;
    ''' FundAggregation.MKT_CAP uses it.
    ''' </summary>
    Public Structure MktCapAllocAmt
        Dim GIANT_AMT As Double
        Dim BIG_AMT As Double
        Dim MEDIUM_AMT As Double
        Dim SMALL_AMT As Double
        Dim MICRO_AMT As Double
        Dim ERROR_CODE As String
    End Structure

    Public Structure SectorAllocAmt
        Dim CICLICI_AMT As Double
        Dim DIFENSIVI_AMT As Double
        Dim ENERGIA_AMT As Double
        Dim IMMOBILIARI_AMT As Double
        Dim INDUSTRIALI_AMT As Double
        Dim MATERIALI_DI_BASE_AMT As Double
        Dim SANITA_AMT As Double
        Dim TELCOM_AMT As Double
        Dim FINANZIARI_AMT As Double
        Dim UTILITIES_AMT As Double
        Dim TECNOLOGICI_AMT As Double
    End Structure
    Public Structure GeoAllocAmt
        Dim AFRICA_AMT As Double
        Dim LATAM_AMT As Double
        Dim ASIA_EM_AMT As Double
        Dim ASIA_DM_AMT As Double
        Dim AUSTRALASIA_AMT As Double
        Dim CANADA_AMT As Double
        Dim USA_AMT As Double
        Dim EU_ExEUR_AMT As Double
        Dim EU_EM_AMT As Double
        Dim EUROZONA_AMT As Double
        Dim JAPAN_AMT As Double
        Dim MIDDLE_EAST_AMT As Double
        Dim UK_AMT As Double
    End Structure

    ''' <summary>
    ''' Like ClassAlloc but with an extra NA_Amt bucket and no ERROR_CODE.
    ''' </summary>
    Public Structure ClassAllocAmount
        Dim EquityAmt As Double
        Dim BondAmt As Double
        Dim CashAmt As Double
        Dim OtherAmt As Double
        Dim NA_Amt As Double
    End Structure

    Public Structure MaturityAllocAmt
        Dim AMT_1_3 As Double
        Dim AMT_3_5 As Double
        Dim AMT_5_7 As Double
        Dim AMT_7_10 As Double
        Dim AMT_10_15 As Double
        Dim AMT_15_20 As Double
        Dim AMT_20_30 As Double
        Dim AMT_oltre30 As Double

    End Structure
    ''' <summary>
    ''' Matches Fund's groups. Class, sector, geo, maturity and market cap use the amount
    ''' structures, while rating and coupon reuse the weight structures RatingAlloc and CouponAlloc.
    ''' </summary>
    Public Structure FundAggregation
        ''' <summary>
        ''' Currency label for the amounts; no conversion happens in this module.
        ''' </summary>
        Dim AGGR_CRNCY As String
        Dim TOTAL_M2M As Double
        ''' <summary>
        ''' One total per split kind, lining up with the six availability checks, plus a YTM total
        ''' that has no check here.
        ''' </summary>
        Dim TtlGeoEquityInfo As Double
        Dim TtlSectorEquityInfo As Double
        Dim TtlMktCapEquityInfo As Double
        Dim TtlRtgBondInfo As Double
        Dim TtlMaturityBondInfo As Double
        Dim TtlCpnBondInfo As Double
        Dim TtlYtmBondInfo As Double


        'class allocation
        Dim CLASS_ALLOCATION_AMT As ClassAllocAmount

        'sector allocation
        Dim SECTOR_ALLOCATION_AMT As SectorAllocAmt

        'geo allocation
        Dim GEO_ALLOCATION_AMT As GeoAllocAmt

        'style allocation
        Dim STYLE_GROWTH_AMT As Double
        ''' <summary>
        ''' Style amounts are three loose Doubles rather than a structure; nothing here sums them.
        ''' </summary>
        Dim STYLE_BLEND_AMT As Double
        Dim STYLE_VALUE_AMT As Double

        'rtg allocation
        Dim RTG_ALLOCATION As RatingAlloc

        'maturity allocation
        Dim MATURITY_ALLOCATION_AMT As MaturityAllocAmt

        'cpn allocation
        Dim CPN_ALLOCATION As CouponAlloc

        'aggrgeted figures
        Dim AVG_DUR As Double
        ''' <summary>
        ''' Kept as a String, matching Fund.AVG_RTG.
        ''' </summary>
        Dim AVG_RTG As String
        ''' <summary>
        ''' Holds amounts per size bucket, unlike Fund.MKT_CAP which holds weights.
        ''' </summary>
        Dim MKT_CAP As MktCapAllocAmt
        Dim AVG_CPN As Double
        Dim GenericError As String

    End Structure

    ''' <summary>
    ''' Filled by SicavOnlineFundFigures. Returns and volatilities are fractions (page percent
    ''' divided by 100), the three ratios are plain quotients, and any figure that cannot be read is
    ''' 0.
    ''' </summary>
    Public Structure FundFigures
        Dim PerfYTD As Double
        Dim Perf1yAgo As Double
        Dim Perf2yAgo As Double
        Dim CumPerf1y As Double
        Dim CumPerf3y As Double
        Dim CumPerf5y As Double
        Dim Sigma1y As Double
        Dim Sigma3y As Double
        Dim Sigma5y As Double
        Dim Ret_Vol_ratio_1y As Double
        Dim Ret_Vol_ratio_3y As Double
        Dim Ret_Vol_ratio_5y As Double
    End Structure

    ''' <summary>
    ''' Only the three return figures, with no risk fields; nothing in this module fills it.
    ''' </summary>
    Public Structure EtpFigures
        Dim PerfYTD As Double
        Dim Perf1yAgo As Double
        Dim Perf2yAgo As Double
    End Structure

    ''' <summary>
    ''' Row tying a category string to a market name, code and weight; not used in this module.
    ''' </summary>
    Public Structure ListOfBenchmarks
        Dim MornCat As String
        Dim MktName As String
        Dim MktCode As String
        Dim MktWgh As Double
        Dim ErrorCode As String
    End Structure


#End Region
    ''' <summary>
    ''' Returns True at the first of the thirteen region weights that is not -1, and False only when
    ''' all of them are -1. The test is exact, so for example all -1 except UK at 0 gives True, and
    ''' so would -0.999 or NaN.
    ''' </summary>
    Function GeoEquityInfoAvailable(ByVal sicav As Fund) As Boolean

        ' This default stands only when every check below falls through to End Function.
        GeoEquityInfoAvailable = False

        If sicav.GEO_ALLOCATION.AFRICA_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.ASIA_DM_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.ASIA_EM_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.AUSTRALASIA_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.CANADA_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.EUROZONA_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.EU_EM_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.EU_ExEUR_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.JAPAN_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.LATAM_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.MIDDLE_EAST_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.UK_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If
        If sicav.GEO_ALLOCATION.USA_WGH <> -1 Then
            GeoEquityInfoAvailable = True
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Same rule over all eleven sector weights: any value other than -1 means data exists.
    ''' </summary>
    Function SectorEquityInfoAvailable(ByVal sicav As Fund) As Boolean

        SectorEquityInfoAvailable = False

        If sicav.SECTOR_ALLOCATION.CICLICI_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.SECTOR_ALLOCATION.DIFENSIVI_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.SECTOR_ALLOCATION.ENERGIA_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.SECTOR_ALLOCATION.FINANZIARI_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.SECTOR_ALLOCATION.IMMOBILIARI_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.SECTOR_ALLOCATION.INDUSTRIALI_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.SECTOR_ALLOCATION.SANITA_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.SECTOR_ALLOCATION.TECNOLOGICI_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.SECTOR_ALLOCATION.TELCOM_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.SECTOR_ALLOCATION.UTILITIES_WGH <> -1 Then
            SectorEquityInfoAvailable = True
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Order of the five checks does not matter, since any non -1 bucket ends the scan with True.
    ''' </summary>
    Function MktCapEquityInfoAvailable(ByVal sicav As Fund) As Boolean

        MktCapEquityInfoAvailable = False

        If sicav.MKT_CAP.BIG_WGH <> -1 Then
            MktCapEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.MKT_CAP.GIANT_WGH <> -1 Then
            MktCapEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.MKT_CAP.MEDIUM_WGH <> -1 Then
            MktCapEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.MKT_CAP.MICRO_WGH <> -1 Then
            MktCapEquityInfoAvailable = True
            Exit Function
        End If

        If sicav.MKT_CAP.SMALL_WGH <> -1 Then
            MktCapEquityInfoAvailable = True
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' True only if one of AAA, AA, A, BBB, BB, B or B_minus is not -1; a fund whose only data is
    ''' in NR reports False.
    ''' </summary>
    Function RatingBondInfoAvailable(ByVal sicav As Fund) As Boolean

        RatingBondInfoAvailable = False


        If sicav.RTG_ALLOCATION.AAA <> -1 Then
            RatingBondInfoAvailable = True
            Exit Function
        End If

        If sicav.RTG_ALLOCATION.AA <> -1 Then
            RatingBondInfoAvailable = True
            Exit Function
        End If

        If sicav.RTG_ALLOCATION.A <> -1 Then
            RatingBondInfoAvailable = True
            Exit Function
        End If

        If sicav.RTG_ALLOCATION.BBB <> -1 Then
            RatingBondInfoAvailable = True
            Exit Function
        End If

        If sicav.RTG_ALLOCATION.BB <> -1 Then
            RatingBondInfoAvailable = True
            Exit Function
        End If

        If sicav.RTG_ALLOCATION.B <> -1 Then
            RatingBondInfoAvailable = True
            Exit Function
        End If

        If sicav.RTG_ALLOCATION.B_minus <> -1 Then
            RatingBondInfoAvailable = True
            Exit Function
        End If

        ' Reached only when all seven lettered buckets are -1, and the result stays False whether
        ' or not NR equals 1.
        If sicav.RTG_ALLOCATION.NR = 1 Then
            RatingBondInfoAvailable = False
            Exit Function
        End If


    End Function

    ''' <summary>
    ''' Same rule over the eight maturity bands.
    ''' </summary>
    Function MaturityBondInfoAvailable(ByVal sicav As Fund) As Boolean
        MaturityBondInfoAvailable = False

        If sicav.MATURITY_ALLOCATION.PCT_1_3 <> -1 Then
            MaturityBondInfoAvailable = True
            Exit Function
        End If

        If sicav.MATURITY_ALLOCATION.PCT_3_5 <> -1 Then
            MaturityBondInfoAvailable = True
            Exit Function
        End If

        If sicav.MATURITY_ALLOCATION.PCT_5_7 <> -1 Then
            MaturityBondInfoAvailable = True
            Exit Function
        End If

        If sicav.MATURITY_ALLOCATION.PCT_7_10 <> -1 Then
            MaturityBondInfoAvailable = True
            Exit Function
        End If

        If sicav.MATURITY_ALLOCATION.PCT_10_15 <> -1 Then
            MaturityBondInfoAvailable = True
            Exit Function
        End If

        If sicav.MATURITY_ALLOCATION.PCT_15_20 <> -1 Then
            MaturityBondInfoAvailable = True
            Exit Function
        End If

        If sicav.MATURITY_ALLOCATION.PCT_20_30 <> -1 Then
            MaturityBondInfoAvailable = True
            Exit Function
        End If

        If sicav.MATURITY_ALLOCATION.PCT_oltre30 <> -1 Then
            MaturityBondInfoAvailable = True
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Same rule over the twenty-one coupon bands, from da0a05 through Oltre10.
    ''' </summary>
    Function CpnBondInfoAvailable(ByVal sicav As Fund) As Boolean
        CpnBondInfoAvailable = False

        If sicav.CPN_ALLOCATION.da0a05 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da05a1 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da1a15 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da15a20 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da20a25 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If
        If sicav.CPN_ALLOCATION.da25a30 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da30a35 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da35a40 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da40a45 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da45a50 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da50a55 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da55a60 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da60a65 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da65a70 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da70a75 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da75a80 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da80a85 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da85a90 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da90a95 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.da95a10 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

        If sicav.CPN_ALLOCATION.Oltre10 <> -1 Then
            CpnBondInfoAvailable = True
            Exit Function
        End If

    End Function


    ''' <summary>
    ''' Builds a FundFigures for one ISIN by scraping two tables from a downloaded page. Positions
    ''' are fixed, so a change in the page's column order or headings shifts or zeroes the figures
    ''' without raising an error.
    ''' </summary>
    Function SicavOnlineFundFigures(ByVal isin As String, ByVal crncy As String) As FundFigures
        Dim comma As String
        Dim Morn_rawData As String


        ' Chr(34) is the double-quote character.
        comma = Chr(34)

        'search morningstar web
        Dim ONLINEURL As String
        ' SicavOnlineURL gives the page address, or one of the two marker strings tested next when
        ' there is none.
        ONLINEURL = SicavOnlineURL(isin)
        ' Exit Function hands back the default structure, so every figure reads 0, the same value
        ' used for unreadable cells below.
        If (ONLINEURL = "no data" Or ONLINEURL = "na") Then Exit Function

        ' The whole page comes back as one string, and all later cuts work on this text.
        Morn_rawData = MorningstarGetHTTP(ONLINEURL)

        Dim SearchText_startFigures As String
        Dim SearchText_endFigures As String

        'cum perf figures
        SearchText_startFigures = "Performances (%)"
        ' The performance block is the text between these two headings, so the volatility heading
        ' both ends this block and starts the risk block below.
        SearchText_endFigures = "Volatilité (%)"

        Dim FiguresTable As String
        Dim FiguresTable_var As String

        FiguresTable = ExtractString(Morn_rawData, SearchText_startFigures, SearchText_endFigures)
        ' Keeps the second <tr> row of the block; its cells 1 to 6 are read in order below.
        FiguresTable_var = ExtractStringOccurrence(FiguresTable, "<tr>", 2, "</tr>")

        Dim StrCell As String
        ' Cell 1 goes to Perf2yAgo, 2 to Perf1yAgo, 3 to PerfYTD, 4 to CumPerf1y, 5 to CumPerf3y
        ' and 6 to CumPerf5y.
        StrCell = ExtractStringOccurrence(FiguresTable_var, "<td nowrap align=", 1, "</td>")

        ' Only a cell containing a font tag is parsed; one without it is stored as 0, so a blank
        ' cell and a real zero look alike.
        If InStr(StrCell, "<font color=") > 0 Then

            StrCell = ExtractStringOccurrence(StrCell, "<font color=", 1, "/font>")

            ' The number is the text between the first > and the next <, and a + sign is removed
            ' before the numeric test and conversion.
            StrCell = ExtractString(StrCell, ">", "<")
            StrCell = Replace(StrCell, "+", "")

            If IsNumeric(StrCell) = False Then
                SicavOnlineFundFigures.Perf2yAgo = 0

            Else
                ' FixDecimalPoint and the division by 100 turn a percent into a fraction: a cell
                ' that converts to 12.5 is stored as 0.125.
                SicavOnlineFundFigures.Perf2yAgo = CDbl(FixDecimalPoint(StrCell)) / 100

            End If
        Else
            SicavOnlineFundFigures.Perf2yAgo = 0
        End If

        ' Second cell, parsed with the same font-tag steps as the first.
        StrCell = ExtractStringOccurrence(FiguresTable_var, "<td nowrap align=", 2, "</td>")

        If InStr(StrCell, "<font color=") > 0 Then

            StrCell = ExtractStringOccurrence(StrCell, "<font color=", 1, "/font>")

            StrCell = ExtractString(StrCell, ">", "<")
            StrCell = Replace(StrCell, "+", "")

            If IsNumeric(StrCell) = False Then
                SicavOnlineFundFigures.Perf1yAgo = 0

            Else
                SicavOnlineFundFigures.Perf1yAgo = CDbl(FixDecimalPoint(StrCell)) / 100

            End If
        Else
            SicavOnlineFundFigures.Perf1yAgo = 0
        End If


        ' Third cell; a non-numeric value such as a dash is stored as 0.
        StrCell = ExtractStringOccurrence(FiguresTable_var, "<td nowrap align=", 3, "</td>")

        If InStr(StrCell, "<font color=") > 0 Then

            StrCell = ExtractStringOccurrence(StrCell, "<font color=", 1, "/font>")

            StrCell = ExtractString(StrCell, ">", "<")
            StrCell = Replace(StrCell, "+", "")

            If IsNumeric(StrCell) = False Then
                SicavOnlineFundFigures.PerfYTD = 0

            Else
                SicavOnlineFundFigures.PerfYTD = CDbl(FixDecimalPoint(StrCell)) / 100

            End If
        Else
            SicavOnlineFundFigures.PerfYTD = 0
        End If

        ' From this cell on the values are cumulative returns; CumPerf1y is also the numerator of
        ' Ret_Vol_ratio_1y.
        StrCell = ExtractStringOccurrence(FiguresTable_var, "<td nowrap align=", 4, "</td>")

        If InStr(StrCell, "<font color=") > 0 Then

            StrCell = ExtractStringOccurrence(StrCell, "<font color=", 1, "/font>")

            StrCell = ExtractString(StrCell, ">", "<")
            StrCell = Replace(StrCell, "+", "")

            If IsNumeric(StrCell) = False Then
                SicavOnlineFundFigures.CumPerf1y = 0

            Else
                SicavOnlineFundFigures.CumPerf1y = CDbl(FixDecimalPoint(StrCell)) / 100

            End If
        Else
            SicavOnlineFundFigures.CumPerf1y = 0
        End If

        ' Fifth cell, later divided by Sigma3y for the 3-year ratio.
        StrCell = ExtractStringOccurrence(FiguresTable_var, "<td nowrap align=", 5, "</td>")

        If InStr(StrCell, "<font color=") > 0 Then

            StrCell = ExtractStringOccurrence(StrCell, "<font color=", 1, "/font>")

            StrCell = ExtractString(StrCell, ">", "<")
            StrCell = Replace(StrCell, "+", "")

            If IsNumeric(StrCell) = False Then
                SicavOnlineFundFigures.CumPerf3y = 0

            Else
                SicavOnlineFundFigures.CumPerf3y = CDbl(FixDecimalPoint(StrCell)) / 100

            End If
        Else
            SicavOnlineFundFigures.CumPerf3y = 0
        End If

        ' Sixth and last cell read from the row, later divided by Sigma5y.
        StrCell = ExtractStringOccurrence(FiguresTable_var, "<td nowrap align=", 6, "</td>")

        If InStr(StrCell, "<font color=") > 0 Then

            StrCell = ExtractStringOccurrence(StrCell, "<font color=", 1, "/font>")

            StrCell = ExtractString(StrCell, ">", "<")
            StrCell = Replace(StrCell, "+", "")

            If IsNumeric(StrCell) = False Then
                SicavOnlineFundFigures.CumPerf5y = 0

            Else
                SicavOnlineFundFigures.CumPerf5y = CDbl(FixDecimalPoint(StrCell)) / 100

            End If
        Else
            SicavOnlineFundFigures.CumPerf5y = 0
        End If

        'Risk Figures

        SearchText_startFigures = "Volatilité (%)"
        ' The risk block runs from the volatility heading to the first </table> after it.
        SearchText_endFigures = "</table>" ' the table with mstar rank and rating

        FiguresTable = ExtractString(Morn_rawData, SearchText_startFigures, SearchText_endFigures)
        ' Here the first row of the block is used, not the second as in the performance block.
        FiguresTable_var = ExtractStringOccurrence(FiguresTable, "<tr>", 1, "</tr>")

        ' Cells 1 to 3 map to Sigma1y, Sigma3y and Sigma5y. There is no font-tag test here;
        ' instead CleanNonNumeric runs on the text between > and < before the numeric test.
        StrCell = ExtractStringOccurrence(FiguresTable_var, "<td nowrap align", 1, "/td>")
        StrCell = ExtractString(StrCell, ">", "<")
        StrCell = CleanNonNumeric(StrCell)

        ' An unreadable volatility becomes 0, which in turn forces the matching ratio to 0.
        If IsNumeric(StrCell) = False Then
            SicavOnlineFundFigures.Sigma1y = 0

        Else
            SicavOnlineFundFigures.Sigma1y = CDbl(FixDecimalPoint(StrCell)) / 100

        End If

        ' Second risk cell, handled like the first.
        StrCell = ExtractStringOccurrence(FiguresTable_var, "<td nowrap align", 2, "/td>")
        StrCell = ExtractString(StrCell, ">", "<")
        StrCell = CleanNonNumeric(StrCell)

        If IsNumeric(StrCell) = False Then
            SicavOnlineFundFigures.Sigma3y = 0

        Else
            SicavOnlineFundFigures.Sigma3y = CDbl(FixDecimalPoint(StrCell)) / 100

        End If

        ' Third risk cell, handled like the first.
        StrCell = ExtractStringOccurrence(FiguresTable_var, "<td nowrap align", 3, "/td>")
        StrCell = ExtractString(StrCell, ">", "<")
        StrCell = CleanNonNumeric(StrCell)

        If IsNumeric(StrCell) = False Then
            SicavOnlineFundFigures.Sigma5y = 0

        Else
            SicavOnlineFundFigures.Sigma5y = CDbl(FixDecimalPoint(StrCell)) / 100

        End If

        'Return / Risk ratio 1y, 3y and 5y
        SicavOnlineFundFigures.Ret_Vol_ratio_1y = If(SicavOnlineFundFigures.Sigma1y = 0, 0.0, SicavOnlineFundFigures.CumPerf1y / SicavOnlineFundFigures.Sigma1y)
        ' Each ratio is the cumulative return divided by the volatility over the same span. For
        ' example, CumPerf3y 0.12 and Sigma3y 0.08 give 1.5. A volatility left at 0 above gives
        ' a ratio of 0, like any other figure that cannot be read.
        SicavOnlineFundFigures.Ret_Vol_ratio_3y = If(SicavOnlineFundFigures.Sigma3y = 0, 0.0, SicavOnlineFundFigures.CumPerf3y / SicavOnlineFundFigures.Sigma3y)
        ' Must come after both CumPerf5y and Sigma5y are set; placed earlier, the guard would see
        ' Sigma5y still at 0 and return 0.
        SicavOnlineFundFigures.Ret_Vol_ratio_5y = If(SicavOnlineFundFigures.Sigma5y = 0, 0.0, SicavOnlineFundFigures.CumPerf5y / SicavOnlineFundFigures.Sigma5y)


    End Function


End Module
