Imports System.Math
Imports EvteRio.Windows.iGridLib

Partial Module WebFunctions

    ''' <summary>
    ''' Blends a fund's maturity allocation into one figure by multiplying each of the eight PCT_
    ''' bucket shares by a factor and summing. The row of factors comes from the band that AVG_CPN
    ''' falls in. The result is not divided by the allocation total, so it is on the same scale as
    ''' the PCT_ fields. Shares summing to 1 give a weighted average of the factors, and shares
    ''' summing to 100 give a figure 100 times larger.
    ''' </summary>
    Public Function AvgDuration(ByVal dati As Fund) As Double
        ' Starts at zero and is returned as is when no band matches, so a fund with negative or
        ' NaN AVG_CPN yields 0 rather than an error.
        Dim ris As Double = 0
        With dati
            ' The bands share their end points (0.01, 0.02, … 0.1), and ElseIf takes the first
            ' match. A boundary value such as exactly 0.01 therefore uses the lower band's
            ' factors, and 0 itself lands here.
            If .AVG_CPN >= 0 AndAlso .AVG_CPN <= 0.01 Then
                ' Within every band the factors grow from the shortest bucket (PCT_1_3) to the
                ' longest (PCT_oltre30), so shifting weight toward longer buckets always raises
                ' the result.
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.99
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.94
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 5.85
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 8.15
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 11.7
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 16.06
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 22.24
                ' The open-ended bucket has its own fixed factor like the others, so holdings
                ' beyond 30 are not scaled by their actual maturity.
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 26.0
            ' For the same bucket, factors shrink from one band to the next as AVG_CPN rises. The
            ' change is small for the short buckets (1.99 to 1.98) and large for the long ones
            ' (26.0 to 22.84).
            ElseIf .AVG_CPN >= 0.01 AndAlso .AVG_CPN <= 0.02 Then
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.98
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.88
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 5.71
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 7.83
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 11.1
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 14.81
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 19.91
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 22.84
            ' Example: AVG_CPN = 0.025 fails the first two tests and matches here. With PCT_5_7 =
            ' 0.5, PCT_7_10 = 0.5 and every other bucket 0, the result is 0.5 × 5.58 + 0.5 × 7.52
            ' = 2.79 + 3.76 = 6.55.
            ElseIf .AVG_CPN >= 0.02 AndAlso .AVG_CPN <= 0.03 Then
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.97
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.83
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 5.58
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 7.52
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 10.47
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 13.7
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 17.93
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 20.19
            ElseIf .AVG_CPN >= 0.03 AndAlso .AVG_CPN <= 0.04 Then
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.96
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.77
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 5.45
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 7.25
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 9.92
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 12.73
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 16.25
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 17.98
            ElseIf .AVG_CPN >= 0.04 AndAlso .AVG_CPN <= 0.05 Then
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.95
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.72
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 5.33
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 6.99
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 9.42
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 11.87
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 14.8
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 16.14
            ElseIf .AVG_CPN >= 0.05 AndAlso .AVG_CPN <= 0.06 Then
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.94
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.67
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 5.21
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 6.74
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 8.96
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 11.1
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 13.55
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 14.59
            ElseIf .AVG_CPN >= 0.06 AndAlso .AVG_CPN <= 0.07 Then
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.93
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.62
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 5.1
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 6.52
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 8.54
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 10.42
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 12.47
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 13.28
            ElseIf .AVG_CPN >= 0.07 AndAlso .AVG_CPN <= 0.08 Then
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.92
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.58
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 4.99
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 6.3
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 8.15
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 9.81
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 11.53
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 12.16
            ElseIf .AVG_CPN >= 0.08 AndAlso .AVG_CPN <= 0.09 Then
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.92
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.53
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 4.89
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 6.1
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 7.8
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 9.26
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 10.71
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 11.2
            ' This is the last closed band, so an AVG_CPN of exactly 0.1 uses these factors and
            ' not the open-ended row below.
            ElseIf .AVG_CPN >= 0.09 AndAlso .AVG_CPN <= 0.1 Then
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.91
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.48
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 4.79
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 5.92
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 7.47
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 8.76
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 9.98
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 10.37
            ' The strict > means 0.1 never reaches here, and any larger AVG_CPN, however high,
            ' reuses this single row. The result stops changing with the coupon above 0.1.
            ElseIf .AVG_CPN > 0.1 Then
                ' Between bands the factor for a given bucket never increases. The shortest bucket
                ' falls only from 1.99 to 1.9 across all eleven rows, while the longest falls from
                ' 26.0 to 9.25.
                ris = ris + .MATURITY_ALLOCATION.PCT_1_3 * 1.9
                ris = ris + .MATURITY_ALLOCATION.PCT_3_5 * 3.44
                ris = ris + .MATURITY_ALLOCATION.PCT_5_7 * 4.68
                ris = ris + .MATURITY_ALLOCATION.PCT_7_10 * 5.7
                ris = ris + .MATURITY_ALLOCATION.PCT_10_15 * 7.08
                ris = ris + .MATURITY_ALLOCATION.PCT_15_20 * 8.15
                ris = ris + .MATURITY_ALLOCATION.PCT_20_30 * 9.04
                ' Every matched branch adds exactly one term per bucket. A bucket whose share is 0
                ' contributes nothing, but no field is skipped.
                ris = ris + .MATURITY_ALLOCATION.PCT_oltre30 * 9.25
            End If
        End With
        ' The sum is not rounded or clamped, so a share that is negative or outside the expected
        ' range passes straight into the result.
        Return ris
    End Function

End Module
