' Rescales the percentage breakdowns of a Fund so that each group of weights, held as fractions of
' 1, adds up to exactly 1. The single public function in this partial module works through seven
' groups in turn: asset class, sector, region, market cap, rating, coupon and maturity. For each
' group it sums the buckets and computes the gap to 1. In six groups the gap goes to the largest
' bucket, while in the rating group it always goes to NR. The groups share two scratch variables
' that are reset at each group's start, so no group depends on another's result, and a fund whose
' GenericError holds the no-data text is returned unchanged.
Imports System.Web
Imports Newtonsoft
Imports System.Data.SqlClient
Imports HtmlAgilityPack
Imports System.Windows.Forms.DataVisualization.Charting

Partial Module WebFunctions

#Region "Common Web Functions"
    ''' <summary>
    ''' Takes the fund and returns the same parameter with its weight fields updated, so callers
    ''' should use the returned value. Within each group the gap is placed once, on the first tested
    ''' field that equals the group's maximum.
    ''' </summary>
    Public Function FixPercentValues(ByVal Sicav As Fund) As Fund
        ' An exact match on this text skips every group, so such a fund comes back with whatever
        ' weights it had, including totals that are not 1. Any other value of GenericError,
        ' whatever its content, runs the Else branch.
        If Sicav.GenericError = "No SicavOnline" Then
            'No SicavOnline
        Else

            ' Scratch values reused by every group below: the running total and the signed gap.
            ' Each group resets both before summing; without the reset of SumPercentBucket one
            ' group's total would carry into the next.
            Dim SumPercentBucket As Double = 0
            Dim MissingPct As Double = 0

            '-----------------------------------------------------------------------------------------------
            'ASSET ALLOCATION
            SumPercentBucket = 0
            MissingPct = 0
            ' A bucket added to this group must go into this sum, into the array below and into
            ' the If chain together. Left out of the sum it would distort the gap, and left out of
            ' the array it would not count when the largest weight is found.
            SumPercentBucket += Sicav.CLASS_ALLOCATION.BondWgh
            SumPercentBucket += Sicav.CLASS_ALLOCATION.CashWgh
            SumPercentBucket += Sicav.CLASS_ALLOCATION.EquityWgh
            SumPercentBucket += Sicav.CLASS_ALLOCATION.OtherWgh
            ' Positive when the buckets fall short of 100% and negative when they overshoot; 0.30
            ' + 0.05 + 0.60 + 0.03 = 0.98 gives a gap of 0.02, so equity at 0.60 becomes 0.62.
            MissingPct = 1 - SumPercentBucket

            ' Double is a value type, so the array holds copies of the four weights; sorting it
            ' reorders only the copies and leaves the fund's fields where they are.
            Dim Objarray5 As Double() = {Sicav.CLASS_ALLOCATION.BondWgh, Sicav.CLASS_ALLOCATION.CashWgh, Sicav.CLASS_ALLOCATION.EquityWgh, _
                 Sicav.CLASS_ALLOCATION.OtherWgh}
            ' An ascending sort leaves the largest weight in the last slot, which is the only
            ' element the tests below read.
            Array.Sort(Objarray5)
            ' Each field is compared by exact equality with the maximum, which works because the
            ' array holds the very same Double values. A field changes only inside its own test,
            ' so an earlier update does not affect later comparisons. The first field equal to the
            ' maximum takes the whole gap and clears MissingPct, so buckets tied for the largest
            ' weight do not each receive it. In the example, equity 0.50 is the largest and
            ' becomes 0.51, bringing the total to 1.00.
            If Sicav.CLASS_ALLOCATION.BondWgh = Objarray5(Objarray5.Length - 1) Then
                ' When the total overshoots, MissingPct is negative and this addition lowers the
                ' bucket; a total of 1.02 with BondWgh at 0.60 as the largest leaves it at 0.58.
                Sicav.CLASS_ALLOCATION.BondWgh += MissingPct
                MissingPct = 0
            End If
            If Sicav.CLASS_ALLOCATION.CashWgh = Objarray5(Objarray5.Length - 1) Then
                Sicav.CLASS_ALLOCATION.CashWgh += MissingPct
                MissingPct = 0
            End If
            If Sicav.CLASS_ALLOCATION.EquityWgh = Objarray5(Objarray5.Length - 1) Then
                Sicav.CLASS_ALLOCATION.EquityWgh += MissingPct
                MissingPct = 0
            End If
            If Sicav.CLASS_ALLOCATION.OtherWgh = Objarray5(Objarray5.Length - 1) Then
                Sicav.CLASS_ALLOCATION.OtherWgh += MissingPct
                MissingPct = 0
            End If

            '-----------------------------------------------------------------------------------------------
            'SECTOR ALLOCATION
            SumPercentBucket = 0
            MissingPct = 0
            ' Eleven sector buckets. With every one at zero the total is 0, the gap is the full 1,
            ' the maximum is 0, and CICLICI_WGH, tested first, receives all of it.
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.CICLICI_WGH
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.DIFENSIVI_WGH
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.ENERGIA_WGH
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.FINANZIARI_WGH
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.IMMOBILIARI_WGH
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.INDUSTRIALI_WGH
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.SANITA_WGH
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.TECNOLOGICI_WGH
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.TELCOM_WGH
            SumPercentBucket += Sicav.SECTOR_ALLOCATION.UTILITIES_WGH

            ' Same signed gap as the asset group; a sector total of 0.97 leaves 0.03 for the
            ' heaviest sector.
            MissingPct = 1 - SumPercentBucket

            ' The array must list the same eleven fields that were summed; otherwise the maximum
            ' it yields could belong to a bucket outside the sum, or miss the true largest one.
            Dim Objarray As Double() = {Sicav.SECTOR_ALLOCATION.CICLICI_WGH, Sicav.SECTOR_ALLOCATION.DIFENSIVI_WGH, Sicav.SECTOR_ALLOCATION.ENERGIA_WGH, _
                                         Sicav.SECTOR_ALLOCATION.FINANZIARI_WGH, Sicav.SECTOR_ALLOCATION.IMMOBILIARI_WGH, Sicav.SECTOR_ALLOCATION.INDUSTRIALI_WGH, _
                                         Sicav.SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH, Sicav.SECTOR_ALLOCATION.SANITA_WGH, Sicav.SECTOR_ALLOCATION.TECNOLOGICI_WGH, Sicav.SECTOR_ALLOCATION.TELCOM_WGH, Sicav.SECTOR_ALLOCATION.UTILITIES_WGH}

            Array.Sort(Objarray)
            ' The order of these tests settles ties: if FINANZIARI_WGH and TECNOLOGICI_WGH both
            ' hold 0.20 as the largest and the total is 0.97, FINANZIARI_WGH becomes 0.23 because
            ' it is tested earlier, and TECNOLOGICI_WGH stays at 0.20 since MissingPct is then 0.
            If Sicav.SECTOR_ALLOCATION.CICLICI_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.CICLICI_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.SECTOR_ALLOCATION.DIFENSIVI_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.DIFENSIVI_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.SECTOR_ALLOCATION.ENERGIA_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.ENERGIA_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.SECTOR_ALLOCATION.FINANZIARI_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.FINANZIARI_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.SECTOR_ALLOCATION.IMMOBILIARI_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.IMMOBILIARI_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.SECTOR_ALLOCATION.INDUSTRIALI_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.INDUSTRIALI_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.SECTOR_ALLOCATION.SANITA_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.SANITA_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.SECTOR_ALLOCATION.TECNOLOGICI_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.TECNOLOGICI_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.SECTOR_ALLOCATION.TELCOM_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.TELCOM_WGH += MissingPct
                MissingPct = 0
            End If

            ' Reaching this test with MissingPct still unchanged means no earlier sector equalled
            ' the maximum, so UTILITIES_WGH holds it and takes the gap.
            If Sicav.SECTOR_ALLOCATION.UTILITIES_WGH = Objarray(Objarray.Length - 1) Then
                Sicav.SECTOR_ALLOCATION.UTILITIES_WGH += MissingPct
                MissingPct = 0
            End If

            '-----------------------------------------------------------------------------------------------
            'GEOGRAPHICAL ALLOCATION
            SumPercentBucket = 0
            MissingPct = 0
            ' Thirteen regional buckets handled the same way; a total of 1.01 with USA_WGH at 0.40
            ' as the largest gives a gap of -0.01 and leaves USA_WGH at 0.39.
            SumPercentBucket += Sicav.GEO_ALLOCATION.AFRICA_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.ASIA_DM_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.ASIA_EM_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.AUSTRALASIA_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.CANADA_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.EUROZONA_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.EU_EM_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.EU_ExEUR_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.JAPAN_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.LATAM_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.MIDDLE_EAST_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.UK_WGH
            SumPercentBucket += Sicav.GEO_ALLOCATION.USA_WGH
            ' The weights are summed in a fixed order in Double arithmetic and the gap is added to
            ' one bucket, so the new total equals 1 up to rounding, not necessarily bit for bit.
            MissingPct = 1 - SumPercentBucket

            Dim Objarray2 As Double() = {Sicav.GEO_ALLOCATION.AFRICA_WGH, Sicav.GEO_ALLOCATION.ASIA_DM_WGH, Sicav.GEO_ALLOCATION.ASIA_EM_WGH, _
                                     Sicav.GEO_ALLOCATION.AUSTRALASIA_WGH, Sicav.GEO_ALLOCATION.CANADA_WGH, Sicav.GEO_ALLOCATION.EUROZONA_WGH, _
                                     Sicav.GEO_ALLOCATION.EU_EM_WGH, Sicav.GEO_ALLOCATION.EU_ExEUR_WGH, Sicav.GEO_ALLOCATION.JAPAN_WGH, _
                                     Sicav.GEO_ALLOCATION.LATAM_WGH, Sicav.GEO_ALLOCATION.MIDDLE_EAST_WGH, Sicav.GEO_ALLOCATION.UK_WGH, Sicav.GEO_ALLOCATION.USA_WGH}

            ' Sorting Objarray2 does not reorder the fund's regions; only the largest value, now
            ' last, is compared against each field.
            Array.Sort(Objarray2)
            If Sicav.GEO_ALLOCATION.AFRICA_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.AFRICA_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.ASIA_DM_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.ASIA_DM_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.ASIA_EM_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.ASIA_EM_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.AUSTRALASIA_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.AUSTRALASIA_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.CANADA_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.CANADA_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.EUROZONA_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.EUROZONA_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.EU_EM_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.EU_EM_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.EU_ExEUR_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.EU_ExEUR_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.JAPAN_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.JAPAN_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.LATAM_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.LATAM_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.MIDDLE_EAST_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.MIDDLE_EAST_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.UK_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.UK_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.GEO_ALLOCATION.USA_WGH = Objarray2(Objarray2.Length - 1) Then
                Sicav.GEO_ALLOCATION.USA_WGH += MissingPct
                MissingPct = 0
            End If

            '-----------------------------------------------------------------------------------------------
            'MARKET CAP
            SumPercentBucket = 0
            MissingPct = 0
            ' Five market-cap buckets; an empty breakdown with all five at zero ends with BIG_WGH
            ' at 1 and the rest at 0, because BIG_WGH is the first field tested against the zero
            ' maximum.
            SumPercentBucket += Sicav.MKT_CAP.BIG_WGH
            SumPercentBucket += Sicav.MKT_CAP.GIANT_WGH
            SumPercentBucket += Sicav.MKT_CAP.MEDIUM_WGH
            SumPercentBucket += Sicav.MKT_CAP.MICRO_WGH
            SumPercentBucket += Sicav.MKT_CAP.SMALL_WGH
            MissingPct = 1 - SumPercentBucket

            Dim Objarray3 As Double() = {Sicav.MKT_CAP.BIG_WGH, Sicav.MKT_CAP.GIANT_WGH, Sicav.MKT_CAP.MEDIUM_WGH, _
                                         Sicav.MKT_CAP.MICRO_WGH, Sicav.MKT_CAP.SMALL_WGH}

            Array.Sort(Objarray3)
            If Sicav.MKT_CAP.BIG_WGH = Objarray3(Objarray3.Length - 1) Then
                Sicav.MKT_CAP.BIG_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.MKT_CAP.GIANT_WGH = Objarray3(Objarray3.Length - 1) Then
                Sicav.MKT_CAP.GIANT_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.MKT_CAP.MEDIUM_WGH = Objarray3(Objarray3.Length - 1) Then
                Sicav.MKT_CAP.MEDIUM_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.MKT_CAP.MICRO_WGH = Objarray3(Objarray3.Length - 1) Then
                Sicav.MKT_CAP.MICRO_WGH += MissingPct
                MissingPct = 0
            End If

            If Sicav.MKT_CAP.SMALL_WGH = Objarray3(Objarray3.Length - 1) Then
                Sicav.MKT_CAP.SMALL_WGH += MissingPct
                MissingPct = 0
            End If

            '-----------------------------------------------------------------------------------------------
            'RATING ALLOCATION
            SumPercentBucket = 0
            MissingPct = 0
            ' Eight rating buckets including NR; NR is part of the total, so its own value counts
            ' when the gap is measured.
            SumPercentBucket += Sicav.RTG_ALLOCATION.A
            SumPercentBucket += Sicav.RTG_ALLOCATION.AA
            SumPercentBucket += Sicav.RTG_ALLOCATION.AAA
            SumPercentBucket += Sicav.RTG_ALLOCATION.B
            SumPercentBucket += Sicav.RTG_ALLOCATION.BB
            SumPercentBucket += Sicav.RTG_ALLOCATION.BBB
            SumPercentBucket += Sicav.RTG_ALLOCATION.B_minus
            SumPercentBucket += Sicav.RTG_ALLOCATION.NR
            ' The sign is reversed compared with the other groups: MissingPct here is the excess
            ' over 1, so it is negative for a shortfall, e.g. a total of 0.96 gives -0.04.
            MissingPct = SumPercentBucket - 1

            ' Matches only when the total is exactly 0; a small nonzero total such as 0.01 gives
            ' -0.99 and skips this branch, leaving the rated buckets as they are.
            If MissingPct = -1 Then

                ' The -1 values are written after the total has been taken, so they never enter
                ' any sum in this function.
                Sicav.RTG_ALLOCATION.A = -1
                Sicav.RTG_ALLOCATION.AA = -1
                Sicav.RTG_ALLOCATION.AAA = -1
                Sicav.RTG_ALLOCATION.B = -1
                Sicav.RTG_ALLOCATION.BB = -1
                Sicav.RTG_ALLOCATION.BBB = -1
                Sicav.RTG_ALLOCATION.B_minus = -1

            End If
            ' The rating gap always goes to NR and never to the largest bucket. Subtracting
            ' MissingPct adds a shortfall and takes off an excess, so a total of 0.97 gives
            ' NR += 0.03 and 1.03 gives NR -= 0.03. With no data, NR ends at 1 while every rated
            ' bucket holds -1.
            Sicav.RTG_ALLOCATION.NR -= MissingPct

            '-----------------------------------------------------------------------------------------------
            'COUPON
            SumPercentBucket = 0
            MissingPct = 0
            ' Twenty-one coupon buckets, summed in the same order in which they appear in the
            ' array below.
            SumPercentBucket += Sicav.CPN_ALLOCATION.da0a05
            SumPercentBucket += Sicav.CPN_ALLOCATION.da05a1
            SumPercentBucket += Sicav.CPN_ALLOCATION.da1a15
            SumPercentBucket += Sicav.CPN_ALLOCATION.da15a20
            SumPercentBucket += Sicav.CPN_ALLOCATION.da20a25
            SumPercentBucket += Sicav.CPN_ALLOCATION.da25a30
            SumPercentBucket += Sicav.CPN_ALLOCATION.da30a35
            SumPercentBucket += Sicav.CPN_ALLOCATION.da35a40
            SumPercentBucket += Sicav.CPN_ALLOCATION.da40a45
            SumPercentBucket += Sicav.CPN_ALLOCATION.da45a50
            SumPercentBucket += Sicav.CPN_ALLOCATION.da50a55
            SumPercentBucket += Sicav.CPN_ALLOCATION.da55a60
            SumPercentBucket += Sicav.CPN_ALLOCATION.da60a65
            SumPercentBucket += Sicav.CPN_ALLOCATION.da65a70
            SumPercentBucket += Sicav.CPN_ALLOCATION.da70a75
            SumPercentBucket += Sicav.CPN_ALLOCATION.da75a80
            SumPercentBucket += Sicav.CPN_ALLOCATION.da80a85
            SumPercentBucket += Sicav.CPN_ALLOCATION.da85a90
            SumPercentBucket += Sicav.CPN_ALLOCATION.da90a95
            SumPercentBucket += Sicav.CPN_ALLOCATION.da95a10
            SumPercentBucket += Sicav.CPN_ALLOCATION.Oltre10
            ' A coupon total of 0.995 with da30a35 at 0.30 as the largest leaves a gap of 0.005,
            ' and da30a35 becomes 0.305.
            MissingPct = 1 - SumPercentBucket

            ' The array lists the same 21 fields as the sum; adding a coupon band means updating
            ' the sum, this array and the If chain together.
            Dim Objarray4 As Double() = {Sicav.CPN_ALLOCATION.da0a05, Sicav.CPN_ALLOCATION.da05a1, Sicav.CPN_ALLOCATION.da1a15, _
                                         Sicav.CPN_ALLOCATION.da15a20, Sicav.CPN_ALLOCATION.da20a25, Sicav.CPN_ALLOCATION.da25a30, _
                                         Sicav.CPN_ALLOCATION.da30a35, Sicav.CPN_ALLOCATION.da35a40, Sicav.CPN_ALLOCATION.da40a45, _
                                         Sicav.CPN_ALLOCATION.da45a50, Sicav.CPN_ALLOCATION.da50a55, Sicav.CPN_ALLOCATION.da55a60, _
                                         Sicav.CPN_ALLOCATION.da60a65, Sicav.CPN_ALLOCATION.da65a70, Sicav.CPN_ALLOCATION.da70a75, _
                                         Sicav.CPN_ALLOCATION.da75a80, Sicav.CPN_ALLOCATION.da80a85, Sicav.CPN_ALLOCATION.da85a90, _
                                         Sicav.CPN_ALLOCATION.da90a95, Sicav.CPN_ALLOCATION.da95a10, Sicav.CPN_ALLOCATION.Oltre10}

            Array.Sort(Objarray4)
            If Sicav.CPN_ALLOCATION.da0a05 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da0a05 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da05a1 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da05a1 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da1a15 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da1a15 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da15a20 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da15a20 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da20a25 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da20a25 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da25a30 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da25a30 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da30a35 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da30a35 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da35a40 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da35a40 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da40a45 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da40a45 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da45a50 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da45a50 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da50a55 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da50a55 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da55a60 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da55a60 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da60a65 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da60a65 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da65a70 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da65a70 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da70a75 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da70a75 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da75a80 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da75a80 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da80a85 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da80a85 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da85a90 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da85a90 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da90a95 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da90a95 += MissingPct
                MissingPct = 0
            End If

            If Sicav.CPN_ALLOCATION.da95a10 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.da95a10 += MissingPct
                MissingPct = 0
            End If

            ' Oltre10 is tested last, so it takes the gap only when no earlier band ties it for
            ' the largest weight.
            If Sicav.CPN_ALLOCATION.Oltre10 = Objarray4(Objarray4.Length - 1) Then
                Sicav.CPN_ALLOCATION.Oltre10 += MissingPct
                MissingPct = 0
            End If

            '-----------------------------------------------------------------------------------------------
            'MATURITY
            SumPercentBucket = 0
            MissingPct = 0
            ' Eight maturity buckets; the gap is applied as in the other groups, with a tie going
            ' to the bucket tested first.
            SumPercentBucket += Sicav.MATURITY_ALLOCATION.PCT_1_3
            SumPercentBucket += Sicav.MATURITY_ALLOCATION.PCT_3_5
            SumPercentBucket += Sicav.MATURITY_ALLOCATION.PCT_5_7
            SumPercentBucket += Sicav.MATURITY_ALLOCATION.PCT_7_10
            SumPercentBucket += Sicav.MATURITY_ALLOCATION.PCT_10_15
            SumPercentBucket += Sicav.MATURITY_ALLOCATION.PCT_15_20
            SumPercentBucket += Sicav.MATURITY_ALLOCATION.PCT_20_30
            SumPercentBucket += Sicav.MATURITY_ALLOCATION.PCT_oltre30
            ' A total of 0.90 with PCT_3_5 and PCT_7_10 both at 0.25 as the largest gives a gap of
            ' 0.10; PCT_3_5, tested earlier, becomes 0.35 and PCT_7_10 stays at 0.25.
            MissingPct = 1 - SumPercentBucket

            Dim Objarray7 As Double() = {Sicav.MATURITY_ALLOCATION.PCT_1_3, Sicav.MATURITY_ALLOCATION.PCT_3_5, Sicav.MATURITY_ALLOCATION.PCT_5_7,
                                         Sicav.MATURITY_ALLOCATION.PCT_7_10, Sicav.MATURITY_ALLOCATION.PCT_10_15, Sicav.MATURITY_ALLOCATION.PCT_15_20,
                                         Sicav.MATURITY_ALLOCATION.PCT_20_30, Sicav.MATURITY_ALLOCATION.PCT_oltre30}

            Array.Sort(Objarray7)
            If Sicav.MATURITY_ALLOCATION.PCT_1_3 = Objarray7(Objarray7.Length - 1) Then
                Sicav.MATURITY_ALLOCATION.PCT_1_3 += MissingPct
                MissingPct = 0
            End If

            If Sicav.MATURITY_ALLOCATION.PCT_3_5 = Objarray7(Objarray7.Length - 1) Then
                Sicav.MATURITY_ALLOCATION.PCT_3_5 += MissingPct
                MissingPct = 0
            End If

            If Sicav.MATURITY_ALLOCATION.PCT_5_7 = Objarray7(Objarray7.Length - 1) Then
                Sicav.MATURITY_ALLOCATION.PCT_5_7 += MissingPct
                MissingPct = 0
            End If

            If Sicav.MATURITY_ALLOCATION.PCT_7_10 = Objarray7(Objarray7.Length - 1) Then
                Sicav.MATURITY_ALLOCATION.PCT_7_10 += MissingPct
                MissingPct = 0
            End If

            If Sicav.MATURITY_ALLOCATION.PCT_10_15 = Objarray7(Objarray7.Length - 1) Then
                Sicav.MATURITY_ALLOCATION.PCT_10_15 += MissingPct
                MissingPct = 0
            End If

            If Sicav.MATURITY_ALLOCATION.PCT_15_20 = Objarray7(Objarray7.Length - 1) Then
                Sicav.MATURITY_ALLOCATION.PCT_15_20 += MissingPct
                MissingPct = 0
            End If

            If Sicav.MATURITY_ALLOCATION.PCT_20_30 = Objarray7(Objarray7.Length - 1) Then
                Sicav.MATURITY_ALLOCATION.PCT_20_30 += MissingPct
                MissingPct = 0
            End If

            ' Last maturity test; MissingPct is not read after it, so its final value does not
            ' matter.
            If Sicav.MATURITY_ALLOCATION.PCT_oltre30 = Objarray7(Objarray7.Length - 1) Then
                Sicav.MATURITY_ALLOCATION.PCT_oltre30 += MissingPct
                MissingPct = 0
            End If

        End If
        ' Both branches reach this return: a skipped fund comes back as received, any other with
        ' its seven groups adjusted.
        Return Sicav
    End Function

#End Region

End Module
