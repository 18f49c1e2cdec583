Imports GALTELIN._0.PublicStructures
Imports GALTELIN._0.PublicFunctions
Imports GALTELIN._0.PcaFunctions
Imports System.IO
Imports System.Math

''' <summary>
''' Frontier search, horizon scaling, VaR and shortfall estimates, and client suitability tests.
''' Weights are fractions, and returns and sigmas are fractions unless a comment says percent.
''' </summary>
Module PortfolioFunctions

    ''' <summary>
    ''' Rescales a return linearly by the ratio of periods per year. Example: a 9-month return of 6
    ''' becomes 6 * (4/3) / 1 = 8 over 12 months.
    ''' </summary>
    Public Function ReturnBaseChanged(StartReturn As Double, StartBase As String, EndBase As String) As Double
        ' Both factors are periods per year, so StartBase over EndBase is the number of start
        ' periods that fit in one end period. Moving from a year to a shorter base divides
        ' instead: a 12-month 8 moved to "1m" gives 8 * (1/12) = 0.667, which is how Suitability
        ' brings an annual return down to a VaR horizon. A token that GetFreqFactor does not
        ' recognize counts as annual on either side.
        Return StartReturn * (GetFreqFactor(StartBase) / GetFreqFactor(EndBase))
    End Function

    ''' <summary>
    ''' Square-root-of-time scaling for independent periods. Example: a weekly sigma of 2 becomes 2
    ''' * sqrt(52) = 14.42 over 12 months.
    ''' </summary>
    Function SigmaBasedChangedIID(SigmaStart As Double, StartFreq As String, EndFreq As String) As Double
        ' Factors are periods per year: "1w" is 52 and "12m" is 1, so their ratio, 52, is the
        ' number of start periods inside one target period.
        Dim FreqFactor1 As Double = GetFreqFactor(StartFreq)
        Dim FreqFactor2 As Double = GetFreqFactor(EndFreq)

        ' Variance adds over independent periods, so sigma grows with the square root of the
        ' period ratio. The same call shrinks sigma when the target is shorter. Example: an annual
        ' 0.1442 moved to "1w" gives 0.1442 * sqrt(1/52) = 0.02. Suitability uses exactly this
        ' step before it rescales to each profile's horizon.
        Return SigmaStart * Sqrt(FreqFactor1 / FreqFactor2)

    End Function

    ''' <summary>
    ''' Scales a one-week sigma to the horizon Freq1 under AR(1) autocorrelation. The square bracket
    ''' is the variance ratio of a sum of M correlated weekly steps: M + 2 * sum over k = 1..M-1 of
    ''' (M-k)*rho^k, written in closed form.
    ''' </summary>
    Public Function SigmaScalingAR(Sigma1w As Double, Freq1 As String, AutoCorr As Double) As Double

        ' M is the number of weeks in the target horizon. Example: "3m" has factor 4, so 52/4 = 13
        ' weeks. "1w" gives M = 1 and a factor of exactly 1 for any rho.
        Dim M As Double = Math.Round(GetFreqFactor("1w") / GetFreqFactor(Freq1), 0)

        ' rho is kept strictly inside (-1, 1). At rho = 1 the term (1 - AutoCorr)^2 would be zero
        ' and the division would fail.
        If AutoCorr = 0 Then AutoCorr = 0.0001
        If AutoCorr >= 1 Then AutoCorr = 0.99999
        ' For a negative rho the powers rho^k alternate in sign and the bracket falls below M.
        ' Check with M = 2 and rho = -0.5: the bracket is 2 + 2*(-0.5) = 1, so the two-week sigma
        ' equals the one-week sigma instead of growing by sqrt(2).
        If AutoCorr <= -1 Then AutoCorr = -0.9999999

        ' Worked value: M = 13 with rho near 0 gives a factor close to sqrt(13) = 3.606. Check
        ' with M = 2: the bracket reduces to 2 + 2*rho.
        Dim SigmaScaleFactorAR As Double = (M + 2 * (AutoCorr / ((1 - AutoCorr) ^ 2)) * ((M - 1) * (1 - AutoCorr) - AutoCorr * (1 - AutoCorr ^ (M - 1)))) ^ 0.5

        ' M is rounded to whole weeks before it enters the formula. Example: "5m" has factor 12/5
        ' = 2.4, so 52/2.4 = 21.67 rounds to 22 weeks. A token GetFreqFactor does not know has
        ' factor 1, which makes M = 52, a one-year horizon.
        Return Sigma1w * SigmaScaleFactorAR

    End Function

    ''' <summary>
    ''' Periods per year for a horizon token such as "3w", "5m" or "1y". Matching is exact and case
    ''' sensitive. Unknown or empty tokens fall back to 1, which means annual.
    ''' </summary>
    Function GetFreqFactor(ByVal Freq As String) As Double

        ' OutValue starts at the annual value, and only an exact match below replaces it. Tokens
        ' with spaces or capitals, such as "1 week" or "3M", therefore stay at 1.
        Dim OutValue As Double = 1

        ' The checks are separate Ifs with no ElseIf, so every one runs on each call. The tokens
        ' are all distinct, so at most one of them assigns. Weeks stop at "52w" and months at
        ' "12m"; "53w", "13m" or "2y" keep the default 1.
        If Freq = "1w" Then OutValue = 52
        If Freq = "2w" Then OutValue = 26
        If Freq = "3w" Then OutValue = 52 / 3
        ' Week factors are 52/n and month factors 12/m, so a week token and a month token agree
        ' only when those ratios match: "13w" gives 4, the same as "3m", and "26w" gives 2, the
        ' same as "6m". Other pairs, such as "4w" and "1m", differ slightly (13 against 12).
        If Freq = "4w" Then OutValue = 52 / 4
        If Freq = "5w" Then OutValue = 52 / 5
        If Freq = "6w" Then OutValue = 52 / 6
        If Freq = "7w" Then OutValue = 52 / 7
        If Freq = "8w" Then OutValue = 52 / 8
        If Freq = "9w" Then OutValue = 52 / 9
        If Freq = "10w" Then OutValue = 52 / 10
        If Freq = "11w" Then OutValue = 52 / 11
        If Freq = "12w" Then OutValue = 52 / 12
        If Freq = "13w" Then OutValue = 52 / 13
        If Freq = "14w" Then OutValue = 52 / 14
        If Freq = "15w" Then OutValue = 52 / 15
        If Freq = "16w" Then OutValue = 52 / 16
        If Freq = "17w" Then OutValue = 52 / 17
        If Freq = "18w" Then OutValue = 52 / 18
        If Freq = "19w" Then OutValue = 52 / 19
        If Freq = "20w" Then OutValue = 52 / 20
        If Freq = "21w" Then OutValue = 52 / 21
        If Freq = "22w" Then OutValue = 52 / 22
        If Freq = "23w" Then OutValue = 52 / 23
        If Freq = "24w" Then OutValue = 52 / 24
        If Freq = "25w" Then OutValue = 52 / 25
        If Freq = "26w" Then OutValue = 52 / 26
        If Freq = "27w" Then OutValue = 52 / 27
        If Freq = "28w" Then OutValue = 52 / 28
        If Freq = "29w" Then OutValue = 52 / 29
        If Freq = "30w" Then OutValue = 52 / 30
        If Freq = "31w" Then OutValue = 52 / 31
        If Freq = "32w" Then OutValue = 52 / 32
        If Freq = "33w" Then OutValue = 52 / 33
        If Freq = "34w" Then OutValue = 52 / 34
        If Freq = "35w" Then OutValue = 52 / 35
        If Freq = "36w" Then OutValue = 52 / 36
        If Freq = "37w" Then OutValue = 52 / 37
        If Freq = "38w" Then OutValue = 52 / 38
        If Freq = "39w" Then OutValue = 52 / 39
        If Freq = "40w" Then OutValue = 52 / 40
        If Freq = "41w" Then OutValue = 52 / 41
        If Freq = "42w" Then OutValue = 52 / 42
        If Freq = "43w" Then OutValue = 52 / 43
        If Freq = "44w" Then OutValue = 52 / 44
        If Freq = "45w" Then OutValue = 52 / 45
        If Freq = "46w" Then OutValue = 52 / 46
        If Freq = "47w" Then OutValue = 52 / 47
        If Freq = "48w" Then OutValue = 52 / 48
        If Freq = "49w" Then OutValue = 52 / 49
        If Freq = "50w" Then OutValue = 52 / 50
        If Freq = "51w" Then OutValue = 52 / 51
        ' "52w" yields 1, the same factor as "12m" and "1y", so all three name a one-year horizon.
        If Freq = "52w" Then OutValue = 52 / 52
        If Freq = "1m" Then OutValue = 12
        If Freq = "2m" Then OutValue = 6
        ' "3m" means 4 periods per year. SigmaScalingAR turns it into 52/4 = 13 weeks, and
        ' SigmaBasedChangedIID scales a weekly sigma by sqrt(52/4) = 3.606.
        If Freq = "3m" Then OutValue = 4
        If Freq = "4m" Then OutValue = 3
        If Freq = "5m" Then OutValue = 12 / 5
        If Freq = "6m" Then OutValue = 2
        If Freq = "7m" Then OutValue = 12 / 7
        If Freq = "8m" Then OutValue = 1.5
        ' "9m" is 4/3. ReturnBaseChanged multiplies a nine-month figure by (4/3)/1 to reach twelve
        ' months, the conversion Suitability and EvaluateRiskSources apply to ExpRet9m.
        If Freq = "9m" Then OutValue = 4 / 3
        If Freq = "10m" Then OutValue = 1.2
        If Freq = "11m" Then OutValue = 12 / 11
        ' "12m" and "1y" both mean one period per year.
        If Freq = "12m" Then OutValue = 1
        If Freq = "1y" Then OutValue = 1

        ' Every token maps to a positive factor, and the default is 1, so callers that divide by
        ' this result can never divide by zero.
        GetFreqFactor = OutValue

    End Function

    ''' <summary>
    ''' Portfolio return is sum of w_i*r_i and volatility is sqrt(w' Sigma w), with w_i = leverage *
    ''' sign * weight. CovMatr must be n x n in the same asset order as ListOfAssets.
    ''' </summary>
    Public Function PortOpt(CovMatr As Double(,), ListOfAssets As AssetAllocation()) As MarkowOpt

        ' Only AssetList, ExpRet12m and ExpVol12m are set below. Any other field of the returned
        ' value keeps its default.
        Dim Allocation As MarkowOpt
        ' Clone gives the result its own array, separate from the caller's.
        Allocation.AssetList = ListOfAssets.Clone

        ' Weights is an n x 1 column, so mTran gives a 1 x n row. That row times CovMatr is 1 x n,
        ' and multiplying by the column again gives the 1 x 1 quadratic form w' Sigma w.
        Dim Weights(0 To ListOfAssets.Length - 1, 0 To 0) As Double
        Dim Output1(,) As Double, VarOutput(,) As Double

        ' Asset i of ListOfAssets is paired with row and column i of CovMatr purely by position;
        ' no market code is compared here, so the caller must build both in the same order.
        For i = 0 To ListOfAssets.Length - 1
            ' WghSigns and Leverage scale the raw weight. The return and the volatility both use
            ' the resulting effective weight.
            Weights(i, 0) = ListOfAssets(i).Leverage * ListOfAssets(i).WghSigns * ListOfAssets(i).WghValues
        Next

        Allocation.ExpRet12m = 0
        For i = 0 To ListOfAssets.Length - 1
            ' Example: effective weights 0.6 and 0.4 with returns 0.05 and 0.08 give 0.03 + 0.032
            ' = 0.062. A leverage of 2 on the second asset doubles its effective weight and raises
            ' its term to 0.064.
            Allocation.ExpRet12m = Allocation.ExpRet12m + Weights(i, 0) * ListOfAssets(i).ExpRet12m
        Next

        ' If CovMatr is not positive semidefinite, this product can be negative and Sqrt below
        ' returns NaN. Callers check the eigenvalues first for that reason.
        Output1 = MatrMult(mTran(Weights), CovMatr)
        VarOutput = MatrMult(Output1, Weights)
        ' Only element (0,0) exists in the product. Example: sigmas 0.1 and 0.2, rho 0.5, weights
        ' 0.6 and 0.4 give variance 0.36*0.01 + 0.16*0.04 + 2*0.6*0.4*0.5*0.1*0.2 = 0.0036 +
        ' 0.0064 + 0.0048 = 0.0148, so the volatility is 0.1217.
        Allocation.ExpVol12m = Sqrt(VarOutput(0, 0))

        Return Allocation

    End Function

    Public Function MarginalRisk(PtfSigma As Double, AssetSigma As Double, AllSigmas() As Double, Weights() As Double, AssetRhos() As Double) As Double

        PtfSigma = 0.0194975

        AssetSigma = 0.065
        AllSigmas(1) = 0.045
        AllSigmas(2) = 0.052
        AllSigmas(3) = 0.065
        AllSigmas(4) = 0.028
        AllSigmas(5) = 0.0315

        Weights(1) = 0.2
        Weights(2) = 0.15
        Weights(3) = 0.15
        Weights(4) = 0.3
        Weights(5) = 0.2

        AssetRhos(1) = 0.403166360874637
        AssetRhos(2) = 0.552844637978546
        AssetRhos(3) = 1.0#
        AssetRhos(4) = -0.676153026055095
        AssetRhos(5) = -0.528395457671248

        Dim StepOne As Double = 0
        For i = 1 To 5
            ' Each term w_i * sigma_i * sigma_a * rho_ia is the covariance between weighted
            ' position i and the asset whose sigma is AssetSigma. Summed over the positions, it is
            ' that asset's covariance with the whole portfolio.
            StepOne = StepOne + Weights(i) * AllSigmas(i) * AssetSigma * AssetRhos(i)
        Next

        ' Dividing that covariance by the portfolio sigma gives the change in portfolio sigma per
        ' unit change in the asset's weight, since the derivative of sqrt(w' Sigma w) with respect
        ' to w_a is (Sigma w)_a divided by sigma_p.
        Dim MarginalRiskValue As Double = (1 / PtfSigma) * StepOne

    End Function

    ''' <summary>
    ''' Parametric VaR: rendimento * Affidabilita - z * DevSt, where z is the standard normal
    ''' quantile for Confidenza. The result is in the same units as the inputs. Example: return 2,
    ''' sigma 5, 95% gives 2 - 1.6449*5 = -6.22.
    ''' </summary>
    Function GetVar(ByVal rendimento As Double, ByVal DevSt As Double, ByVal Confidenza As Double, ByVal Affidabilita As Double) As Double

        ' The floor runs before the percent conversion. An input of 95 passes the floor unchanged
        ' and then becomes 0.95.
        If Confidenza < 0.75 Then Confidenza = 0.75
        ' Example: 0.5 is lifted to 0.75 and gets 0.6745. A percent such as 50 is not below 0.75,
        ' so it passes the floor untouched, becomes 0.50 here and then finds no row in the table.
        If Confidenza > 1 Then Confidenza = Confidenza / 100
        ' Levels are matched after rounding to whole percent. Any rounded level with no row below,
        ' such as 1.00, leaves coeff at 0, so the VaR equals the scaled return.
        Confidenza = Math.Round(Confidenza, 2)

        Dim coeffConfidenza As Double

        ' The rows are upper standard normal quantiles for one-sided levels 0.75 to 0.99. They are
        ' the same values as the 0.75 to 0.99 rows of InvNormSt, so the two functions agree
        ' wherever both have a row.
        If Confidenza = 0.75 Then coeffConfidenza = 0.6745
        If Confidenza = 0.76 Then coeffConfidenza = 0.7063
        If Confidenza = 0.77 Then coeffConfidenza = 0.7388
        If Confidenza = 0.78 Then coeffConfidenza = 0.7722
        If Confidenza = 0.79 Then coeffConfidenza = 0.8064
        If Confidenza = 0.8 Then coeffConfidenza = 0.8416
        If Confidenza = 0.81 Then coeffConfidenza = 0.8779
        If Confidenza = 0.82 Then coeffConfidenza = 0.9154
        If Confidenza = 0.83 Then coeffConfidenza = 0.9542
        If Confidenza = 0.84 Then coeffConfidenza = 0.9945
        If Confidenza = 0.85 Then coeffConfidenza = 1.0364
        If Confidenza = 0.86 Then coeffConfidenza = 1.0803
        If Confidenza = 0.87 Then coeffConfidenza = 1.1264
        If Confidenza = 0.88 Then coeffConfidenza = 1.175
        If Confidenza = 0.89 Then coeffConfidenza = 1.2265
        If Confidenza = 0.9 Then coeffConfidenza = 1.2816
        If Confidenza = 0.91 Then coeffConfidenza = 1.3408
        If Confidenza = 0.92 Then coeffConfidenza = 1.4051
        If Confidenza = 0.93 Then coeffConfidenza = 1.4758
        If Confidenza = 0.94 Then coeffConfidenza = 1.5548
        If Confidenza = 0.95 Then coeffConfidenza = 1.6449
        If Confidenza = 0.96 Then coeffConfidenza = 1.7507
        If Confidenza = 0.97 Then coeffConfidenza = 1.8808
        If Confidenza = 0.98 Then coeffConfidenza = 2.0537
        If Confidenza = 0.99 Then coeffConfidenza = 2.3263

        Dim var As Double

        ' Affidabilita scales only the return; Suitability always passes 1. The coefficient is
        ' positive wherever a row matched, so a higher confidence gives a lower result. Example:
        ' return 2, sigma 5 at 0.99 gives 2 - 2.3263*5 = -9.63, against -6.22 at 0.95.
        var = rendimento * Affidabilita - coeffConfidenza * DevSt

        ' A negative result is a loss at the chosen confidence. Suitability compares it with the
        ' negated VarMax, so a larger loss shows up as a more negative number.
        Return var

    End Function

    ''' <summary>
    ''' Converts a count of periods into years. Example: 6 "months" gives 0.5.
    ''' </summary>
    Function SFyearFrac(ByVal NumPeriodi As Integer, ByVal DurataPeriodo As String) As Object

        ' The / operator always divides in floating point, so the Integer count does not truncate.
        ' Example: 3 "weeks" gives 3/52 = 0.0577, not 0. The value comes back boxed as Object.
        Return NumPeriodi / SFdenom(DurataPeriodo)

    End Function

    ''' <summary>
    ''' Case-sensitive unit names. Any other text counts as years. The result is typed As Object and
    ''' is converted when divided.
    ''' </summary>
    Function SFdenom(ByVal frequenza As String) As Object

        Dim result As Object = 1
        ' Only these exact lower-case plurals match. "week" or "Weeks" falls through to 1, so a
        ' count of 4 in such a unit would be read as 4 years.
        If frequenza = "weeks" Then result = 52
        If frequenza = "months" Then result = 12
        If frequenza = "years" Then result = 1

        ' The result is a boxed whole number, 52, 12 or 1. Callers divide an Integer by it with /,
        ' so no integer division takes place.
        Return result

    End Function

    ''' <summary>
    ''' Probability that the compounded return over the horizon falls below yMinRet under a normal
    ''' model. Example: yMinRet 0, yExpRet 0.05, ySigma 0.10, 12 months gives t = 1 and z = -0.5, so
    ''' about 0.3085.
    ''' </summary>
    Function SFprob(ByVal yMinRet As Double, ByVal yExpRet As Double, ByVal ySigma As Double, ByVal NumPeriodi As Integer, ByVal DurataPeriodo As String) As Double

        Dim rMinRet As Double
        Dim rExpRet As Double
        Dim rSigma As Double
        ' This is the same year fraction SFyearFrac computes. Example: 18 "months" gives 1.5, and
        ' 2 "weeks" gives 0.0385.
        Dim rYearFrac As Double = NumPeriodi / SFdenom(DurataPeriodo)

        ' Annual rates are compounded to the horizon, not scaled linearly.
        rMinRet = (1 + yMinRet) ^ rYearFrac - 1
        ' Example: yExpRet 0.05 over 6 months gives 1.05^0.5 - 1 = 0.0247, just under the linear
        ' 0.025. Over 24 months it gives 1.1025 - 1 = 0.1025, above the linear 0.10.
        rExpRet = (1 + yExpRet) ^ rYearFrac - 1
        ' Zero periods or a zero ySigma make rSigma 0, so the z-score below is infinite or NaN.
        rSigma = ySigma * Sqrt(rYearFrac)

        ' The z-score counts how many horizon sigmas the floor lies from the expected return, and
        ' CumNormDist turns it into a probability. A yMinRet above yExpRet gives a positive z and
        ' so a probability above 0.5.
        SFprob = CumNormDist((rMinRet - rExpRet) / rSigma)

    End Function

    ''' <summary>
    ''' Return level that the horizon return falls below with probability SFprob, using rMinRet as
    ''' the centre. Inside this function SFprob is the parameter, not the function of that name.
    ''' </summary>
    Function SFminRet(ByVal yMinRet As Double, ByVal SFprob As Double, ByVal ySigma As Double, ByVal NumPeriodi As Integer, ByVal DurataPeriodo As String) As Double

        Dim rMinRet As Double
        Dim rSigma As Double
        ' Zero periods give a year fraction of 0. Then rSigma is 0 and rMinRet is (1 + y)^0 - 1 =
        ' 0, so the result is 0.
        Dim rYearFrac As Double = NumPeriodi / SFdenom(DurataPeriodo)

        rMinRet = (1 + yMinRet) ^ rYearFrac - 1
        ' Example: yMinRet 0.02, ySigma 0.10, 24 months, SFprob 0.95. rMinRet = 1.02^2 - 1 =
        ' 0.0404 and rSigma = 0.10 * sqrt(2) = 0.1414. The lookup of 1 - 0.95 = 0.05 gives
        ' -1.6449, so the result is 0.0404 - 0.2326 = -0.1922.
        rSigma = ySigma * Sqrt(rYearFrac)

        ' InvNormSt only covers 0.05 to 0.99 after rounding. An SFprob above 0.95 gets coefficient
        ' 0 and returns rMinRet.
        SFminRet = rSigma * (InvNormSt(1 - SFprob)) + rMinRet

    End Function

    ''' <summary>
    ''' Polynomial approximation of the standard normal cumulative distribution.
    ''' </summary>
    Function CumNormDist(ByVal valore As Double) As Double

        ' All nine names are Double, because in VB.NET an As clause applies to every name listed
        ' before it.
        Dim p, b1, b2, b3, b4, b5, t, funzioneErrore, t1 As Double

        Dim x As Double = valore

        b1 = 0.31938153
        b2 = -0.356563782
        b3 = 1.781477937
        b4 = -1.821255978
        b5 = 1.330274429
        ' p is pi to nine decimals and enters only the density factor 1/sqrt(2*pi).
        p = 3.141592654
        t1 = Abs(x)
        ' t lies in (0, 1] for any input and falls toward 0 as |x| grows. The fifth-degree
        ' polynomial in t, times the normal density at |x|, approximates the upper tail 1 -
        ' Phi(|x|), which the next line subtracts from 1.
        t = 1 / (1 + 0.2316419 * t1)
        ' Worked value: x = 0 gives t = 1. The b terms sum to 1.2533, and times 1/sqrt(2*pi) =
        ' 0.39894 that is 0.5000, so the result is 0.5.
        funzioneErrore = 1 - 1 / Sqrt(2 * p) * Exp(-t1 ^ 2 / 2) * (((b1 * t + b2 * t ^ 2 + b3 * t ^ 3 + b4 * t ^ 4 + b5 * t ^ 5)))

        ' The polynomial is evaluated on |x|, and Phi(-x) = 1 - Phi(x) gives the negative side.
        If x < 0 Then
            ' Example: x = -1 gives about 0.8413 before this line and 0.1587 after it, the same
            ' pair as Phi(1) and its complement.
            funzioneErrore = 1 - funzioneErrore
        End If

        ' For large |x| the Exp factor underflows toward 0, so the result settles at 1 for large
        ' positive input and at 0 for large negative input instead of overflowing.
        CumNormDist = funzioneErrore

    End Function

    ''' <summary>
    ''' Standard normal quantile read from a table at whole-percent levels from 0.05 to 0.99.
    ''' </summary>
    Function InvNormSt(ByVal confidenza As Double) As Double

        ' Rounding picks the row. Example: 0.951 is looked up as 0.95.
        confidenza = Math.Round(confidenza, 2)
        ' Math.Round rounds half to even by default, so an exact midpoint such as 0.125 is read as
        ' 0.12, not 0.13.
        Dim coeff As Double

        ' Any rounded level outside 0.05 to 0.99 keeps coeff at 0, the median.
        If confidenza = 0.05 Then coeff = -1.6449
        ' The table is antisymmetric about 0.5: each row below 0.5 is minus the row at 1 minus its
        ' level. So 0.06 gives -1.5548 and 0.94 gives 1.5548.
        If confidenza = 0.06 Then coeff = -1.5548
        If confidenza = 0.07 Then coeff = -1.4758
        If confidenza = 0.08 Then coeff = -1.4051
        If confidenza = 0.09 Then coeff = -1.3408
        If confidenza = 0.1 Then coeff = -1.2816
        If confidenza = 0.11 Then coeff = -1.2265
        If confidenza = 0.12 Then coeff = -1.175
        If confidenza = 0.13 Then coeff = -1.1264
        If confidenza = 0.14 Then coeff = -1.0803
        If confidenza = 0.15 Then coeff = -1.0364
        If confidenza = 0.16 Then coeff = -0.9945
        If confidenza = 0.17 Then coeff = -0.9542
        If confidenza = 0.18 Then coeff = -0.9154
        If confidenza = 0.19 Then coeff = -0.8779
        If confidenza = 0.2 Then coeff = -0.8416
        If confidenza = 0.21 Then coeff = -0.8064
        If confidenza = 0.22 Then coeff = -0.7722
        If confidenza = 0.23 Then coeff = -0.7388
        If confidenza = 0.24 Then coeff = -0.7063
        If confidenza = 0.25 Then coeff = -0.6745
        If confidenza = 0.26 Then coeff = -0.6433
        If confidenza = 0.27 Then coeff = -0.6128
        If confidenza = 0.28 Then coeff = -0.5828
        If confidenza = 0.29 Then coeff = -0.5534
        If confidenza = 0.3 Then coeff = -0.5244
        If confidenza = 0.31 Then coeff = -0.4959
        If confidenza = 0.32 Then coeff = -0.4677
        If confidenza = 0.33 Then coeff = -0.4399
        If confidenza = 0.34 Then coeff = -0.4125
        If confidenza = 0.35 Then coeff = -0.3853
        If confidenza = 0.36 Then coeff = -0.3585
        If confidenza = 0.37 Then coeff = -0.3319
        If confidenza = 0.38 Then coeff = -0.3055
        If confidenza = 0.39 Then coeff = -0.2793
        If confidenza = 0.4 Then coeff = -0.2533
        If confidenza = 0.41 Then coeff = -0.2275
        If confidenza = 0.42 Then coeff = -0.2019
        If confidenza = 0.43 Then coeff = -0.1764
        If confidenza = 0.44 Then coeff = -0.151
        If confidenza = 0.45 Then coeff = -0.1257
        If confidenza = 0.46 Then coeff = -0.1004
        If confidenza = 0.47 Then coeff = -0.0753
        If confidenza = 0.48 Then coeff = -0.0502
        If confidenza = 0.49 Then coeff = -0.0251
        ' The middle row returns 0, which is also what an unmatched level returns. A result of 0
        ' therefore cannot tell 0.50 apart from an out-of-range input.
        If confidenza = 0.5 Then coeff = 0
        If confidenza = 0.51 Then coeff = 0.0251
        If confidenza = 0.52 Then coeff = 0.0502
        If confidenza = 0.53 Then coeff = 0.0753
        If confidenza = 0.54 Then coeff = 0.1004
        If confidenza = 0.55 Then coeff = 0.1257
        If confidenza = 0.56 Then coeff = 0.151
        If confidenza = 0.57 Then coeff = 0.1764
        If confidenza = 0.58 Then coeff = 0.2019
        If confidenza = 0.59 Then coeff = 0.2275
        If confidenza = 0.6 Then coeff = 0.2533
        If confidenza = 0.61 Then coeff = 0.2793
        If confidenza = 0.62 Then coeff = 0.3055
        If confidenza = 0.63 Then coeff = 0.3319
        If confidenza = 0.64 Then coeff = 0.3585
        If confidenza = 0.65 Then coeff = 0.3853
        If confidenza = 0.66 Then coeff = 0.4125
        If confidenza = 0.67 Then coeff = 0.4399
        If confidenza = 0.68 Then coeff = 0.4677
        If confidenza = 0.69 Then coeff = 0.4959
        If confidenza = 0.7 Then coeff = 0.5244
        If confidenza = 0.71 Then coeff = 0.5534
        If confidenza = 0.72 Then coeff = 0.5828
        If confidenza = 0.73 Then coeff = 0.6128
        If confidenza = 0.74 Then coeff = 0.6433
        If confidenza = 0.75 Then coeff = 0.6745
        If confidenza = 0.76 Then coeff = 0.7063
        If confidenza = 0.77 Then coeff = 0.7388
        If confidenza = 0.78 Then coeff = 0.7722
        If confidenza = 0.79 Then coeff = 0.8064
        If confidenza = 0.8 Then coeff = 0.8416
        If confidenza = 0.81 Then coeff = 0.8779
        If confidenza = 0.82 Then coeff = 0.9154
        If confidenza = 0.83 Then coeff = 0.9542
        If confidenza = 0.84 Then coeff = 0.9945
        If confidenza = 0.85 Then coeff = 1.0364
        If confidenza = 0.86 Then coeff = 1.0803
        If confidenza = 0.87 Then coeff = 1.1264
        If confidenza = 0.88 Then coeff = 1.175
        If confidenza = 0.89 Then coeff = 1.2265
        If confidenza = 0.9 Then coeff = 1.2816
        If confidenza = 0.91 Then coeff = 1.3408
        If confidenza = 0.92 Then coeff = 1.4051
        If confidenza = 0.93 Then coeff = 1.4758
        If confidenza = 0.94 Then coeff = 1.5548
        If confidenza = 0.95 Then coeff = 1.6449
        If confidenza = 0.96 Then coeff = 1.7507
        If confidenza = 0.97 Then coeff = 1.8808
        If confidenza = 0.98 Then coeff = 2.0537
        If confidenza = 0.99 Then coeff = 2.3263

        ' SFminRet passes 1 - SFprob. Example: SFprob 0.9 reads the 0.10 row and gets -1.2816, so
        ' its result lies 1.2816 horizon sigmas below rMinRet.
        InvNormSt = coeff

    End Function

    ''' <summary>
    ''' Builds the efficient frontier by brute-force grid search over long-only weights for 2 to 12
    ''' assets. Within each 0.1-point return bucket it keeps the portfolio with the best
    ''' return/volatility ratio. It returns Nothing with fewer than 2 assets or with no correlation
    ''' file.
    ''' </summary>
    Public Function GetAutoFrontier(ListOfAssets() As MarkowAssetClass) As MarkowOpt()

        ' The settings supply the folder and name of the correlation file read below. They are
        ' loaded once per frontier run.
        Dim UserSet As UserSettings = DataBaseFunctions.GetSavedUserSettings()
        Dim dRes As DialogResult
        ' GetUpperBound(0) + 1 is the asset count. A Nothing array would throw here, before the
        ' size check runs.
        Dim NumOfAssets As Integer = ListOfAssets.GetUpperBound(0) + 1

        ' The grid needs at least one looped asset plus asset 0, which takes the remainder.
        If NumOfAssets < 2 Then
            dRes = MsgBox("You have to select at least 2 markets", MsgBoxStyle.Information, "Sub-allocation not possible")
            ' This return comes before any file is opened, so a single market never touches the
            ' correlation data.
            Return Nothing
        End If

        ' MktRhoPairs holds both orientations of every pair plus the diagonal. MatchRhoCoefficient
        ' therefore runs n^2 times over the whole file, even though the matrix it fills is
        ' symmetric.
        Dim MktRhoPairs(0 To NumOfAssets - 1, 0 To NumOfAssets - 1) As RhoPairs, RFCTfullPath As String, RFCTtext() As String, RFCTrows As Integer
        Dim SingleSav(), SavedRfct() As SavedCorrelations
        Dim SingleRhoPair() As RhoPairs
        Dim i As Integer, j As Integer, k As Integer
        Dim MyRho(,) As Double, MySpecDec As EigenSystem
        Dim LambdaGt As Boolean, MyNewRho(,) As Double
        Dim CovarMatr(,) As Double

        ' The path is joined with "\" and not with Path.Combine, so RfctPath must not end with a
        ' separator. A missing file exits with the default result, Nothing.
        RFCTfullPath = UserSet.RfctPath + "\" + UserSet.RfctFile
        ' FileExists is False for a folder, so a blank RfctFile, which leaves the path ending in
        ' "\", also ends the search here.
        If Not FileIO.FileSystem.FileExists(RFCTfullPath) Then
            dRes = MessageBox.Show("There are no saved correlation data to use", "File .rfct not found", MessageBoxButtons.OK)
            Exit Function
        End If

        ' One correlation pair per line. Each line is parsed on its own by ParseSavedCorr.
        RFCTtext = System.IO.File.ReadAllLines(RFCTfullPath)
        ' An empty file gives 0 rows. The arrays below are then sized 0 To -1, and every pair
        ' falls back to rho = 1.
        RFCTrows = RFCTtext.Count

        ReDim SingleSav(0 To RFCTrows - 1)

        For i = 0 To RFCTrows - 1
            SingleSav(i) = ParseSavedCorr(RFCTtext(i))
        Next

        ReDim SingleRhoPair(0 To RFCTrows - 1)

        For i = 0 To RFCTrows - 1
            ' Only the two codes and rho are carried over. MatchRhoCoefficient needs nothing else
            ' from the saved record.
            SingleRhoPair(i).Mkt1 = SingleSav(i).Mkt1
            SingleRhoPair(i).Mkt2 = SingleSav(i).Mkt2
            SingleRhoPair(i).Rho = SingleSav(i).Rho
        Next

        For i = 0 To NumOfAssets - 1
            For j = 0 To NumOfAssets - 1
                ' The codes come from the caller's Code field. MatchRhoCoefficient compares them
                ' with plain string equality, so they must be spelled exactly as in the .rfct file
                ' for a saved rho to be found.
                MktRhoPairs(i, j).Mkt1 = ListOfAssets(i).Code
                MktRhoPairs(i, j).Mkt2 = ListOfAssets(j).Code
                ' Pairs absent from the file get rho = 1 (see MatchRhoCoefficient). This also
                ' covers the diagonal unless the file lists an asset against itself.
                MktRhoPairs(i, j).Rho = MatchRhoCoefficient(MktRhoPairs(i, j).Mkt1, MktRhoPairs(i, j).Mkt2, SingleRhoPair)
            Next
        Next

        ReDim MyRho(0 To NumOfAssets - 1, 0 To NumOfAssets - 1)

        For i = 0 To NumOfAssets - 1
            For j = 0 To NumOfAssets - 1
                ' MyRho is a plain Double copy of the rho grid, the form SpectralDecomp takes.
                MyRho(i, j) = MktRhoPairs(i, j).Rho
            Next
        Next

        LambdaGt = True

        ' A negative eigenvalue means some weight vector would get a negative variance. Sqrt in
        ' PortOpt would then return NaN.
        MySpecDec = SpectralDecomp(MyRho)

        ' Only the first n eigenvalues are read. A value of exactly 0 passes, so a singular but
        ' positive semidefinite matrix is used unchanged.
        For i = 0 To NumOfAssets - 1
            If MySpecDec.EigenValues(i) < 0 Then LambdaGt = False
        Next

        If Not LambdaGt Then
            ' The pairs are overwritten as well, because the covariance below reads MktRhoPairs
            ' and not MyRho.
            MyRho = FixedCorrMatr(MyRho, MySpecDec)
            For i = 0 To NumOfAssets - 1
                For j = 0 To NumOfAssets - 1
                    MktRhoPairs(i, j).Rho = MyRho(i, j)
                Next
            Next
        End If

        ReDim CovarMatr(0 To NumOfAssets - 1, 0 To NumOfAssets - 1)

        ' Example: sigmas 0.15 and 0.05 with rho -0.3 give an off-diagonal entry of
        ' 0.15*0.05*(-0.3) = -0.00225. The diagonal entry for the first asset is 0.15^2 = 0.0225
        ' when its pair with itself has rho 1.
        For i = 0 To NumOfAssets - 1
            For j = 0 To NumOfAssets - 1
                ' Sigma_ij = sigma_i * sigma_j * rho_ij on the annual figures. Rows and columns
                ' follow the order of ListOfAssets, which PortOpt relies on.
                CovarMatr(i, j) = ListOfAssets(i).Sigma1y * ListOfAssets(j).Sigma1y * MktRhoPairs(i, j).Rho
            Next
        Next

        ' The If lines below cover every count from 2 upward, so the step is always set before any
        ' branch reads it.
        Dim MinAllocStep As Double

        ' The step widens as assets are added to bound the search. With every MinWgh 0 and MaxWgh
        ' 1, the combinations visited are: 2 assets 101, 3 assets 5,151, 4 assets 23,426, 5 assets
        ' 23,751, 6 assets 142,506, 7 assets 8,008, 8 assets 19,448, 9 assets 12,870, 10 assets
        ' 24,310, 11 assets 3,003, 12 assets 4,368.
        If NumOfAssets <= 3 Then MinAllocStep = 0.01
        ' With k = 1/step, the full-range count for n assets is C(k + n - 1, n - 1), the number of
        ' ways to split k steps among n slots. For 4 assets at 0.02, k = 50, so C(53, 3) = 23,426.
        If NumOfAssets = 4 Then MinAllocStep = 0.02
        ' For 5 and 6 assets k = 25, so C(29, 4) = 23,751 and C(30, 5) = 142,506. The sixth asset
        ' multiplies the work by six at the same step.
        If NumOfAssets >= 5 And NumOfAssets <= 6 Then MinAllocStep = 0.04
        ' For 7 and 8 assets k = 10, so C(16, 6) = 8,008 and C(17, 7) = 19,448.
        If NumOfAssets >= 7 And NumOfAssets <= 8 Then MinAllocStep = 0.1
        ' For 9 and 10 assets k = 8, so C(16, 8) = 12,870 and C(17, 9) = 24,310.
        If NumOfAssets >= 9 And NumOfAssets <= 10 Then MinAllocStep = 0.125
        ' With more than 12 assets no grid branch below runs. Every row stays at -1 and the result
        ' is an empty array.
        If NumOfAssets > 10 Then MinAllocStep = 0.2

        Dim count As Integer = 0
        ' Decimal loop variables keep the grid free of binary rounding. The residuals from PesoRes
        ' are Double and are converted on assignment.
        Dim wgh1 As Decimal, wgh2 As Decimal, wgh3 As Decimal, wgh4 As Decimal, wgh5 As Decimal
        Dim wgh6 As Decimal, wgh7 As Decimal, wgh8 As Decimal, wgh9 As Decimal, wgh10 As Decimal
        Dim wgh11 As Decimal, wgh12 As Decimal
        Dim ResWgh0 As Decimal, ResWgh1 As Decimal, ResWgh2 As Decimal, ResWgh3 As Decimal, ResWgh4 As Decimal, ResWgh5 As Decimal
        Dim ResWgh6 As Decimal, ResWgh7 As Decimal, ResWgh8 As Decimal, ResWgh9 As Decimal, ResWgh10 As Decimal

        ' There is one slot per asset, in the order of ListOfAssets and CovarMatr. The grid writes
        ' WghValues and WghSigns into these slots in place, so every candidate is read from this
        ' one shared array.
        Dim ListOfAssetsAllocation(0 To NumOfAssets - 1) As AssetAllocation

        For i = 0 To NumOfAssets - 1
            ListOfAssetsAllocation(i).MktCodes = ListOfAssets(i).Code
            ListOfAssetsAllocation(i).Leverage = ListOfAssets(i).Leverage
            ' Return1y and Sigma1y go into the 12-month fields. PortOpt takes the return from
            ' ExpRet12m but the volatility from CovarMatr, so ExpSigma12m here only travels with
            ' the stored AssetList.
            ListOfAssetsAllocation(i).ExpRet12m = ListOfAssets(i).Return1y
            ListOfAssetsAllocation(i).ExpSigma12m = ListOfAssets(i).Sigma1y
            ListOfAssetsAllocation(i).AssetClass = ListOfAssets(i).AssetClass
            ' The bounds are copied for the stored result. The loops themselves read MinWgh and
            ' MaxWgh from ListOfAssets, not from these slots.
            ListOfAssetsAllocation(i).MinWgh = ListOfAssets(i).MinWgh
            ListOfAssetsAllocation(i).MaxWgh = ListOfAssets(i).MaxWgh
            ListOfAssetsAllocation(i).MktName = ListOfAssets(i).Name
        Next

        Dim AllocWeights(0 To NumOfAssets - 1) As Double
        Dim MySigns(0 To NumOfAssets - 1) As Integer

        For i = 0 To NumOfAssets - 1
            If ListOfAssets(i).ShortEnabled Then MySigns(i) = 1
            If Not ListOfAssets(i).ShortEnabled Then MySigns(i) = 0
        Next

        ' These starting values are replaced by the first asset whose leveraged return lies
        ' between them.
        Dim MinExpRet As Double = 10.0#
        Dim MaxExpRet As Double = -10.0#


        For i = 0 To NumOfAssets - 1
            ' Leverage is multiplied in, as in PortOpt, so the range covers leveraged returns.
            ' Example: returns 0.04 and 0.06 with leverage 1 and 2 give 0.04 and 0.12, so the
            ' range spans 4 to 12 percent once scaled to percent.
            If MinExpRet > (ListOfAssets(i).Return1y * ListOfAssets(i).Leverage) Then MinExpRet = ListOfAssets(i).Return1y * ListOfAssets(i).Leverage
            If MaxExpRet < (ListOfAssets(i).Return1y * ListOfAssets(i).Leverage) Then MaxExpRet = ListOfAssets(i).Return1y * ListOfAssets(i).Leverage
        Next

        ' From here on, MinExpRet and MaxExpRet are in percent, while ExpRet12m stays a fraction.
        ' That is why the comparisons below divide or multiply by 100.
        MinExpRet = RoundDown(MinExpRet * 100)
        MaxExpRet = RoundUp(MaxExpRet * 100)

        ' When the lowest return is negative, the upper end is widened to at least its absolute
        ' value.
        If MinExpRet < 0 Then MaxExpRet = Math.Max(MaxExpRet, Math.Abs(MinExpRet))

        ' Ten rows per percentage point. Example: MinExpRet 2 and MaxExpRet 9 give 70, so rows 0
        ' to 70.
        Dim NumOfRowsOut As Integer = Math.Round((MaxExpRet - MinExpRet) * 10)
        ' Row i stands for a return of MinExpRet + 0.1*i percent. Example: with MinExpRet 2, row
        ' 34 holds returns that round to 5.4 percent.
        Dim OutputData(0 To NumOfRowsOut) As MarkowOpt

        For i = 0 To NumOfRowsOut
            ' Every row starts at the -1 marker so the first candidate for a bucket is stored
            ' unchallenged.
            OutputData(i).ExpRet12m = -1.0#
        Next

        Dim MyStatusArray(0 To NumOfRowsOut, 0 To 52) As String

        ' Grid search scheme shared by every branch below. Asset n-1 drives the outermost loop.
        ' Each inner loop's upper bound is the weight still unallocated, capped at that asset's
        ' MaxWgh. Asset 0 is never looped: it takes the remainder, capped at its MaxWgh. If the
        ' cap leaves the sum below 1, PortfolioValidation rejects the candidate.
        If NumOfAssets = 2 Then
            ' For...Next reads its start, end and step once, on entry. Decimal keeps steps such as
            ' 0.01 exact, so a bound like 0.30 is reached exactly instead of being missed by
            ' drift.
            Dim AllWgh1 As Decimal = ListOfAssets(1).MinWgh, AllWgh2 As Decimal = ListOfAssets(1).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            For wgh2 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(1).WghValues = wgh2
                ' Every slot the grid fills gets sign 1, whatever the asset's ShortEnabled
                ' setting.
                ListOfAssetsAllocation(1).WghSigns = 1
                ' The second argument must equal the number of slots already fixed, counted from
                ' the end of the array. PesoRes only reads those slots, so stale values left in
                ' lower slots from earlier passes do no harm.
                ResWgh0 = PesoRes(ListOfAssetsAllocation, 1)
                ' Example: asset 1 at 0.3 leaves 0.7. If asset 0 has MaxWgh 0.6, the residual
                ' becomes 0.6, the weights sum to 0.9 and PortfolioValidation rejects the pair.
                ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                ' This tests the residual asset 0 receives against its configured minimum. A
                ' negative residual is also caught by PortfolioValidation.
                If ResWgh0 >= ListOfAssets(0).MinWgh Then
                    ListOfAssetsAllocation(0).WghValues = ResWgh0
                    ListOfAssetsAllocation(0).WghSigns = 1
                    ' Besides the sum test, this rejects any negative weight, such as a negative
                    ' residual that a negative MinWgh on asset 0 would let through.
                    If PortfolioValidation(ListOfAssetsAllocation) Then
                        For i = 0 To NumOfAssets - 1
                            AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                        Next
                        ' PortOpt multiplies each weight by leverage and sign before forming the
                        ' return and the quadratic form. The stored ExpRet12m is therefore the
                        ' leveraged portfolio return.
                        Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                        ' The weights are non-negative and sum to 1, so the portfolio return is a
                        ' mix of the leveraged asset returns. It stays between their lowest and
                        ' highest value. This check and the row range keep RowNum inside
                        ' OutputData.
                        If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                            ' Rows are 0.1 percentage-point buckets starting at MinExpRet. The
                            ' Double-to-Integer conversion rounds to the nearest value. Example:
                            ' ExpRet12m 0.05374 gives 5.37, and with MinExpRet 2 that is (5.37 -
                            ' 2) / 0.1 = 33.7, so row 34.
                            Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                            ' -1.0 marks a bucket nobody has filled yet.
                            If OutputData(RowNum).ExpRet12m = -1.0# Then
                                OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                ' PortOpt already cloned ListOfAssetsAllocation, which the loop
                                ' keeps overwriting. Cloning again gives the stored row an array
                                ' of its own instead of sharing TempPortOpt's.
                                OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                            Else
                                Dim CurrRatio As Double, ProposedRatio As Double
                                ' A later candidate with an equal ratio replaces the stored one,
                                ' because the test is >=. A zero volatility makes the ratio
                                ' infinite or NaN.
                                CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                ' Within one bucket the returns differ by less than 0.1 point, so
                                ' for positive returns a higher ratio mostly means a lower
                                ' volatility.
                                ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                ' For a negative return the ratio rises as volatility rises, so
                                ' the riskier candidate is the one kept in such a row. Those rows
                                ' are dropped at the end anyway, because their return is not
                                ' positive.
                                If ProposedRatio >= CurrRatio Then
                                    OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                    OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                    OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ' Three assets: slot 2 is outermost, slot 1 is inner, and slot 0 gets the remainder.
        ' PesoRes counts 1 and then 2 fixed slots.
        If NumOfAssets = 3 Then
            ' AllWgh1 to AllWgh3 are the outer loop's start, end and step for asset 2. AllWgh4 and
            ' AllWgh6 are the inner loop's fixed start and step, and AllWgh5 is its end, set again
            ' on each outer pass.
            Dim AllWgh1 As Decimal = ListOfAssets(2).MinWgh, AllWgh2 As Decimal = ListOfAssets(2).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            Dim AllWgh4 As Decimal = ListOfAssets(1).MinWgh, AllWgh5 As Decimal, AllWgh6 As Decimal = MinAllocStep

            For wgh3 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(2).WghValues = wgh3
                ListOfAssetsAllocation(2).WghSigns = 1
                ' A count of 1 reads only slot 2, so the residual is 1 minus asset 2's weight.
                ' Example: wgh3 0.40 gives 0.60, which is then capped at asset 1's MaxWgh.
                ResWgh1 = PesoRes(ListOfAssetsAllocation, 1)
                ResWgh1 = Math.Min(ListOfAssets(1).MaxWgh, ResWgh1)
                ' The inner loop bound must be set before the inner For starts, since For reads it
                ' only once. If it falls below the inner MinWgh, the inner loop runs zero times.
                AllWgh5 = ResWgh1
                ' Example with every MinWgh 0 and MaxWgh 1: wgh3 0.40 lets wgh2 run from 0.00 to
                ' 0.60, which is 61 candidates, and asset 0 takes 0.60 minus wgh2 each time.
                For wgh2 = AllWgh4 To AllWgh5 Step AllWgh6
                    ListOfAssetsAllocation(1).WghValues = wgh2
                    ListOfAssetsAllocation(1).WghSigns = 1
                    ' A count of 2 reads slots 2 and 1. Example: 0.40 and 0.25 leave 0.35 for
                    ' asset 0.
                    ResWgh0 = PesoRes(ListOfAssetsAllocation, 2)
                    ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                    ' When asset 0's MinWgh exceeds what is left, the candidate is skipped before
                    ' PortfolioValidation runs. Example: wgh3 0.6 and wgh2 0.3 leave 0.1, below a
                    ' MinWgh of 0.2.
                    If ResWgh0 >= ListOfAssets(0).MinWgh Then
                        ListOfAssetsAllocation(0).WghValues = ResWgh0
                        ListOfAssetsAllocation(0).WghSigns = 1
                        If PortfolioValidation(ListOfAssetsAllocation) Then
                            For i = 0 To NumOfAssets - 1
                                AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                            Next
                            Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                            If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                                ' The conversion to Integer rounds a half-way quotient to the even
                                ' number, so a return exactly on the edge between two rows goes to
                                ' whichever of them is even.
                                Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                                If OutputData(RowNum).ExpRet12m = -1.0# Then
                                    OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                    OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                    OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                Else
                                    Dim CurrRatio As Double, ProposedRatio As Double
                                    CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                    ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                    If ProposedRatio >= CurrRatio Then
                                        OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                        OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                        OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If

        ' Four assets, step 0.02: slots 3, 2, 1 are looped and slot 0 gets the remainder. PesoRes
        ' counts 1, 2, 3.
        If NumOfAssets = 4 Then
            ' There are three bound triples, one per looped slot from 3 down to 1. Each holds a
            ' start, an end and a step, in that order.
            Dim AllWgh1 As Decimal = ListOfAssets(3).MinWgh, AllWgh2 As Decimal = ListOfAssets(3).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            Dim AllWgh4 As Decimal = ListOfAssets(2).MinWgh, AllWgh5 As Decimal, AllWgh6 As Decimal = MinAllocStep
            Dim AllWgh7 As Decimal = ListOfAssets(1).MinWgh, AllWgh8 As Decimal, AllWgh9 As Decimal = MinAllocStep

            For wgh4 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(3).WghValues = wgh4
                ListOfAssetsAllocation(3).WghSigns = 1
                ' Each level's residual is taken after its own slot is written. An inner loop's
                ' end therefore reflects the weights of every enclosing loop.
                ResWgh2 = PesoRes(ListOfAssetsAllocation, 1)
                ResWgh2 = Math.Min(ListOfAssets(2).MaxWgh, ResWgh2)
                AllWgh5 = ResWgh2
                For wgh3 = AllWgh4 To AllWgh5 Step AllWgh6
                    ListOfAssetsAllocation(2).WghValues = wgh3
                    ListOfAssetsAllocation(2).WghSigns = 1
                    ResWgh1 = PesoRes(ListOfAssetsAllocation, 2)
                    ResWgh1 = Math.Min(ListOfAssets(1).MaxWgh, ResWgh1)
                    AllWgh8 = ResWgh1
                    ' Example: wgh4 0.20 and wgh3 0.30 leave 0.50, so wgh2 runs 0.00, 0.02, ...,
                    ' 0.50, which is 26 values, and asset 0 receives 0.50 down to 0.
                    For wgh2 = AllWgh7 To AllWgh8 Step AllWgh9
                        ListOfAssetsAllocation(1).WghValues = wgh2
                        ListOfAssetsAllocation(1).WghSigns = 1
                        ' Count 3 reads slots 3, 2 and 1, which all hold this pass's values. Slot
                        ' 0 still holds the last candidate's residual, but it is not read.
                        ResWgh0 = PesoRes(ListOfAssetsAllocation, 3)
                        ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                        If ResWgh0 >= ListOfAssets(0).MinWgh Then
                            ListOfAssetsAllocation(0).WghValues = ResWgh0
                            ListOfAssetsAllocation(0).WghSigns = 1
                            If PortfolioValidation(ListOfAssetsAllocation) Then
                                For i = 0 To NumOfAssets - 1
                                    AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                                Next
                                Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                                If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                                    Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                                    If OutputData(RowNum).ExpRet12m = -1.0# Then
                                        OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                        OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                        OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                    Else
                                        Dim CurrRatio As Double, ProposedRatio As Double
                                        CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                        ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                        If ProposedRatio >= CurrRatio Then
                                            OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                            OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                            OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                Next
            Next
        End If

        ' Five assets, step 0.04: slots 4 to 1 are looped. PesoRes counts rise from 1 to 4 as each
        ' slot is fixed.
        If NumOfAssets = 5 Then
            ' There are four bound triples. Each inner loop starts at that asset's MinWgh, a value
            ' fixed for the whole search, while its end moves with the outer weights.
            Dim AllWgh1 As Decimal = ListOfAssets(4).MinWgh, AllWgh2 As Decimal = ListOfAssets(4).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            Dim AllWgh4 As Decimal = ListOfAssets(3).MinWgh, AllWgh5 As Decimal, AllWgh6 As Decimal = MinAllocStep
            Dim AllWgh7 As Decimal = ListOfAssets(2).MinWgh, AllWgh8 As Decimal, AllWgh9 As Decimal = MinAllocStep
            Dim AllWgh10 As Decimal = ListOfAssets(1).MinWgh, AllWgh11 As Decimal, AllWgh12 As Decimal = MinAllocStep

            For wgh5 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(4).WghValues = wgh5
                ListOfAssetsAllocation(4).WghSigns = 1
                ' Example: with asset 3's MaxWgh 0.4 and wgh5 0.2, the residual 0.8 is capped, so
                ' the next loop ends at 0.4 instead of 0.8.
                ResWgh3 = PesoRes(ListOfAssetsAllocation, 1)
                ResWgh3 = Math.Min(ListOfAssets(3).MaxWgh, ResWgh3)
                AllWgh5 = ResWgh3
                For wgh4 = AllWgh4 To AllWgh5 Step AllWgh6
                    ListOfAssetsAllocation(3).WghValues = wgh4
                    ListOfAssetsAllocation(3).WghSigns = 1
                    ResWgh2 = PesoRes(ListOfAssetsAllocation, 2)
                    ResWgh2 = Math.Min(ListOfAssets(2).MaxWgh, ResWgh2)
                    AllWgh8 = ResWgh2
                    For wgh3 = AllWgh7 To AllWgh8 Step AllWgh9
                        ListOfAssetsAllocation(2).WghValues = wgh3
                        ListOfAssetsAllocation(2).WghSigns = 1
                        ResWgh1 = PesoRes(ListOfAssetsAllocation, 3)
                        ResWgh1 = Math.Min(ListOfAssets(1).MaxWgh, ResWgh1)
                        AllWgh11 = ResWgh1
                        ' Example at step 0.04: wgh5 0.20, wgh4 0.28 and wgh3 0.12 leave 0.40, so
                        ' wgh2 takes 11 values, from 0.00 to 0.40.
                        For wgh2 = AllWgh10 To AllWgh11 Step AllWgh12
                            ListOfAssetsAllocation(1).WghValues = wgh2
                            ListOfAssetsAllocation(1).WghSigns = 1
                            ' Count 4 reads slots 4 to 1. Asset 0 gets whatever they leave, capped
                            ' at its MaxWgh.
                            ResWgh0 = PesoRes(ListOfAssetsAllocation, 4)
                            ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                            If ResWgh0 >= ListOfAssets(0).MinWgh Then
                                ListOfAssetsAllocation(0).WghValues = ResWgh0
                                ListOfAssetsAllocation(0).WghSigns = 1
                                If PortfolioValidation(ListOfAssetsAllocation) Then
                                    For i = 0 To NumOfAssets - 1
                                        AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                                    Next
                                    Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                                    If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                                        Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                                        If OutputData(RowNum).ExpRet12m = -1.0# Then
                                            OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                            OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                            OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                        Else
                                            Dim CurrRatio As Double, ProposedRatio As Double
                                            CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                            ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                            If ProposedRatio >= CurrRatio Then
                                                OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next
                Next
            Next
        End If

        ' Six assets, step 0.04: slots 5 to 1 are looped. PesoRes counts 1 to 5.
        If NumOfAssets = 6 Then
            ' The step 0.04 is shared with five assets, so with full ranges this branch visits six
            ' times as many candidates, 142,506 against 23,751.
            Dim AllWgh1 As Decimal = ListOfAssets(5).MinWgh, AllWgh2 As Decimal = ListOfAssets(5).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            Dim AllWgh4 As Decimal = ListOfAssets(4).MinWgh, AllWgh5 As Decimal, AllWgh6 As Decimal = MinAllocStep
            Dim AllWgh7 As Decimal = ListOfAssets(3).MinWgh, AllWgh8 As Decimal, AllWgh9 As Decimal = MinAllocStep
            Dim AllWgh10 As Decimal = ListOfAssets(2).MinWgh, AllWgh11 As Decimal, AllWgh12 As Decimal = MinAllocStep
            Dim AllWgh13 As Decimal = ListOfAssets(1).MinWgh, AllWgh14 As Decimal, AllWgh15 As Decimal = MinAllocStep

            For wgh6 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(5).WghValues = wgh6
                ListOfAssetsAllocation(5).WghSigns = 1
                ResWgh4 = PesoRes(ListOfAssetsAllocation, 1)
                ResWgh4 = Math.Min(ListOfAssets(4).MaxWgh, ResWgh4)
                AllWgh5 = ResWgh4
                For wgh5 = AllWgh4 To AllWgh5 Step AllWgh6
                    ListOfAssetsAllocation(4).WghValues = wgh5
                    ListOfAssetsAllocation(4).WghSigns = 1
                    ResWgh3 = PesoRes(ListOfAssetsAllocation, 2)
                    ResWgh3 = Math.Min(ListOfAssets(3).MaxWgh, ResWgh3)
                    AllWgh8 = ResWgh3
                    For wgh4 = AllWgh7 To AllWgh8 Step AllWgh9
                        ListOfAssetsAllocation(3).WghValues = wgh4
                        ListOfAssetsAllocation(3).WghSigns = 1
                        ResWgh2 = PesoRes(ListOfAssetsAllocation, 3)
                        ResWgh2 = Math.Min(ListOfAssets(2).MaxWgh, ResWgh2)
                        AllWgh11 = ResWgh2
                        For wgh3 = AllWgh10 To AllWgh11 Step AllWgh12
                            ListOfAssetsAllocation(2).WghValues = wgh3
                            ListOfAssetsAllocation(2).WghSigns = 1
                            ResWgh1 = PesoRes(ListOfAssetsAllocation, 4)
                            ResWgh1 = Math.Min(ListOfAssets(1).MaxWgh, ResWgh1)
                            AllWgh14 = ResWgh1
                            ' There are five nested levels. Each PesoRes call sums every fixed
                            ' slot again from the end, so the deepest call adds five weights.
                            For wgh2 = AllWgh13 To AllWgh14 Step AllWgh15
                                ListOfAssetsAllocation(1).WghValues = wgh2
                                ListOfAssetsAllocation(1).WghSigns = 1
                                ' Count 5 reads slots 5 to 1. Example: 0.2, 0.2, 0.16, 0.12 and
                                ' 0.04 sum to 0.72 and leave 0.28 for asset 0.
                                ResWgh0 = PesoRes(ListOfAssetsAllocation, 5)
                                ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                                If ResWgh0 >= ListOfAssets(0).MinWgh Then
                                    ListOfAssetsAllocation(0).WghValues = ResWgh0
                                    ListOfAssetsAllocation(0).WghSigns = 1
                                    If PortfolioValidation(ListOfAssetsAllocation) Then
                                        For i = 0 To NumOfAssets - 1
                                            AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                                        Next
                                        Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                                        If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                                            Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                                            If OutputData(RowNum).ExpRet12m = -1.0# Then
                                                OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                            Else
                                                Dim CurrRatio As Double, ProposedRatio As Double
                                                CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                                ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                                If ProposedRatio >= CurrRatio Then
                                                    OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                    OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                    OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    Next
                Next
            Next
        End If

        ' Seven assets, step 0.1: slots 6 to 1 are looped. PesoRes counts 1 to 6.
        If NumOfAssets = 7 Then
            ' Step 0.1 gives weights 0.0, 0.1, ..., 1.0. With every MinWgh 0 and MaxWgh 1, each
            ' combination of the six looped weights that sums to at most 1 is visited once.
            Dim AllWgh1 As Decimal = ListOfAssets(6).MinWgh, AllWgh2 As Decimal = ListOfAssets(6).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            Dim AllWgh4 As Decimal = ListOfAssets(5).MinWgh, AllWgh5 As Decimal, AllWgh6 As Decimal = MinAllocStep
            Dim AllWgh7 As Decimal = ListOfAssets(4).MinWgh, AllWgh8 As Decimal, AllWgh9 As Decimal = MinAllocStep
            Dim AllWgh10 As Decimal = ListOfAssets(3).MinWgh, AllWgh11 As Decimal, AllWgh12 As Decimal = MinAllocStep
            Dim AllWgh13 As Decimal = ListOfAssets(2).MinWgh, AllWgh14 As Decimal, AllWgh15 As Decimal = MinAllocStep
            Dim AllWgh16 As Decimal = ListOfAssets(1).MinWgh, AllWgh17 As Decimal, AllWgh18 As Decimal = MinAllocStep

            For wgh7 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(6).WghValues = wgh7
                ListOfAssetsAllocation(6).WghSigns = 1
                ResWgh5 = PesoRes(ListOfAssetsAllocation, 1)
                ResWgh5 = Math.Min(ListOfAssets(5).MaxWgh, ResWgh5)
                AllWgh5 = ResWgh5
                For wgh6 = AllWgh4 To AllWgh5 Step AllWgh6
                    ListOfAssetsAllocation(5).WghValues = wgh6
                    ListOfAssetsAllocation(5).WghSigns = 1
                    ResWgh4 = PesoRes(ListOfAssetsAllocation, 2)
                    ResWgh4 = Math.Min(ListOfAssets(4).MaxWgh, ResWgh4)
                    AllWgh8 = ResWgh4
                    For wgh5 = AllWgh7 To AllWgh8 Step AllWgh9
                        ListOfAssetsAllocation(4).WghValues = wgh5
                        ListOfAssetsAllocation(4).WghSigns = 1
                        ResWgh3 = PesoRes(ListOfAssetsAllocation, 3)
                        ResWgh3 = Math.Min(ListOfAssets(3).MaxWgh, ResWgh3)
                        AllWgh11 = ResWgh3
                        For wgh4 = AllWgh10 To AllWgh11 Step AllWgh12
                            ListOfAssetsAllocation(3).WghValues = wgh4
                            ListOfAssetsAllocation(3).WghSigns = 1
                            ResWgh2 = PesoRes(ListOfAssetsAllocation, 4)
                            ResWgh2 = Math.Min(ListOfAssets(2).MaxWgh, ResWgh2)
                            AllWgh14 = ResWgh2
                            ' A MaxWgh below the step still allows the starting point. With MinWgh
                            ' 0 and a loop end of 0.05, this loop runs once, at 0.
                            For wgh3 = AllWgh13 To AllWgh14 Step AllWgh15
                                ListOfAssetsAllocation(2).WghValues = wgh3
                                ListOfAssetsAllocation(2).WghSigns = 1
                                ResWgh1 = PesoRes(ListOfAssetsAllocation, 5)
                                ResWgh1 = Math.Min(ListOfAssets(1).MaxWgh, ResWgh1)
                                AllWgh17 = ResWgh1
                                ' Example: wgh7 0.3, wgh6 0.2, wgh5 0.1, wgh4 0 and wgh3 0.2 leave
                                ' 0.2 for slots 1 and 0, so wgh2 takes 0.0, 0.1 and 0.2.
                                For wgh2 = AllWgh16 To AllWgh17 Step AllWgh18
                                    ListOfAssetsAllocation(1).WghValues = wgh2
                                    ListOfAssetsAllocation(1).WghSigns = 1
                                    ResWgh0 = PesoRes(ListOfAssetsAllocation, 6)
                                    ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                                    If ResWgh0 >= ListOfAssets(0).MinWgh Then
                                        ListOfAssetsAllocation(0).WghValues = ResWgh0
                                        ListOfAssetsAllocation(0).WghSigns = 1
                                        If PortfolioValidation(ListOfAssetsAllocation) Then
                                            For i = 0 To NumOfAssets - 1
                                                AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                                            Next
                                            Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                                            If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                                                Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                                                If OutputData(RowNum).ExpRet12m = -1.0# Then
                                                    OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                    OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                    OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                Else
                                                    Dim CurrRatio As Double, ProposedRatio As Double
                                                    CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                                    ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                                    If ProposedRatio >= CurrRatio Then
                                                        OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                        OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                        OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        End If

        ' Eight assets, step 0.1: slots 7 to 1 are looped. PesoRes counts 1 to 7.
        If NumOfAssets = 8 Then
            ' This is the same step as for seven assets. The eighth asset raises the full-range
            ' count from 8,008 to 19,448.
            Dim AllWgh1 As Decimal = ListOfAssets(7).MinWgh, AllWgh2 As Decimal = ListOfAssets(7).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            Dim AllWgh4 As Decimal = ListOfAssets(6).MinWgh, AllWgh5 As Decimal, AllWgh6 As Decimal = MinAllocStep
            Dim AllWgh7 As Decimal = ListOfAssets(5).MinWgh, AllWgh8 As Decimal, AllWgh9 As Decimal = MinAllocStep
            Dim AllWgh10 As Decimal = ListOfAssets(4).MinWgh, AllWgh11 As Decimal, AllWgh12 As Decimal = MinAllocStep
            Dim AllWgh13 As Decimal = ListOfAssets(3).MinWgh, AllWgh14 As Decimal, AllWgh15 As Decimal = MinAllocStep
            Dim AllWgh16 As Decimal = ListOfAssets(2).MinWgh, AllWgh17 As Decimal, AllWgh18 As Decimal = MinAllocStep
            Dim AllWgh19 As Decimal = ListOfAssets(1).MinWgh, AllWgh20 As Decimal, AllWgh21 As Decimal = MinAllocStep

            For wgh8 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(7).WghValues = wgh8
                ListOfAssetsAllocation(7).WghSigns = 1
                ResWgh6 = PesoRes(ListOfAssetsAllocation, 1)
                ResWgh6 = Math.Min(ListOfAssets(6).MaxWgh, ResWgh6)
                AllWgh5 = ResWgh6
                For wgh7 = AllWgh4 To AllWgh5 Step AllWgh6
                    ListOfAssetsAllocation(6).WghValues = wgh7
                    ListOfAssetsAllocation(6).WghSigns = 1
                    ResWgh5 = PesoRes(ListOfAssetsAllocation, 2)
                    ResWgh5 = Math.Min(ListOfAssets(5).MaxWgh, ResWgh5)
                    AllWgh8 = ResWgh5
                    For wgh6 = AllWgh7 To AllWgh8 Step AllWgh9
                        ListOfAssetsAllocation(5).WghValues = wgh6
                        ListOfAssetsAllocation(5).WghSigns = 1
                        ResWgh4 = PesoRes(ListOfAssetsAllocation, 3)
                        ResWgh4 = Math.Min(ListOfAssets(4).MaxWgh, ResWgh4)
                        AllWgh11 = ResWgh4
                        For wgh5 = AllWgh10 To AllWgh11 Step AllWgh12
                            ListOfAssetsAllocation(4).WghValues = wgh5
                            ListOfAssetsAllocation(4).WghSigns = 1
                            ResWgh3 = PesoRes(ListOfAssetsAllocation, 4)
                            ResWgh3 = Math.Min(ListOfAssets(3).MaxWgh, ResWgh3)
                            AllWgh14 = ResWgh3
                            For wgh4 = AllWgh13 To AllWgh14 Step AllWgh15
                                ListOfAssetsAllocation(3).WghValues = wgh4
                                ListOfAssetsAllocation(3).WghSigns = 1
                                ResWgh2 = PesoRes(ListOfAssetsAllocation, 5)
                                ResWgh2 = Math.Min(ListOfAssets(2).MaxWgh, ResWgh2)
                                AllWgh17 = ResWgh2
                                For wgh3 = AllWgh16 To AllWgh17 Step AllWgh18
                                    ListOfAssetsAllocation(2).WghValues = wgh3
                                    ListOfAssetsAllocation(2).WghSigns = 1
                                    ResWgh1 = PesoRes(ListOfAssetsAllocation, 6)
                                    ResWgh1 = Math.Min(ListOfAssets(1).MaxWgh, ResWgh1)
                                    AllWgh20 = ResWgh1
                                    ' Example: slots 7 to 2 holding 0.2, 0.1, 0.1, 0.2, 0 and 0.1
                                    ' leave 0.3, so wgh2 takes 0.0 to 0.3 and asset 0 gets 0.3
                                    ' down to 0.
                                    For wgh2 = AllWgh19 To AllWgh20 Step AllWgh21
                                        ListOfAssetsAllocation(1).WghValues = wgh2
                                        ListOfAssetsAllocation(1).WghSigns = 1
                                        ResWgh0 = PesoRes(ListOfAssetsAllocation, 7)
                                        ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                                        If ResWgh0 >= ListOfAssets(0).MinWgh Then
                                            ListOfAssetsAllocation(0).WghValues = ResWgh0
                                            ListOfAssetsAllocation(0).WghSigns = 1
                                            If PortfolioValidation(ListOfAssetsAllocation) Then
                                                For i = 0 To NumOfAssets - 1
                                                    AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                                                Next
                                                Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                                                If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                                                    Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                                                    If OutputData(RowNum).ExpRet12m = -1.0# Then
                                                        OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                        OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                        OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                    Else
                                                        Dim CurrRatio As Double, ProposedRatio As Double
                                                        CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                                        ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                                        If ProposedRatio >= CurrRatio Then
                                                            OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                            OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                            OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        End If

        ' Nine assets, step 0.125: slots 8 to 1 are looped. PesoRes counts 1 to 8. Decimal holds
        ' 0.125 exactly, so eight steps reach 1.
        If NumOfAssets = 9 Then
            Dim AllWgh1 As Decimal = ListOfAssets(8).MinWgh, AllWgh2 As Decimal = ListOfAssets(8).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            Dim AllWgh4 As Decimal = ListOfAssets(7).MinWgh, AllWgh5 As Decimal, AllWgh6 As Decimal = MinAllocStep
            Dim AllWgh7 As Decimal = ListOfAssets(6).MinWgh, AllWgh8 As Decimal, AllWgh9 As Decimal = MinAllocStep
            Dim AllWgh10 As Decimal = ListOfAssets(5).MinWgh, AllWgh11 As Decimal, AllWgh12 As Decimal = MinAllocStep
            Dim AllWgh13 As Decimal = ListOfAssets(4).MinWgh, AllWgh14 As Decimal, AllWgh15 As Decimal = MinAllocStep
            Dim AllWgh16 As Decimal = ListOfAssets(3).MinWgh, AllWgh17 As Decimal, AllWgh18 As Decimal = MinAllocStep
            Dim AllWgh19 As Decimal = ListOfAssets(2).MinWgh, AllWgh20 As Decimal, AllWgh21 As Decimal = MinAllocStep
            Dim AllWgh22 As Decimal = ListOfAssets(1).MinWgh, AllWgh23 As Decimal, AllWgh24 As Decimal = MinAllocStep

            ' A MinWgh that is not a multiple of 0.125 shifts the grid for that slot. Example:
            ' MinWgh 0.05 gives 0.05, 0.175, 0.3 and so on, stopping at the last value not above
            ' the loop end.
            For wgh9 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(8).WghValues = wgh9
                ListOfAssetsAllocation(8).WghSigns = 1
                ResWgh7 = PesoRes(ListOfAssetsAllocation, 1)
                ResWgh7 = Math.Min(ListOfAssets(7).MaxWgh, ResWgh7)
                AllWgh5 = ResWgh7
                For wgh8 = AllWgh4 To AllWgh5 Step AllWgh6
                    ListOfAssetsAllocation(7).WghValues = wgh8
                    ListOfAssetsAllocation(7).WghSigns = 1
                    ResWgh6 = PesoRes(ListOfAssetsAllocation, 2)
                    ResWgh6 = Math.Min(ListOfAssets(6).MaxWgh, ResWgh6)
                    AllWgh8 = ResWgh6
                    For wgh7 = AllWgh7 To AllWgh8 Step AllWgh9
                        ListOfAssetsAllocation(6).WghValues = wgh7
                        ListOfAssetsAllocation(6).WghSigns = 1
                        ResWgh5 = PesoRes(ListOfAssetsAllocation, 3)
                        ResWgh5 = Math.Min(ListOfAssets(5).MaxWgh, ResWgh5)
                        AllWgh11 = ResWgh5
                        For wgh6 = AllWgh10 To AllWgh11 Step AllWgh12
                            ListOfAssetsAllocation(5).WghValues = wgh6
                            ListOfAssetsAllocation(5).WghSigns = 1
                            ResWgh4 = PesoRes(ListOfAssetsAllocation, 4)
                            ResWgh4 = Math.Min(ListOfAssets(4).MaxWgh, ResWgh4)
                            AllWgh14 = ResWgh4
                            For wgh5 = AllWgh13 To AllWgh14 Step AllWgh15
                                ListOfAssetsAllocation(4).WghValues = wgh5
                                ListOfAssetsAllocation(4).WghSigns = 1
                                ResWgh3 = PesoRes(ListOfAssetsAllocation, 5)
                                ResWgh3 = Math.Min(ListOfAssets(3).MaxWgh, ResWgh3)
                                AllWgh17 = ResWgh3
                                For wgh4 = AllWgh16 To AllWgh17 Step AllWgh18
                                    ListOfAssetsAllocation(3).WghValues = wgh4
                                    ListOfAssetsAllocation(3).WghSigns = 1
                                    ResWgh2 = PesoRes(ListOfAssetsAllocation, 6)
                                    ResWgh2 = Math.Min(ListOfAssets(2).MaxWgh, ResWgh2)
                                    AllWgh20 = ResWgh2
                                    For wgh3 = AllWgh19 To AllWgh20 Step AllWgh21
                                        ListOfAssetsAllocation(2).WghValues = wgh3
                                        ListOfAssetsAllocation(2).WghSigns = 1
                                        ResWgh1 = PesoRes(ListOfAssetsAllocation, 7)
                                        ResWgh1 = Math.Min(ListOfAssets(1).MaxWgh, ResWgh1)
                                        AllWgh23 = ResWgh1
                                        ' Example: slots 8 to 2 at 0.125, 0.25, 0, 0.125, 0, 0.125
                                        ' and 0 sum to 0.625 and leave 0.375, so wgh2 takes 0,
                                        ' 0.125, 0.25 and 0.375.
                                        For wgh2 = AllWgh22 To AllWgh23 Step AllWgh24
                                            ListOfAssetsAllocation(1).WghValues = wgh2
                                            ListOfAssetsAllocation(1).WghSigns = 1
                                            ' Count 8 reads slots 8 to 1. Steps of 0.125 add
                                            ' exactly, so the residual is a multiple of 0.125
                                            ' whenever every MinWgh is one.
                                            ResWgh0 = PesoRes(ListOfAssetsAllocation, 8)
                                            ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                                            If ResWgh0 >= ListOfAssets(0).MinWgh Then
                                                ListOfAssetsAllocation(0).WghValues = ResWgh0
                                                ListOfAssetsAllocation(0).WghSigns = 1
                                                If PortfolioValidation(ListOfAssetsAllocation) Then
                                                    For i = 0 To NumOfAssets - 1
                                                        AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                                                    Next
                                                    Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                                                    If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                                                        Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                                                        If OutputData(RowNum).ExpRet12m = -1.0# Then
                                                            OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                            OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                            OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                        Else
                                                            Dim CurrRatio As Double, ProposedRatio As Double
                                                            CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                                            ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                                            If ProposedRatio >= CurrRatio Then
                                                                OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                                OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                                OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        End If

        ' Ten assets, step 0.125: slots 9 to 1 are looped. PesoRes counts 1 to 9.
        If NumOfAssets = 10 Then
            ' This is the same step as for nine assets. The tenth asset raises the full-range
            ' count from 12,870 to 24,310.
            Dim AllWgh1 As Decimal = ListOfAssets(9).MinWgh, AllWgh2 As Decimal = ListOfAssets(9).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            Dim AllWgh4 As Decimal = ListOfAssets(8).MinWgh, AllWgh5 As Decimal, AllWgh6 As Decimal = MinAllocStep
            Dim AllWgh7 As Decimal = ListOfAssets(7).MinWgh, AllWgh8 As Decimal, AllWgh9 As Decimal = MinAllocStep
            Dim AllWgh10 As Decimal = ListOfAssets(6).MinWgh, AllWgh11 As Decimal, AllWgh12 As Decimal = MinAllocStep
            Dim AllWgh13 As Decimal = ListOfAssets(5).MinWgh, AllWgh14 As Decimal, AllWgh15 As Decimal = MinAllocStep
            Dim AllWgh16 As Decimal = ListOfAssets(4).MinWgh, AllWgh17 As Decimal, AllWgh18 As Decimal = MinAllocStep
            Dim AllWgh19 As Decimal = ListOfAssets(3).MinWgh, AllWgh20 As Decimal, AllWgh21 As Decimal = MinAllocStep
            Dim AllWgh22 As Decimal = ListOfAssets(2).MinWgh, AllWgh23 As Decimal, AllWgh24 As Decimal = MinAllocStep
            Dim AllWgh25 As Decimal = ListOfAssets(1).MinWgh, AllWgh26 As Decimal, AllWgh27 As Decimal = MinAllocStep

            For wgh10 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(9).WghValues = wgh10
                ListOfAssetsAllocation(9).WghSigns = 1
                ResWgh8 = PesoRes(ListOfAssetsAllocation, 1)
                ResWgh8 = Math.Min(ListOfAssets(8).MaxWgh, ResWgh8)
                AllWgh5 = ResWgh8
                For wgh9 = AllWgh4 To AllWgh5 Step AllWgh6
                    ListOfAssetsAllocation(8).WghValues = wgh9
                    ListOfAssetsAllocation(8).WghSigns = 1
                    ResWgh7 = PesoRes(ListOfAssetsAllocation, 2)
                    ResWgh7 = Math.Min(ListOfAssets(7).MaxWgh, ResWgh7)
                    AllWgh8 = ResWgh7
                    For wgh8 = AllWgh7 To AllWgh8 Step AllWgh9
                        ListOfAssetsAllocation(7).WghValues = wgh8
                        ListOfAssetsAllocation(7).WghSigns = 1
                        ResWgh6 = PesoRes(ListOfAssetsAllocation, 3)
                        ResWgh6 = Math.Min(ListOfAssets(6).MaxWgh, ResWgh6)
                        AllWgh11 = ResWgh6
                        For wgh7 = AllWgh10 To AllWgh11 Step AllWgh12
                            ListOfAssetsAllocation(6).WghValues = wgh7
                            ListOfAssetsAllocation(6).WghSigns = 1
                            ResWgh5 = PesoRes(ListOfAssetsAllocation, 4)
                            ResWgh5 = Math.Min(ListOfAssets(5).MaxWgh, ResWgh5)
                            AllWgh14 = ResWgh5
                            For wgh6 = AllWgh13 To AllWgh14 Step AllWgh15
                                ListOfAssetsAllocation(5).WghValues = wgh6
                                ListOfAssetsAllocation(5).WghSigns = 1
                                ResWgh4 = PesoRes(ListOfAssetsAllocation, 5)
                                ResWgh4 = Math.Min(ListOfAssets(4).MaxWgh, ResWgh4)
                                AllWgh17 = ResWgh4
                                For wgh5 = AllWgh16 To AllWgh17 Step AllWgh18
                                    ListOfAssetsAllocation(4).WghValues = wgh5
                                    ListOfAssetsAllocation(4).WghSigns = 1
                                    ResWgh3 = PesoRes(ListOfAssetsAllocation, 6)
                                    ResWgh3 = Math.Min(ListOfAssets(3).MaxWgh, ResWgh3)
                                    AllWgh20 = ResWgh3
                                    For wgh4 = AllWgh19 To AllWgh20 Step AllWgh21
                                        ListOfAssetsAllocation(3).WghValues = wgh4
                                        ListOfAssetsAllocation(3).WghSigns = 1
                                        ResWgh2 = PesoRes(ListOfAssetsAllocation, 7)
                                        ResWgh2 = Math.Min(ListOfAssets(2).MaxWgh, ResWgh2)
                                        AllWgh23 = ResWgh2
                                        For wgh3 = AllWgh22 To AllWgh23 Step AllWgh24
                                            ListOfAssetsAllocation(2).WghValues = wgh3
                                            ListOfAssetsAllocation(2).WghSigns = 1
                                            ResWgh1 = PesoRes(ListOfAssetsAllocation, 8)
                                            ResWgh1 = Math.Min(ListOfAssets(1).MaxWgh, ResWgh1)
                                            AllWgh26 = ResWgh1
                                            ' At step 0.125 at most eight weights can be non-zero
                                            ' at once. With every MinWgh 0, at least two of the
                                            ' ten assets sit at 0 in any candidate.
                                            For wgh2 = AllWgh25 To AllWgh26 Step AllWgh27
                                                ListOfAssetsAllocation(1).WghValues = wgh2
                                                ListOfAssetsAllocation(1).WghSigns = 1
                                                ResWgh0 = PesoRes(ListOfAssetsAllocation, 9)
                                                ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                                                If ResWgh0 >= ListOfAssets(0).MinWgh Then
                                                    ListOfAssetsAllocation(0).WghValues = ResWgh0
                                                    ListOfAssetsAllocation(0).WghSigns = 1
                                                    If PortfolioValidation(ListOfAssetsAllocation) Then
                                                        For i = 0 To NumOfAssets - 1
                                                            AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                                                        Next
                                                        Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                                                        If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                                                            Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                                                            If OutputData(RowNum).ExpRet12m = -1.0# Then
                                                                OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                                OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                                OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                            Else
                                                                Dim CurrRatio As Double, ProposedRatio As Double
                                                                CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                                                ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                                                If ProposedRatio >= CurrRatio Then
                                                                    OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                                    OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                                    OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        End If

        ' Eleven assets, step 0.2: slots 10 to 1 are looped. PesoRes counts 1 to 10.
        If NumOfAssets = 11 Then
            ' Step 0.2 allows six weight values per slot: 0, 0.2, 0.4, 0.6, 0.8 and 1.
            Dim AllWgh1 As Decimal = ListOfAssets(10).MinWgh, AllWgh2 As Decimal = ListOfAssets(10).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            Dim AllWgh4 As Decimal = ListOfAssets(9).MinWgh, AllWgh5 As Decimal, AllWgh6 As Decimal = MinAllocStep
            Dim AllWgh7 As Decimal = ListOfAssets(8).MinWgh, AllWgh8 As Decimal, AllWgh9 As Decimal = MinAllocStep
            Dim AllWgh10 As Decimal = ListOfAssets(7).MinWgh, AllWgh11 As Decimal, AllWgh12 As Decimal = MinAllocStep
            Dim AllWgh13 As Decimal = ListOfAssets(6).MinWgh, AllWgh14 As Decimal, AllWgh15 As Decimal = MinAllocStep
            Dim AllWgh16 As Decimal = ListOfAssets(5).MinWgh, AllWgh17 As Decimal, AllWgh18 As Decimal = MinAllocStep
            Dim AllWgh19 As Decimal = ListOfAssets(4).MinWgh, AllWgh20 As Decimal, AllWgh21 As Decimal = MinAllocStep
            Dim AllWgh22 As Decimal = ListOfAssets(3).MinWgh, AllWgh23 As Decimal, AllWgh24 As Decimal = MinAllocStep
            Dim AllWgh25 As Decimal = ListOfAssets(2).MinWgh, AllWgh26 As Decimal, AllWgh27 As Decimal = MinAllocStep
            Dim AllWgh28 As Decimal = ListOfAssets(1).MinWgh, AllWgh29 As Decimal, AllWgh30 As Decimal = MinAllocStep

            For wgh11 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(10).WghValues = wgh11
                ListOfAssetsAllocation(10).WghSigns = 1
                ResWgh9 = PesoRes(ListOfAssetsAllocation, 1)
                ResWgh9 = Math.Min(ListOfAssets(9).MaxWgh, ResWgh9)
                AllWgh5 = ResWgh9
                For wgh10 = AllWgh4 To AllWgh5 Step AllWgh6
                    ListOfAssetsAllocation(9).WghValues = wgh10
                    ListOfAssetsAllocation(9).WghSigns = 1
                    ResWgh8 = PesoRes(ListOfAssetsAllocation, 2)
                    ResWgh8 = Math.Min(ListOfAssets(8).MaxWgh, ResWgh8)
                    AllWgh8 = ResWgh8
                    For wgh9 = AllWgh7 To AllWgh8 Step AllWgh9
                        ListOfAssetsAllocation(8).WghValues = wgh9
                        ListOfAssetsAllocation(8).WghSigns = 1
                        ResWgh7 = PesoRes(ListOfAssetsAllocation, 3)
                        ResWgh7 = Math.Min(ListOfAssets(7).MaxWgh, ResWgh7)
                        AllWgh11 = ResWgh7
                        For wgh8 = AllWgh10 To AllWgh11 Step AllWgh12
                            ListOfAssetsAllocation(7).WghValues = wgh8
                            ListOfAssetsAllocation(7).WghSigns = 1
                            ResWgh6 = PesoRes(ListOfAssetsAllocation, 4)
                            ResWgh6 = Math.Min(ListOfAssets(6).MaxWgh, ResWgh6)
                            AllWgh14 = ResWgh6
                            For wgh7 = AllWgh13 To AllWgh14 Step AllWgh15
                                ListOfAssetsAllocation(6).WghValues = wgh7
                                ListOfAssetsAllocation(6).WghSigns = 1
                                ResWgh5 = PesoRes(ListOfAssetsAllocation, 5)
                                ResWgh5 = Math.Min(ListOfAssets(5).MaxWgh, ResWgh5)
                                AllWgh17 = ResWgh5
                                For wgh6 = AllWgh16 To AllWgh17 Step AllWgh18
                                    ListOfAssetsAllocation(5).WghValues = wgh6
                                    ListOfAssetsAllocation(5).WghSigns = 1
                                    ResWgh4 = PesoRes(ListOfAssetsAllocation, 6)
                                    ResWgh4 = Math.Min(ListOfAssets(4).MaxWgh, ResWgh4)
                                    AllWgh20 = ResWgh4
                                    For wgh5 = AllWgh19 To AllWgh20 Step AllWgh21
                                        ListOfAssetsAllocation(4).WghValues = wgh5
                                        ListOfAssetsAllocation(4).WghSigns = 1
                                        ResWgh3 = PesoRes(ListOfAssetsAllocation, 7)
                                        ResWgh3 = Math.Min(ListOfAssets(3).MaxWgh, ResWgh3)
                                        AllWgh23 = ResWgh3
                                        For wgh4 = AllWgh22 To AllWgh23 Step AllWgh24
                                            ListOfAssetsAllocation(3).WghValues = wgh4
                                            ListOfAssetsAllocation(3).WghSigns = 1
                                            ResWgh2 = PesoRes(ListOfAssetsAllocation, 8)
                                            ResWgh2 = Math.Min(ListOfAssets(2).MaxWgh, ResWgh2)
                                            AllWgh26 = ResWgh2
                                            For wgh3 = AllWgh25 To AllWgh26 Step AllWgh27
                                                ListOfAssetsAllocation(2).WghValues = wgh3
                                                ListOfAssetsAllocation(2).WghSigns = 1
                                                ResWgh1 = PesoRes(ListOfAssetsAllocation, 9)
                                                ResWgh1 = Math.Min(ListOfAssets(1).MaxWgh, ResWgh1)
                                                AllWgh29 = ResWgh1
                                                ' Example: slots 10 to 2 holding 0.2, 0, 0.4, 0, 0,
                                                ' 0.2, 0, 0 and 0 sum to 0.8 and leave 0.2, so wgh2
                                                ' takes 0 and 0.2.
                                                For wgh2 = AllWgh28 To AllWgh29 Step AllWgh30
                                                    ListOfAssetsAllocation(1).WghValues = wgh2
                                                    ListOfAssetsAllocation(1).WghSigns = 1
                                                    ' Count 10 reads slots 10 to 1. Asset 0's residual
                                                    ' is a multiple of 0.2 whenever every MinWgh is one.
                                                    ResWgh0 = PesoRes(ListOfAssetsAllocation, 10)
                                                    ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                                                    If ResWgh0 >= ListOfAssets(0).MinWgh Then
                                                        ListOfAssetsAllocation(0).WghValues = ResWgh0
                                                        ListOfAssetsAllocation(0).WghSigns = 1
                                                        If PortfolioValidation(ListOfAssetsAllocation) Then
                                                            For i = 0 To NumOfAssets - 1
                                                                AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                                                            Next
                                                            Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                                                            If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                                                                Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                                                                If OutputData(RowNum).ExpRet12m = -1.0# Then
                                                                    OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                                    OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                                    OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                                Else
                                                                    Dim CurrRatio As Double, ProposedRatio As Double
                                                                    CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                                                    ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                                                    If ProposedRatio >= CurrRatio Then
                                                                        OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                                        OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                                        OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        End If

        ' Twelve assets, step 0.2: slots 11 to 1 are looped. PesoRes counts 1 to 11.
        If NumOfAssets = 12 Then
            ' This is the same step as for eleven assets. The twelfth asset raises the full-range
            ' count from 3,003 to 4,368.
            Dim AllWgh1 As Decimal = ListOfAssets(11).MinWgh, AllWgh2 As Decimal = ListOfAssets(11).MaxWgh, AllWgh3 As Decimal = MinAllocStep
            Dim AllWgh4 As Decimal = ListOfAssets(10).MinWgh, AllWgh5 As Decimal, AllWgh6 As Decimal = MinAllocStep
            Dim AllWgh7 As Decimal = ListOfAssets(9).MinWgh, AllWgh8 As Decimal, AllWgh9 As Decimal = MinAllocStep
            Dim AllWgh10 As Decimal = ListOfAssets(8).MinWgh, AllWgh11 As Decimal, AllWgh12 As Decimal = MinAllocStep
            Dim AllWgh13 As Decimal = ListOfAssets(7).MinWgh, AllWgh14 As Decimal, AllWgh15 As Decimal = MinAllocStep
            Dim AllWgh16 As Decimal = ListOfAssets(6).MinWgh, AllWgh17 As Decimal, AllWgh18 As Decimal = MinAllocStep
            Dim AllWgh19 As Decimal = ListOfAssets(5).MinWgh, AllWgh20 As Decimal, AllWgh21 As Decimal = MinAllocStep
            Dim AllWgh22 As Decimal = ListOfAssets(4).MinWgh, AllWgh23 As Decimal, AllWgh24 As Decimal = MinAllocStep
            Dim AllWgh25 As Decimal = ListOfAssets(3).MinWgh, AllWgh26 As Decimal, AllWgh27 As Decimal = MinAllocStep
            Dim AllWgh28 As Decimal = ListOfAssets(2).MinWgh, AllWgh29 As Decimal, AllWgh30 As Decimal = MinAllocStep
            Dim AllWgh31 As Decimal = ListOfAssets(1).MinWgh, AllWgh32 As Decimal, AllWgh33 As Decimal = MinAllocStep

            ' With eleven looped slots and step 0.2, at most five of the twelve assets hold a
            ' non-zero weight in any candidate when every MinWgh is 0.
            For wgh12 = AllWgh1 To AllWgh2 Step AllWgh3
                ListOfAssetsAllocation(11).WghValues = wgh12
                ListOfAssetsAllocation(11).WghSigns = 1
                ResWgh10 = PesoRes(ListOfAssetsAllocation, 1)
                ResWgh10 = Math.Min(ListOfAssets(10).MaxWgh, ResWgh10)
                AllWgh5 = ResWgh10
                For wgh11 = AllWgh4 To AllWgh5 Step AllWgh6
                    ListOfAssetsAllocation(10).WghValues = wgh11
                    ListOfAssetsAllocation(10).WghSigns = 1
                    ResWgh9 = PesoRes(ListOfAssetsAllocation, 2)
                    ResWgh9 = Math.Min(ListOfAssets(9).MaxWgh, ResWgh9)
                    AllWgh8 = ResWgh9
                    For wgh10 = AllWgh7 To AllWgh8 Step AllWgh9
                        ListOfAssetsAllocation(9).WghValues = wgh10
                        ListOfAssetsAllocation(9).WghSigns = 1
                        ResWgh8 = PesoRes(ListOfAssetsAllocation, 3)
                        ResWgh8 = Math.Min(ListOfAssets(8).MaxWgh, ResWgh8)
                        AllWgh11 = ResWgh8
                        For wgh9 = AllWgh10 To AllWgh11 Step AllWgh12
                            ListOfAssetsAllocation(8).WghValues = wgh9
                            ListOfAssetsAllocation(8).WghSigns = 1
                            ResWgh7 = PesoRes(ListOfAssetsAllocation, 4)
                            ResWgh7 = Math.Min(ListOfAssets(7).MaxWgh, ResWgh7)
                            AllWgh14 = ResWgh7
                            For wgh8 = AllWgh13 To AllWgh14 Step AllWgh15
                                ListOfAssetsAllocation(7).WghValues = wgh8
                                ListOfAssetsAllocation(7).WghSigns = 1
                                ResWgh6 = PesoRes(ListOfAssetsAllocation, 5)
                                ResWgh6 = Math.Min(ListOfAssets(6).MaxWgh, ResWgh6)
                                AllWgh17 = ResWgh6
                                For wgh7 = AllWgh16 To AllWgh17 Step AllWgh18
                                    ListOfAssetsAllocation(6).WghValues = wgh7
                                    ListOfAssetsAllocation(6).WghSigns = 1
                                    ResWgh5 = PesoRes(ListOfAssetsAllocation, 6)
                                    ResWgh5 = Math.Min(ListOfAssets(5).MaxWgh, ResWgh5)
                                    AllWgh20 = ResWgh5
                                    For wgh6 = AllWgh19 To AllWgh20 Step AllWgh21
                                        ListOfAssetsAllocation(5).WghValues = wgh6
                                        ListOfAssetsAllocation(5).WghSigns = 1
                                        ResWgh4 = PesoRes(ListOfAssetsAllocation, 7)
                                        ResWgh4 = Math.Min(ListOfAssets(4).MaxWgh, ResWgh4)
                                        AllWgh23 = ResWgh4
                                        For wgh5 = AllWgh22 To AllWgh23 Step AllWgh24
                                            ListOfAssetsAllocation(4).WghValues = wgh5
                                            ListOfAssetsAllocation(4).WghSigns = 1
                                            ResWgh3 = PesoRes(ListOfAssetsAllocation, 8)
                                            ResWgh3 = Math.Min(ListOfAssets(3).MaxWgh, ResWgh3)
                                            AllWgh26 = ResWgh3
                                            For wgh4 = AllWgh25 To AllWgh26 Step AllWgh27
                                                ListOfAssetsAllocation(3).WghValues = wgh4
                                                ListOfAssetsAllocation(3).WghSigns = 1
                                                ResWgh2 = PesoRes(ListOfAssetsAllocation, 9)
                                                ResWgh2 = Math.Min(ListOfAssets(2).MaxWgh, ResWgh2)
                                                AllWgh29 = ResWgh2
                                                For wgh3 = AllWgh28 To AllWgh29 Step AllWgh30
                                                    ListOfAssetsAllocation(2).WghValues = wgh3
                                                    ListOfAssetsAllocation(2).WghSigns = 1
                                                    ResWgh1 = PesoRes(ListOfAssetsAllocation, 10)
                                                    ResWgh1 = Math.Min(ListOfAssets(1).MaxWgh, ResWgh1)
                                                    AllWgh32 = ResWgh1
                                                    For wgh2 = AllWgh31 To AllWgh32 Step AllWgh33
                                                        ListOfAssetsAllocation(1).WghValues = wgh2
                                                        ListOfAssetsAllocation(1).WghSigns = 1
                                                        ' Count 11 reads slots 11 to 1, the deepest PesoRes
                                                        ' sum in the function.
                                                        ResWgh0 = PesoRes(ListOfAssetsAllocation, 11)
                                                        ResWgh0 = Math.Min(ListOfAssets(0).MaxWgh, ResWgh0)
                                                        If ResWgh0 >= ListOfAssets(0).MinWgh Then
                                                            ListOfAssetsAllocation(0).WghValues = ResWgh0
                                                            ListOfAssetsAllocation(0).WghSigns = 1
                                                            If PortfolioValidation(ListOfAssetsAllocation) Then
                                                                For i = 0 To NumOfAssets - 1
                                                                    AllocWeights(i) = ListOfAssetsAllocation(i).WghValues * ListOfAssetsAllocation(i).WghSigns * ListOfAssetsAllocation(i).Leverage
                                                                Next
                                                                Dim TempPortOpt As MarkowOpt = PortOpt(CovarMatr, ListOfAssetsAllocation)
                                                                If TempPortOpt.ExpRet12m >= MinExpRet / 100 Then
                                                                    Dim RowNum As Integer = (Math.Round(TempPortOpt.ExpRet12m * 100, 2) - MinExpRet) / 0.1
                                                                    If OutputData(RowNum).ExpRet12m = -1.0# Then
                                                                        OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                                        OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                                        OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                                    Else
                                                                        Dim CurrRatio As Double, ProposedRatio As Double
                                                                        CurrRatio = OutputData(RowNum).ExpRet12m / OutputData(RowNum).ExpVol12m
                                                                        ProposedRatio = TempPortOpt.ExpRet12m / TempPortOpt.ExpVol12m
                                                                        If ProposedRatio >= CurrRatio Then
                                                                            OutputData(RowNum).ExpRet12m = TempPortOpt.ExpRet12m
                                                                            OutputData(RowNum).ExpVol12m = TempPortOpt.ExpVol12m
                                                                            OutputData(RowNum).AssetList = TempPortOpt.AssetList.Clone
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                Next
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        End If

        ' Only rows with a strictly positive expected return are kept. Unfilled rows (-1) are
        ' dropped, and so are filled rows whose return is zero or negative.
        Dim CountOutput As Double = 0

        ' Stored rows keep the actual portfolio return, not the bucket's nominal level, so the
        ' kept entries carry exact values.
        For i = 0 To OutputData.GetUpperBound(0)
            If OutputData(i).ExpRet12m > 0 Then
                CountOutput = CountOutput + 1
            End If
        Next

        ' When no row qualifies, the bounds are 0 To -1 and an empty array is returned, not
        ' Nothing.
        Dim NewOutputData(0 To CountOutput - 1) As MarkowOpt

        ' CurrentRow ends equal to CountOutput, because both loops apply the same ExpRet12m > 0
        ' test.
        Dim CurrentRow As Integer = 0

        For i = 0 To OutputData.GetUpperBound(0)
            If OutputData(i).ExpRet12m > 0 Then
                ' Rows are copied in bucket order, so the result runs from the lowest to the
                ' highest return.
                NewOutputData(CurrentRow) = OutputData(i)
                CurrentRow = CurrentRow + 1
            End If
        Next

        ' Buckets that no candidate reached are absent, so neighbouring entries can be more than
        ' 0.1 point apart in return.
        Return NewOutputData

    End Function

    ''' <summary>
    ''' Looks up rho for a pair in either order. If no row matches, it returns 1. With non-negative
    ''' weights, 1 gives the pair its highest possible covariance.
    ''' </summary>
    Private Function MatchRhoCoefficient(ByVal Mkt1 As String, ByVal Mkt2 As String, ByVal CorrVector As RhoPairs()) As Double

        Dim RHO As Double = 1
        Dim i As Integer

        ' There is no early exit, so when a pair appears more than once the last matching row
        ' wins.
        For i = 0 To CorrVector.Length - 1
            ' Both orientations are tested on every row, so a file that stores a pair once answers
            ' it both ways. Example: a row (X, Y, 0.3) gives 0.3 for (X, Y) and for (Y, X).
            If CorrVector(i).Mkt1 = Mkt1 Then
                If CorrVector(i).Mkt2 = Mkt2 Then RHO = CorrVector(i).Rho
            End If
            If CorrVector(i).Mkt1 = Mkt2 Then
                If CorrVector(i).Mkt2 = Mkt1 Then RHO = CorrVector(i).Rho
            End If
        Next

        ' An empty CorrVector skips the loop and every pair gets 1. The covariance matrix built
        ' from that is rank one: sigma times sigma transposed.
        Return RHO

    End Function

    ''' <summary>
    ''' Returns 1 minus the weights of the last indice slots, each rounded to 5 places. Example:
    ''' slots holding 0.3 and 0.25 at the end with indice 2 give 0.45. indice 0 gives 1.
    ''' </summary>
    Private Function PesoRes(ByVal WghVector As AssetAllocation(), ByVal indice As Integer) As Double

        PesoRes = 1
        Dim i As Integer
        ' Capping keeps the loop's lower bound from going below index 0.
        If indice > WghVector.Length Then indice = WghVector.Length

        ' The loop runs from the last slot down. Example: length 5 and indice 2 visit slots 4 and
        ' 3. Indice 0 makes the range 4 To 5 with step -1, which runs zero times.
        For i = WghVector.Length - 1 To WghVector.Length - indice Step -1
            ' Each weight is rounded before it is subtracted, so a field holding 0.300000001
            ' counts as 0.3.
            PesoRes -= Math.Round(WghVector(i).WghValues, 5)
        Next

        ' Rounding to 5 places matches the tolerance PortfolioValidation uses, so grid sums like
        ' 0.3 + 0.7 compare as exactly 1.
        PesoRes = Math.Round(PesoRes, 5)

    End Function

    ''' <summary>
    ''' Accepts an allocation only if no raw weight is negative and the weights sum to 1 to 5
    ''' decimals. Leverage and sign are ignored. An empty array sums to 0 and fails.
    ''' </summary>
    Private Function PortfolioValidation(ByVal allocazione As AssetAllocation()) As Boolean

        Dim RetVal As Boolean = True

        Dim i As Integer
        Dim CheckSum As Double = 0, RescaleForSum1 As Boolean = False, CheckVar As Double = 0

        For i = 0 To allocazione.Length - 1
            ' Exit Function returns the function's own result. It has not been assigned at this
            ' point, so it is the Boolean default, False.
            If allocazione(i).WghValues < 0 Then
                RetVal = False
                Exit Function
            Else
                ' Leverage and sign play no part here: the raw WghValues alone must sum to 1.
                CheckSum = CheckSum + allocazione(i).WghValues
            End If
        Next

        ' Example: 0.33333 + 0.33333 + 0.33334 rounds to 1.00000 and passes.
        If Math.Round(CheckSum, 5) <> 1 Then
            RetVal = False
        End If

        ' Example: 0.5 and 0.49 sum to 0.99 and fail. 0.5 and 0.500004 sum to 1.000004, which
        ' rounds to 1.00000 and passes.
        Return RetVal

    End Function

    ''' <summary>
    ''' Averages the weights of the NumOfElements allocations with the highest return/volatility
    ''' ratio. Only AssetList is filled; the return and volatility of the result keep their
    ''' defaults.
    ''' </summary>
    Function AvgSharpePortfolio(ByVal NumOfElements As Integer, ByVal Allocations() As MarkowOpt) As MarkowOpt

        ' With Nothing, the function returns the default MarkowOpt.
        If IsNothing(Allocations) = True Then Exit Function

        ' An empty array gives 0 here, and the sort loops then do nothing.
        Dim NumOfAllocations As Integer = Allocations.Length
        Dim SortedAllocations() As MarkowOpt
        ' Sorting a cloned array leaves the order of the caller's array unchanged.
        SortedAllocations = Allocations.Clone
        Dim ptr1 As Double, ptr2 As Double, CoppiaTemp As MarkowOpt
        Dim i As Integer, j As Integer

        ' Bubble sort, descending by return over volatility, with n full passes. A zero volatility
        ' yields an infinite or NaN ratio.
        For i = 0 To NumOfAllocations - 1
            ' Each pass compares neighbours j-1 and j and moves the higher ratio to the left. n
            ' passes are more than enough to settle n items.
            For j = 1 To NumOfAllocations - 1
                ptr1 = SortedAllocations(j - 1).ExpRet12m / SortedAllocations(j - 1).ExpVol12m
                ptr2 = SortedAllocations(j).ExpRet12m / SortedAllocations(j).ExpVol12m
                ' The strict < keeps equal ratios in their incoming order. Any comparison with a
                ' NaN ratio is False, so this test never swaps a NaN entry.
                If ptr1 < ptr2 Then
                    CoppiaTemp = SortedAllocations(j - 1)
                    SortedAllocations(j - 1) = SortedAllocations(j)
                    SortedAllocations(j) = CoppiaTemp
                End If
            Next
        Next

        ' A NumOfElements of 0 leaves ptr3 at 0 and makes each average 0/0, which is NaN.
        If NumOfElements > NumOfAllocations Then NumOfElements = NumOfAllocations

        ' An empty Allocations array throws here, because slot 0 does not exist.
        Dim NumOfAssets As Integer = SortedAllocations(0).AssetList.Length
        ' Cloning gives the result its own array slots, so zeroing the weights below leaves the
        ' slots of the best allocation untouched.
        AvgSharpePortfolio.AssetList = SortedAllocations(0).AssetList.Clone

        For i = 0 To NumOfAssets - 1
            AvgSharpePortfolio.AssetList(i).WghValues = 0
        Next

        Dim ptr3 As Double

        ' Averaging is slot by slot, so every allocation must list the same assets in the same
        ' order. Slot i of each allocation is taken to be the same market.
        For i = 0 To NumOfAssets - 1
            ptr3 = 0
            For j = 0 To NumOfElements - 1
                ' Non-positive weights add nothing, but they still count in the divisor. Example:
                ' 0.2, 0.3 and 0.25 over three allocations give 0.25.
                If SortedAllocations(j).AssetList(i).WghValues > 0 Then
                    ' Example: three top allocations with weights 0.2, 0 and 0.3 for one asset
                    ' give (0.2 + 0.3)/3 = 0.1667, which rounds to 0.17.
                    ptr3 = ptr3 + SortedAllocations(j).AssetList(i).WghValues
                End If
            Next
            ' Rounding to 2 places means the averaged weights need not sum exactly to 1.
            AvgSharpePortfolio.AssetList(i).WghValues = Math.Round(ptr3 / NumOfElements, 2)
        Next

    End Function

    ''' <summary>
    ''' Drops assets whose weight is below MinWgh and spreads their total over the rest in
    ''' proportion to each remaining weight. The sum is unchanged. If no weight reaches MinWgh,
    ''' AssetList stays Nothing.
    ''' </summary>
    Function RescaleAssetAllocation(ByVal InitialAllocation As MarkowOpt, ByVal MinWgh As Double) As MarkowOpt

        ' Only AssetList is filled. The result's return and volatility keep their defaults.
        Dim i As Integer, SUM_Low_WghValues As Double = 0, SUM_High_WghValues As Double = 0

        ' The first pass splits the total into the part that is kept (weights at or above MinWgh)
        ' and the part to be spread.
        For i = 0 To InitialAllocation.AssetList.GetUpperBound(0)
            If InitialAllocation.AssetList(i).WghValues >= MinWgh Then
                SUM_High_WghValues = SUM_High_WghValues + InitialAllocation.AssetList(i).WghValues
            Else
                SUM_Low_WghValues = SUM_Low_WghValues + InitialAllocation.AssetList(i).WghValues
            End If
        Next

        For i = 0 To InitialAllocation.AssetList.GetUpperBound(0)

            ' This is the same >= test as in the first pass, so the kept set and
            ' SUM_High_WghValues always agree. A weight exactly equal to MinWgh is kept.
            If InitialAllocation.AssetList(i).WghValues >= MinWgh Then

                ' The array grows by one slot per kept asset, in the original order.
                If IsNothing(RescaleAssetAllocation.AssetList) Then
                    ReDim RescaleAssetAllocation.AssetList(0 To 0)
                Else
                    ' ReDim Preserve keeps the slots already filled and adds one at the end.
                    ReDim Preserve RescaleAssetAllocation.AssetList(0 To RescaleAssetAllocation.AssetList.GetUpperBound(0) + 1)
                End If

                ' Example: 0.50, 0.45 and 0.05 with MinWgh 0.1. The low sum is 0.05 and the high
                ' sum is 0.95, giving 0.5 + 0.05*0.5/0.95 = 0.5263 and 0.45 + 0.0237 = 0.4737.
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).WghValues = InitialAllocation.AssetList(i).WghValues + SUM_Low_WghValues * (InitialAllocation.AssetList(i).WghValues / SUM_High_WghValues)
                ' Each field is copied by name. Any field of AssetAllocation not listed here keeps
                ' its default in the result.
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).AssetClass = InitialAllocation.AssetList(i).AssetClass
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).Curncy = InitialAllocation.AssetList(i).Curncy
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).ExpRet12m = InitialAllocation.AssetList(i).ExpRet12m
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).ExpSigma12m = InitialAllocation.AssetList(i).ExpSigma12m
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).GeoArea = InitialAllocation.AssetList(i).GeoArea
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).Leverage = InitialAllocation.AssetList(i).Leverage
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).MarginalRisk = InitialAllocation.AssetList(i).MarginalRisk
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).MaxWgh = InitialAllocation.AssetList(i).MaxWgh
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).MinWgh = InitialAllocation.AssetList(i).MinWgh
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).MktCodes = InitialAllocation.AssetList(i).MktCodes
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).MktName = InitialAllocation.AssetList(i).MktName
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).MktRiskProfile = InitialAllocation.AssetList(i).MktRiskProfile
                RescaleAssetAllocation.AssetList(RescaleAssetAllocation.AssetList.GetUpperBound(0)).WghSigns = InitialAllocation.AssetList(i).WghSigns

            End If

        Next

    End Function

    ''' <summary>
    ''' Portfolio return and volatility built from the saved correlations and each asset's
    ''' ExpSigma12m. If the correlation file is missing, the result keeps default values.
    ''' </summary>
    Public Function GetPortfolioRetVol(ByVal ListOfAssets() As AssetAllocation, SetOfReturns As String) As MarkowOpt

        ' The settings supply the .rfct folder and file name used when there are two or more
        ' assets.
        Dim UserSet As UserSettings = DataBaseFunctions.GetSavedUserSettings()

        Dim NumOfAssets As Integer = ListOfAssets.GetUpperBound(0) + 1

        ' With one asset, its own return and sigma are returned, and weight, sign and leverage are
        ' not applied. An empty array throws here.
        If NumOfAssets < 2 Then

            GetPortfolioRetVol.ExpRet12m = ListOfAssets(0).ExpRet12m
            GetPortfolioRetVol.ExpVol12m = ListOfAssets(0).ExpSigma12m

        Else

            Dim MktRhoPairs(0 To NumOfAssets - 1, 0 To NumOfAssets - 1) As RhoPairs, RFCTfullPath As String, RFCTtext() As String, RFCTrows As Integer
            Dim SingleSav(), SavedRfct() As SavedCorrelations
            Dim SingleRhoPair() As RhoPairs
            Dim i As Integer, j As Integer, k As Integer
            Dim dRes As DialogResult
            Dim MyRho(,) As Double, MySpecDec As EigenSystem
            Dim LambdaGt As Boolean, MyNewRho(,) As Double
            Dim CovarMatr(,) As Double

            ' This uses the same "\" join, and the same rule for RfctPath, as GetAutoFrontier.
            RFCTfullPath = UserSet.RfctPath + "\" + UserSet.RfctFile
            If Not FileIO.FileSystem.FileExists(RFCTfullPath) Then
                ' Shows the message and leaves the result at its default.
                dRes = MessageBox.Show("Dati di correlazione non disponibili", "File .rfct non trovato", MessageBoxButtons.OK)
            Else

                RFCTtext = System.IO.File.ReadAllLines(RFCTfullPath)
                ' An empty file gives 0 rows, and every pair then falls back to rho = 1, as in
                ' GetAutoFrontier.
                RFCTrows = RFCTtext.Count

                ReDim SingleSav(0 To RFCTrows - 1)

                For i = 0 To RFCTrows - 1
                    SingleSav(i) = DataBaseFunctions.ParseSavedCorr(RFCTtext(i))
                Next

                ReDim SingleRhoPair(0 To RFCTrows - 1)

                For i = 0 To RFCTrows - 1
                    SingleRhoPair(i).Mkt1 = SingleSav(i).Mkt1
                    SingleRhoPair(i).Mkt2 = SingleSav(i).Mkt2
                    SingleRhoPair(i).Rho = SingleSav(i).Rho
                Next

                For i = 0 To NumOfAssets - 1
                    For j = 0 To NumOfAssets - 1
                        MktRhoPairs(i, j).Mkt1 = ListOfAssets(i).MktCodes
                        MktRhoPairs(i, j).Mkt2 = ListOfAssets(j).MktCodes
                        ' Same lookup as GetAutoFrontier, keyed on MktCodes. Missing pairs get rho
                        ' = 1.
                        MktRhoPairs(i, j).Rho = MatchRhoCoefficient(MktRhoPairs(i, j).Mkt1, MktRhoPairs(i, j).Mkt2, SingleRhoPair)
                    Next
                Next

                ReDim MyRho(0 To NumOfAssets - 1, 0 To NumOfAssets - 1)

                For i = 0 To NumOfAssets - 1
                    For j = 0 To NumOfAssets - 1
                        ' MyRho is the Double grid handed to SpectralDecomp.
                        MyRho(i, j) = MktRhoPairs(i, j).Rho
                    Next
                Next

                LambdaGt = True

                ' As in GetAutoFrontier, negative eigenvalues would make PortOpt's Sqrt return
                ' NaN, so such a matrix goes through FixedCorrMatr.
                MySpecDec = SpectralDecomp(MyRho)

                For i = 0 To NumOfAssets - 1
                    ' As in GetAutoFrontier, only the first n eigenvalues are read, and an
                    ' eigenvalue of exactly 0 passes.
                    If MySpecDec.EigenValues(i) < 0 Then LambdaGt = False
                Next

                If Not LambdaGt Then
                    MyRho = FixedCorrMatr(MyRho, MySpecDec)
                    For i = 0 To NumOfAssets - 1
                        For j = 0 To NumOfAssets - 1
                            ' The write-back matters because CovarMatr is built from MktRhoPairs,
                            ' not from MyRho.
                            MktRhoPairs(i, j).Rho = MyRho(i, j)
                        Next
                    Next
                End If

                ReDim CovarMatr(0 To NumOfAssets - 1, 0 To NumOfAssets - 1)

                For i = 0 To NumOfAssets - 1
                    For j = 0 To NumOfAssets - 1
                        ' Uses the 12-month sigmas already stored on each asset. Suitability and
                        ' EvaluateRiskSources overwrite them before calling.
                        CovarMatr(i, j) = ListOfAssets(i).ExpSigma12m * ListOfAssets(j).ExpSigma12m * MktRhoPairs(i, j).Rho
                    Next
                Next

                ' PortOpt applies each asset's WghValues, WghSigns and Leverage, so the caller's
                ' weights decide the result along with the sigmas.
                GetPortfolioRetVol = PortOpt(CovarMatr, ListOfAssets)

            End If
        End If

    End Function

    ''' <summary>
    ''' One standard normal draw by the cosine branch of Box-Muller; the sine partner is discarded.
    ''' Rnd can return 0, and Log(0) is negative infinity, which makes the sample infinite.
    ''' </summary>
    Public Function BoxMuller() As Double

        Dim U1 As Double, U2 As Double, z0 As Double
        Dim Pai As Double = 3.1415926536

        ' Rnd draws from [0, 1). U1 feeds the logarithm and U2 the angle.
        U1 = Rnd()
        U2 = Rnd()

        ' Example: U1 0.5 and U2 0 give sqrt(-2 ln 0.5) * cos 0 = sqrt(1.3863) = 1.1774.
        z0 = Math.Sqrt(-2 * Math.Log(U1)) * Math.Cos(2 * Pai * U2)
        Return z0

    End Function

    ''' <summary>
    ''' Geometric Brownian motion path. Element 0 is InitialValue and there is one step per element
    ''' after it. NumOfWeeks should be whole: the array bound rounds it, but the loop stops at the
    ''' last whole step. For example, 10.6 sizes 0 to 11 and leaves element 11 at 0.
    ''' </summary>
    Public Function MC_SinglePath(ByVal InitialValue As Double, ByVal Drift As Double, ByVal Sigma As Double, ByVal NumOfWeeks As Double) As Double()

        ' Drift and Sigma must be in the units for which one step equals this TimeStep.
        Dim TimeStep As Double = 1 / 52
        Dim Random_Z As Double
        ' The -0.5*sigma^2 term makes each step's expected growth factor exp(Drift * TimeStep).
        Dim A As Double = (Drift - 0.5 * Sigma ^ 2) * TimeStep
        ' i is Double, and the For loop runs while i is at most NumOfWeeks.
        Dim i As Double
        Dim OutputPath(0 To NumOfWeeks) As Double

        OutputPath(0) = InitialValue

        ' Each step multiplies the previous value by an exponential, so the path stays positive
        ' whenever InitialValue is positive.
        For i = 1 To NumOfWeeks
            Random_Z = BoxMuller()
            ' Example: Drift 0.08, Sigma 0.2 and Z = 0 give A = (0.08 - 0.02)/52 = 0.001154, so
            ' that step's factor is exp(0.001154) = 1.001155.
            OutputPath(i) = OutputPath(i - 1) * Math.Exp(A + Sigma * Math.Sqrt(TimeStep) * Random_Z)
        Next

        ' For a whole NumOfWeeks the array holds NumOfWeeks + 1 values: the starting value plus
        ' one per week.
        Return OutputPath

    End Function

    ''' <summary>
    ''' Reads every row of the .amrp file. A missing file shows a message and returns Nothing. An
    ''' empty file returns one empty entry.
    ''' </summary>
    Public Function GetAutoMktRisk() As AutoMarketRisk()

        Dim UserSet As UserSettings = DataBaseFunctions.GetSavedUserSettings()
        ' The path is joined with a literal "\", as for the other settings files.
        Dim FullPath As String = UserSet.AmrpPath + "\" + UserSet.AmrpFile

        If Not FileIO.FileSystem.FileExists(FullPath) Then
            MsgBox("Unable to find valid .amrp (AutoMarketRisk) file", MsgBoxStyle.Critical, "Error")
        Else
            Dim SR As StreamReader, TempRow As String, TempStruct As AutoMarketRisk
            Dim MyGetAutoMktRisk(0 To 0) As AutoMarketRisk
            SR = New System.IO.StreamReader(FullPath)
            ' Every line, including any header, is parsed as a row.
            Do Until SR.EndOfStream
                TempRow = SR.ReadLine
                TempStruct = DataBaseFunctions.ParseAutomaticMarketRisk(TempRow)
                ' Slot 0 is refilled while its AssetClass is still empty, so a leading row with an
                ' empty AssetClass is replaced by the next row.
                If MyGetAutoMktRisk(0).AssetClass = "" Then
                    MyGetAutoMktRisk(0).AssetClass = TempStruct.AssetClass
                    MyGetAutoMktRisk(0).Domestic = TempStruct.Domestic
                    MyGetAutoMktRisk(0).Duration = TempStruct.Duration
                    MyGetAutoMktRisk(0).Fx = TempStruct.Fx
                    MyGetAutoMktRisk(0).MarketType = TempStruct.MarketType
                    MyGetAutoMktRisk(0).Rating = TempStruct.Rating
                Else
                    ReDim Preserve MyGetAutoMktRisk(0 To MyGetAutoMktRisk.GetUpperBound(0) + 1)
                    ' Once slot 0 is filled, later rows are appended even when their AssetClass is
                    ' empty. Only leading empty rows are replaced.
                    MyGetAutoMktRisk(MyGetAutoMktRisk.GetUpperBound(0)).AssetClass = TempStruct.AssetClass
                    MyGetAutoMktRisk(MyGetAutoMktRisk.GetUpperBound(0)).Domestic = TempStruct.Domestic
                    MyGetAutoMktRisk(MyGetAutoMktRisk.GetUpperBound(0)).Duration = TempStruct.Duration
                    MyGetAutoMktRisk(MyGetAutoMktRisk.GetUpperBound(0)).Fx = TempStruct.Fx
                    MyGetAutoMktRisk(MyGetAutoMktRisk.GetUpperBound(0)).MarketType = TempStruct.MarketType
                    MyGetAutoMktRisk(MyGetAutoMktRisk.GetUpperBound(0)).Rating = TempStruct.Rating
                End If
            Loop
            SR.Close()
            ' This is assigned only when the file exists. Otherwise the function returns Nothing,
            ' which GetMarketRisk replaces with an empty table.
            GetAutoMktRisk = MyGetAutoMktRisk
        End If

    End Function

    ''' <summary>
    ''' Finds the first .mkrp row with this MktCode. If Risk is "Auto", it resolves the level from
    ''' the .amrp table. A missing file or no matching row leaves default values.
    ''' </summary>
    Public Function GetMarketRisk(ByVal MktCode As String, ByVal DomesticFx As String) As MarketRisk

        Dim UserSet As UserSettings = DataBaseFunctions.GetSavedUserSettings()
        Dim FullPath As String = UserSet.MkrpPath + "\" + UserSet.MkrpFile

        If Not FileIO.FileSystem.FileExists(FullPath) Then
            MsgBox("Unable to find valid .mkrp (MarketRisk) file", MsgBoxStyle.Critical, "Error")
        Else
            Dim SR As StreamReader, TempRow As String, TempStruct As MarketRisk
            SR = New System.IO.StreamReader(FullPath)
            ' Declared without New, so when no code matches, every field stays at its default,
            ' including Risk.
            Dim MyGetMarketRisk As MarketRisk
            Do Until SR.EndOfStream
                TempRow = SR.ReadLine
                TempStruct = DataBaseFunctions.ParseMarketRisk(TempRow)
                ' The first matching code wins; later duplicates are ignored.
                If TempStruct.MktCode = MktCode Then
                    MyGetMarketRisk.AssetClass = TempStruct.AssetClass
                    MyGetMarketRisk.Crncy = TempStruct.Crncy
                    MyGetMarketRisk.Duration = TempStruct.Duration
                    MyGetMarketRisk.MktCode = TempStruct.MktCode
                    MyGetMarketRisk.MktName = TempStruct.MktName
                    MyGetMarketRisk.MktType = TempStruct.MktType
                    MyGetMarketRisk.Rating = TempStruct.Rating
                    MyGetMarketRisk.Risk = TempStruct.Risk
                    Exit Do
                End If
            Loop
            SR.Close()

            ' If no auto row matches, Risk stays "Auto". That string matches no bucket in
            ' Suitability, so the market's weight is counted nowhere.
            If MyGetMarketRisk.Risk = "Auto" Then
                ' If the .amrp file is missing, GetAutoMktRisk shows its message and returns
                ' Nothing. An empty table is used then, so Risk stays "Auto".
                Dim MyAutoMktRisk As AutoMarketRisk() = GetAutoMktRisk()
                If MyAutoMktRisk Is Nothing Then MyAutoMktRisk = New AutoMarketRisk() {}
                ' A match needs AssetClass, Duration, Rating and MarketType all equal. The first
                ' .amrp row that matches all four ends the search.
                For i = 0 To MyAutoMktRisk.GetUpperBound(0)
                    If MyAutoMktRisk(i).AssetClass = MyGetMarketRisk.AssetClass Then
                        If MyAutoMktRisk(i).Duration = MyGetMarketRisk.Duration Then
                            If MyAutoMktRisk(i).Rating = MyGetMarketRisk.Rating Then
                                ' TempStruct still holds the matched row here, because the read
                                ' loop exits right after copying it. If no row matched, it holds
                                ' the last row read.
                                If MyAutoMktRisk(i).MarketType = TempStruct.MktType Then
                                    ' The two tests exclude each other. A market in the domestic
                                    ' currency gets the Domestic column; any other currency gets
                                    ' the Fx column.
                                    If MyGetMarketRisk.Crncy = DomesticFx Then
                                        MyGetMarketRisk.Risk = MyAutoMktRisk(i).Domestic
                                    End If
                                    If MyGetMarketRisk.Crncy <> DomesticFx Then
                                        MyGetMarketRisk.Risk = MyAutoMktRisk(i).Fx
                                    End If
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                Next
            End If
            ' This is assigned only when the .mkrp file exists. Otherwise the function returns a
            ' default MarketRisk.
            GetMarketRisk = MyGetMarketRisk
        End If

    End Function

    ''' <summary>
    ''' Tests one portfolio against the seven client risk profiles in the .clrp file: bucket weights
    ''' (rule 1), volatility (rule 2) and VaR (rule 3). If the file is missing, the result keeps
    ''' default values. CurrPtf has already been changed by then.
    ''' </summary>
    Public Function Suitability(ByVal CurrPtf() As AssetAllocation, ByVal DomesticFX As String, ByVal PtfName As String, ByVal SetOfReturns As String) As SuitabilityTest

        ' Filled only when the .clrp file is found, and returned from that branch.
        Dim CtlSuitabilityResults As SuitabilityTest
        Dim UserSet As UserSettings = DataBaseFunctions.GetSavedUserSettings()

        Dim i As Integer
        ' Each asset triggers two GetMktExpRetVol calls with the same arguments, one for the
        ' return and one for the sigma.
        For i = 0 To CurrPtf.GetUpperBound(0)
            ' Writes into the caller's array. The array is a reference even when passed ByVal. A
            ' 9-month percent return becomes 12-month with a factor of 4/3, and the division by
            ' 100 makes it a fraction. Example: 6 gives 8, which gives 0.08.
            CurrPtf(i).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(CurrPtf(i).MktName, SetOfReturns).ExpRet9m, "9m", "12m") / 100
            ' Weekly percent sigma times sqrt(52), then converted to a fraction. Example: 2 gives
            ' 14.42, which gives 0.1442.
            CurrPtf(i).ExpSigma12m = SigmaBasedChangedIID(GetMktExpRetVol(CurrPtf(i).MktName, SetOfReturns).ExpVol1w, "1w", "12m") / 100
        Next

        ' Each call to GetPortfolioRetVol reads and parses the correlation file again.
        Dim ptfExpRet As Double = GetPortfolioRetVol(CurrPtf, SetOfReturns).ExpRet12m
        ' Both values are annual fractions. Rule 2 compares ptfExpVol directly, and rule 3
        ' rescales both to each profile's horizon.
        Dim ptfExpVol As Double = GetPortfolioRetVol(CurrPtf, SetOfReturns).ExpVol12m

        For i = 0 To CurrPtf.GetUpperBound(0)
            ' Each call opens the .mkrp file, and an "Auto" row also opens the .amrp file. An
            ' n-asset portfolio therefore reads them up to n times each.
            CurrPtf(i).MktRiskProfile = GetMarketRisk(CurrPtf(i).MktCodes, DomesticFX)
        Next

        ' The five bucket totals are sums of raw WghValues, with no leverage or sign applied.
        Dim ptfVeryLow As Double = 0
        Dim PtfLow As Double = 0
        Dim ptfMedium As Double = 0
        Dim ptfHigh As Double = 0
        Dim ptfVeryHigh As Double = 0

        For i = 0 To CurrPtf.GetUpperBound(0)
            ' Labels match exactly and are case sensitive. Any other Risk value, including an
            ' unresolved "Auto" or an empty string, adds to no bucket. The five weights can then
            ' sum to less than the portfolio total.
            Select Case (CurrPtf(i).MktRiskProfile.Risk)
                Case "Very low"
                    ' Example: weights 0.3 "Low", 0.5 "Medium" and 0.2 with an unresolved "Auto"
                    ' give Low 0.3 and Medium 0.5, a bucket total of 0.8.
                    ptfVeryLow = ptfVeryLow + CurrPtf(i).WghValues
                Case "Low"
                    PtfLow = PtfLow + CurrPtf(i).WghValues
                Case "Medium"
                    ptfMedium = ptfMedium + CurrPtf(i).WghValues
                Case "High"
                    ptfHigh = ptfHigh + CurrPtf(i).WghValues
                Case "Very high"
                    ptfVeryHigh = ptfVeryHigh + CurrPtf(i).WghValues
            End Select
        Next

        ' Profiles are read in file order. Slot 0 is P1 and slot 6 is P7.
        Dim MyClrp(0 To 6) As ClientRiskProfile
        Dim ClrpFullPath As String = UserSet.ClrpPath
        ClrpFullPath = ClrpFullPath + "\" + UserSet.ClrpFile

        If Not FileIO.FileSystem.FileExists(ClrpFullPath) Then
            MsgBox("Unable to find valid .clrp (Client Risk Profile) file", MsgBoxStyle.Critical, "Error")
        Else
            ' The first seven lines become profiles P1 to P7 in order, so a header line would be
            ' read as P1.
            Dim SR As New IO.StreamReader(ClrpFullPath), CurrRow As String, TempClrp As ClientRiskProfile
            Dim MycrpLastLevel(0 To 7) As ClientRiskProfile
            ' SRcounter is both the next slot index and the number of profiles read so far.
            Dim SRcounter As Integer = 0

            ' Reads at most seven profiles, one per line. If the file is shorter, the remaining
            ' slots keep default values with empty strings and zero limits.
            Do Until SR.EndOfStream = True Or SRcounter > 6
                ' An eighth line is never read, because the loop test stops once SRcounter reaches
                ' 7.
                CurrRow = SR.ReadLine
                TempClrp = DataBaseFunctions.ParseClientRiskProfile(CurrRow)
                MyClrp(SRcounter) = TempClrp
                SRcounter = SRcounter + 1
            Loop

            SR.Close()

            '*** Check Rule 1

            Dim P1_rule_1 As Boolean = False
            ' Rule 1: each risk bucket's weight must lie inside that profile's [Min, Max]. Both
            ' ends are inclusive, and the limits are read as percentages. Example: Risk1Min 20 and
            ' Risk1Max 50 accept a very-low weight of 0.30.
            If (MyClrp(0).Risk1Max / 100 >= ptfVeryLow) And (MyClrp(0).Risk1Min / 100 <= ptfVeryLow) Then
                ' The five range tests are nested, so all five must hold at once. One failure
                ' leaves the flag False.
                If (MyClrp(0).Risk2Max / 100 >= PtfLow) And (MyClrp(0).Risk2Min / 100 <= PtfLow) Then
                    If (MyClrp(0).Risk3Max / 100 >= ptfMedium) And (MyClrp(0).Risk3Min / 100 <= ptfMedium) Then
                        If (MyClrp(0).Risk4Max / 100 >= ptfHigh) And (MyClrp(0).Risk4Min / 100 <= ptfHigh) Then
                            ' Weight that fell in no bucket enters none of the five range tests,
                            ' so rule 1 does not see an unclassified share.
                            If (MyClrp(0).Risk5Max / 100 >= ptfVeryHigh) And (MyClrp(0).Risk5Min / 100 <= ptfVeryHigh) Then P1_rule_1 = True
                        End If
                    End If
                End If
            End If
            ' An "N" turns rule 1 off by forcing it to pass. Any other value, including an empty
            ' or lower-case flag, keeps the bucket test in force.
            If MyClrp(0).Rule1ON = "N" Then P1_rule_1 = True

            Dim P2_rule_1 As Boolean = False
            ' Example: buckets 0, 0.3, 0.5, 0.2 and 0 pass a profile whose Min-Max pairs are 0-10,
            ' 20-40, 40-60, 0-30 and 0-0.
            If (MyClrp(1).Risk1Max / 100 >= ptfVeryLow) And (MyClrp(1).Risk1Min / 100 <= ptfVeryLow) Then
                If (MyClrp(1).Risk2Max / 100 >= PtfLow) And (MyClrp(1).Risk2Min / 100 <= PtfLow) Then
                    If (MyClrp(1).Risk3Max / 100 >= ptfMedium) And (MyClrp(1).Risk3Min / 100 <= ptfMedium) Then
                        If (MyClrp(1).Risk4Max / 100 >= ptfHigh) And (MyClrp(1).Risk4Min / 100 <= ptfHigh) Then
                            If (MyClrp(1).Risk5Max / 100 >= ptfVeryHigh) And (MyClrp(1).Risk5Min / 100 <= ptfVeryHigh) Then P2_rule_1 = True
                        End If
                    End If
                End If
            End If
            If MyClrp(1).Rule1ON = "N" Then P2_rule_1 = True

            Dim P3_rule_1 As Boolean = False
            ' A profile slot the file never filled has every Min and Max at 0, so rule 1 passes
            ' there only when every bucket weight is 0.
            If (MyClrp(2).Risk1Max / 100 >= ptfVeryLow) And (MyClrp(2).Risk1Min / 100 <= ptfVeryLow) Then
                If (MyClrp(2).Risk2Max / 100 >= PtfLow) And (MyClrp(2).Risk2Min / 100 <= PtfLow) Then
                    If (MyClrp(2).Risk3Max / 100 >= ptfMedium) And (MyClrp(2).Risk3Min / 100 <= ptfMedium) Then
                        If (MyClrp(2).Risk4Max / 100 >= ptfHigh) And (MyClrp(2).Risk4Min / 100 <= ptfHigh) Then
                            If (MyClrp(2).Risk5Max / 100 >= ptfVeryHigh) And (MyClrp(2).Risk5Min / 100 <= ptfVeryHigh) Then P3_rule_1 = True
                        End If
                    End If
                End If
            End If
            If MyClrp(2).Rule1ON = "N" Then P3_rule_1 = True

            Dim P4_rule_1 As Boolean = False
            ' The limits are divided by 100, so a limit written as a fraction, such as 0.5 for
            ' half the portfolio, is read as 0.5 percent.
            If (MyClrp(3).Risk1Max / 100 >= ptfVeryLow) And (MyClrp(3).Risk1Min / 100 <= ptfVeryLow) Then
                If (MyClrp(3).Risk2Max / 100 >= PtfLow) And (MyClrp(3).Risk2Min / 100 <= PtfLow) Then
                    If (MyClrp(3).Risk3Max / 100 >= ptfMedium) And (MyClrp(3).Risk3Min / 100 <= ptfMedium) Then
                        If (MyClrp(3).Risk4Max / 100 >= ptfHigh) And (MyClrp(3).Risk4Min / 100 <= ptfHigh) Then
                            If (MyClrp(3).Risk5Max / 100 >= ptfVeryHigh) And (MyClrp(3).Risk5Min / 100 <= ptfVeryHigh) Then P4_rule_1 = True
                        End If
                    End If
                End If
            End If
            If MyClrp(3).Rule1ON = "N" Then P4_rule_1 = True

            Dim P5_rule_1 As Boolean = False
            If (MyClrp(4).Risk1Max / 100 >= ptfVeryLow) And (MyClrp(4).Risk1Min / 100 <= ptfVeryLow) Then
                If (MyClrp(4).Risk2Max / 100 >= PtfLow) And (MyClrp(4).Risk2Min / 100 <= PtfLow) Then
                    If (MyClrp(4).Risk3Max / 100 >= ptfMedium) And (MyClrp(4).Risk3Min / 100 <= ptfMedium) Then
                        If (MyClrp(4).Risk4Max / 100 >= ptfHigh) And (MyClrp(4).Risk4Min / 100 <= ptfHigh) Then
                            If (MyClrp(4).Risk5Max / 100 >= ptfVeryHigh) And (MyClrp(4).Risk5Min / 100 <= ptfVeryHigh) Then P5_rule_1 = True
                        End If
                    End If
                End If
            End If
            If MyClrp(4).Rule1ON = "N" Then P5_rule_1 = True

            Dim P6_rule_1 As Boolean = False
            If (MyClrp(5).Risk1Max / 100 >= ptfVeryLow) And (MyClrp(5).Risk1Min / 100 <= ptfVeryLow) Then
                If (MyClrp(5).Risk2Max / 100 >= PtfLow) And (MyClrp(5).Risk2Min / 100 <= PtfLow) Then
                    If (MyClrp(5).Risk3Max / 100 >= ptfMedium) And (MyClrp(5).Risk3Min / 100 <= ptfMedium) Then
                        If (MyClrp(5).Risk4Max / 100 >= ptfHigh) And (MyClrp(5).Risk4Min / 100 <= ptfHigh) Then
                            If (MyClrp(5).Risk5Max / 100 >= ptfVeryHigh) And (MyClrp(5).Risk5Min / 100 <= ptfVeryHigh) Then P6_rule_1 = True
                        End If
                    End If
                End If
            End If
            If MyClrp(5).Rule1ON = "N" Then P6_rule_1 = True

            Dim P7_rule_1 As Boolean = False
            If (MyClrp(6).Risk1Max / 100 >= ptfVeryLow) And (MyClrp(6).Risk1Min / 100 <= ptfVeryLow) Then
                If (MyClrp(6).Risk2Max / 100 >= PtfLow) And (MyClrp(6).Risk2Min / 100 <= PtfLow) Then
                    If (MyClrp(6).Risk3Max / 100 >= ptfMedium) And (MyClrp(6).Risk3Min / 100 <= ptfMedium) Then
                        If (MyClrp(6).Risk4Max / 100 >= ptfHigh) And (MyClrp(6).Risk4Min / 100 <= ptfHigh) Then
                            If (MyClrp(6).Risk5Max / 100 >= ptfVeryHigh) And (MyClrp(6).Risk5Min / 100 <= ptfVeryHigh) Then P7_rule_1 = True
                        End If
                    End If
                End If
            End If
            If MyClrp(6).Rule1ON = "N" Then P7_rule_1 = True

            '*** Check Rule 2 I'll use Sigma for volatility

            Dim P1_rule_2 As Boolean = False
            ' Rule 2 compares the annual portfolio volatility with SigmaMax. SigmaMax may carry a
            ' "%" sign. CDbl parses it with the current culture, and an empty or non-numeric value
            ' throws.
            If ptfExpVol <= CDbl(Replace(MyClrp(0).SigmaMax, "%", "")) / 100 Then P1_rule_2 = True

            Dim P2_rule_2 As Boolean = False
            ' Example: ptfExpVol 0.12 against SigmaMax "10%" tests 0.12 <= 0.10 and fails. Against
            ' "15" it passes, with or without the percent sign.
            If ptfExpVol <= CDbl(Replace(MyClrp(1).SigmaMax, "%", "")) / 100 Then P2_rule_2 = True

            Dim P3_rule_2 As Boolean = False
            If ptfExpVol <= CDbl(Replace(MyClrp(2).SigmaMax, "%", "")) / 100 Then P3_rule_2 = True

            Dim P4_rule_2 As Boolean = False
            If ptfExpVol <= CDbl(Replace(MyClrp(3).SigmaMax, "%", "")) / 100 Then P4_rule_2 = True

            Dim P5_rule_2 As Boolean = False
            If ptfExpVol <= CDbl(Replace(MyClrp(4).SigmaMax, "%", "")) / 100 Then P5_rule_2 = True

            Dim P6_rule_2 As Boolean = False
            If ptfExpVol <= CDbl(Replace(MyClrp(5).SigmaMax, "%", "")) / 100 Then P6_rule_2 = True

            Dim P7_rule_2 As Boolean = False
            ' Rule 2 uses the annual volatility only. SigmaMax has no horizon of its own.
            If ptfExpVol <= CDbl(Replace(MyClrp(6).SigmaMax, "%", "")) / 100 Then P7_rule_2 = True

            ' Applied after the comparisons, so a disabled rule 2 passes whatever the volatility.
            If MyClrp(0).Rule2ON = "N" Then P1_rule_2 = True
            ' Only an upper-case "N" forces the pass. A flag "n" leaves the comparison result in
            ' place.
            If MyClrp(1).Rule2ON = "N" Then P2_rule_2 = True
            If MyClrp(2).Rule2ON = "N" Then P3_rule_2 = True
            If MyClrp(3).Rule2ON = "N" Then P4_rule_2 = True
            If MyClrp(4).Rule2ON = "N" Then P5_rule_2 = True
            If MyClrp(5).Rule2ON = "N" Then P6_rule_2 = True
            If MyClrp(6).Rule2ON = "N" Then P7_rule_2 = True

            '*** Check Rule 3

            Dim mysigmasca As Double = SigmaBasedChangedIID(ptfExpVol, "1y", "1w")

            ' Rule 3: the annual sigma was turned into a weekly one just above. Each profile then
            ' rescales it from weekly to its own horizon, which gives the same result as scaling
            ' straight from one year.
            Dim myretsca As Double = ptfExpRet

            Dim P1_rule_3 As Boolean = False
            ' VarConf may carry "%". Either "95%" or "0.95" reaches GetVar as a usable level,
            ' because GetVar divides values above 1 by 100.
            Dim myConf As Double = CDbl(Replace(MyClrp(0).VarConf, "%", ""))
            Dim myHor As String = MyClrp(0).VarTime
            ' Only these four texts are mapped. Any other VarTime reaches GetFreqFactor unchanged
            ' and is treated as a 12-month horizon.
            If myHor = "1 week" Then myHor = "1w"
            If myHor = "1 month" Then myHor = "1m"
            If myHor = "3 months" Then myHor = "3m"
            If myHor = "6 months" Then myHor = "6m"

            ' Return and sigma are passed in percent, so myvar is in percent as well. Example:
            ' return 0.08, volatility 0.1442, "1m", 95%. Return is 8/12 = 0.667. Sigma is 2 *
            ' sqrt(52/12) = 4.163. VaR is 0.667 - 1.6449*4.163 = -6.18.
            Dim myvar As Double = GetVar(ReturnBaseChanged(myretsca * 100, "1y", myHor), SigmaBasedChangedIID(mysigmasca * 100, "1w", myHor), myConf, 1)

            ' VarMax is compared in percent units. With VarMax 10, -6.18 >= -10 passes.
            If myvar >= (-1) * MyClrp(0).VarMax Then P1_rule_3 = True

            With CtlSuitabilityResults
                .TestedPtfName = PtfName
                ' TestedPtfName is set only here. The other profiles add just their own VaR
                ' fields.
                .P1_Var_Confidence = myConf
                .P1_Var_Horizon = myHor
                .P1_Var_Val = myvar
                ' Var_Val is stored in percent, while Var_Limit is stored divided by 100, so the
                ' two fields are on different scales.
                .P1_Var_Limit = MyClrp(0).VarMax / 100
            End With

            Dim P2_rule_3 As Boolean = False
            ' myConf and myHor are reused for each profile, so each block sets both before calling
            ' GetVar.
            myConf = CDbl(Replace(MyClrp(1).VarConf, "%", ""))
            myHor = MyClrp(1).VarTime
            If myHor = "1 week" Then myHor = "1w"
            If myHor = "1 month" Then myHor = "1m"
            If myHor = "3 months" Then myHor = "3m"
            If myHor = "6 months" Then myHor = "6m"

            ' Example for "3m" at 99%: return 8 becomes 8/4 = 2, weekly sigma 2 becomes 2*sqrt(13)
            ' = 7.211, and the VaR is 2 - 2.3263*7.211 = -14.78.
            myvar = GetVar(ReturnBaseChanged(myretsca * 100, "1y", myHor), SigmaBasedChangedIID(mysigmasca * 100, "1w", myHor), myConf, 1)

            ' With VarMax 15, -14.78 >= -15 passes. With VarMax 12 it fails.
            If myvar >= (-1) * MyClrp(1).VarMax Then P2_rule_3 = True

            With CtlSuitabilityResults
                .P2_Var_Confidence = myConf
                .P2_Var_Horizon = myHor
                .P2_Var_Val = myvar
                .P2_Var_Limit = MyClrp(1).VarMax / 100
            End With

            Dim P3_rule_3 As Boolean = False
            myConf = CDbl(Replace(MyClrp(2).VarConf, "%", ""))
            ' A VarTime of "12 months" or "1 year" is not mapped. GetFreqFactor returns 1 for it,
            ' which is the twelve-month horizon anyway.
            myHor = MyClrp(2).VarTime
            If myHor = "1 week" Then myHor = "1w"
            If myHor = "1 month" Then myHor = "1m"
            If myHor = "3 months" Then myHor = "3m"
            If myHor = "6 months" Then myHor = "6m"

            ' Example for "1w" at 95%: return 8 becomes 8/52 = 0.154, the weekly sigma 2 is
            ' unchanged, and the VaR is 0.154 - 3.290 = -3.14.
            myvar = GetVar(ReturnBaseChanged(myretsca * 100, "1y", myHor), SigmaBasedChangedIID(mysigmasca * 100, "1w", myHor), myConf, 1)
            If myvar >= (-1) * MyClrp(2).VarMax Then P3_rule_3 = True

            With CtlSuitabilityResults
                .P3_Var_Confidence = myConf
                .P3_Var_Horizon = myHor
                .P3_Var_Val = myvar
                .P3_Var_Limit = MyClrp(2).VarMax / 100
            End With

            Dim P4_rule_3 As Boolean = False
            ' A VarConf of 70 passes GetVar's floor, becomes 0.70 and finds no row, so the VaR
            ' here equals the scaled return alone.
            myConf = CDbl(Replace(MyClrp(3).VarConf, "%", ""))
            myHor = MyClrp(3).VarTime
            If myHor = "1 week" Then myHor = "1w"
            If myHor = "1 month" Then myHor = "1m"
            If myHor = "3 months" Then myHor = "3m"
            If myHor = "6 months" Then myHor = "6m"

            ' Example for "6m" at 90%: return 8 becomes 4, sigma 2 becomes 2*sqrt(26) = 10.198,
            ' and the VaR is 4 - 1.2816*10.198 = -9.07.
            myvar = GetVar(ReturnBaseChanged(myretsca * 100, "1y", myHor), SigmaBasedChangedIID(mysigmasca * 100, "1w", myHor), myConf, 1)
            If myvar >= (-1) * MyClrp(3).VarMax Then P4_rule_3 = True

            With CtlSuitabilityResults
                .P4_Var_Confidence = myConf
                .P4_Var_Horizon = myHor
                .P4_Var_Val = myvar
                .P4_Var_Limit = MyClrp(3).VarMax / 100
            End With

            Dim P5_rule_3 As Boolean = False
            myConf = CDbl(Replace(MyClrp(4).VarConf, "%", ""))
            ' A label such as "1 Week" differs in case from "1 week". It is not mapped and counts
            ' as twelve months.
            myHor = MyClrp(4).VarTime
            If myHor = "1 week" Then myHor = "1w"
            If myHor = "1 month" Then myHor = "1m"
            If myHor = "3 months" Then myHor = "3m"
            If myHor = "6 months" Then myHor = "6m"

            ' Every profile's VaR starts from the same ptfExpRet and weekly sigma. Only the
            ' horizon and the confidence change from one profile to the next.
            myvar = GetVar(ReturnBaseChanged(myretsca * 100, "1y", myHor), SigmaBasedChangedIID(mysigmasca * 100, "1w", myHor), myConf, 1)
            If myvar >= (-1) * MyClrp(4).VarMax Then P5_rule_3 = True

            With CtlSuitabilityResults
                .P5_Var_Confidence = myConf
                .P5_Var_Horizon = myHor
                .P5_Var_Val = myvar
                .P5_Var_Limit = MyClrp(4).VarMax / 100
            End With

            Dim P6_rule_3 As Boolean = False
            myConf = CDbl(Replace(MyClrp(5).VarConf, "%", ""))
            myHor = MyClrp(5).VarTime
            If myHor = "1 week" Then myHor = "1w"
            If myHor = "1 month" Then myHor = "1m"
            If myHor = "3 months" Then myHor = "3m"
            If myHor = "6 months" Then myHor = "6m"

            ' VarMax is read as a positive loss in percent. A negative VarMax turns the limit
            ' positive and demands a VaR above it.
            myvar = GetVar(ReturnBaseChanged(myretsca * 100, "1y", myHor), SigmaBasedChangedIID(mysigmasca * 100, "1w", myHor), myConf, 1)
            If myvar >= (-1) * MyClrp(5).VarMax Then P6_rule_3 = True

            With CtlSuitabilityResults
                .P6_Var_Confidence = myConf
                .P6_Var_Horizon = myHor
                .P6_Var_Val = myvar
                .P6_Var_Limit = MyClrp(5).VarMax / 100
            End With

            Dim P7_rule_3 As Boolean = False
            myConf = CDbl(Replace(MyClrp(6).VarConf, "%", ""))
            myHor = MyClrp(6).VarTime
            If myHor = "1 week" Then myHor = "1w"
            If myHor = "1 month" Then myHor = "1m"
            If myHor = "3 months" Then myHor = "3m"
            If myHor = "6 months" Then myHor = "6m"

            ' Example: "1m" at 95% for the sample portfolio gives -6.18. That passes VarMax 10 and
            ' fails VarMax 5.
            myvar = GetVar(ReturnBaseChanged(myretsca * 100, "1y", myHor), SigmaBasedChangedIID(mysigmasca * 100, "1w", myHor), myConf, 1)
            If myvar >= (-1) * MyClrp(6).VarMax Then P7_rule_3 = True

            With CtlSuitabilityResults
                .P7_Var_Confidence = myConf
                .P7_Var_Horizon = myHor
                .P7_Var_Val = myvar
                .P7_Var_Limit = MyClrp(6).VarMax / 100
            End With

            ' Same pattern as rule 2: "N" forces a pass after the VaR test has run.
            If MyClrp(0).Rule3ON = "N" Then P1_rule_3 = True
            If MyClrp(1).Rule3ON = "N" Then P2_rule_3 = True
            If MyClrp(2).Rule3ON = "N" Then P3_rule_3 = True
            If MyClrp(3).Rule3ON = "N" Then P4_rule_3 = True
            If MyClrp(4).Rule3ON = "N" Then P5_rule_3 = True
            If MyClrp(5).Rule3ON = "N" Then P6_rule_3 = True
            If MyClrp(6).Rule3ON = "N" Then P7_rule_3 = True

            '****************** End Checking Rules

            '********************* Using Priority Rules

            Dim PtfSuitable(0 To 6) As Boolean

            ' The outcome depends only on Priority and the three rule flags, since every Y/N
            ' branch below does the same thing. "Less conservative" passes if any rule passes.
            ' "Most Conservative" passes only if all three pass. Both strings are matched exactly,
            ' including the different capital C. Any other Priority leaves the profile unsuitable.
            ' So does any flag that is not exactly "Y" or "N", because it matches no branch.
            If MyClrp(0).Rule1ON = "Y" And MyClrp(0).Rule2ON = "Y" And MyClrp(0).Rule3ON = "Y" Then
                ' Disabled rules were already forced to True above. Under "Less conservative", one
                ' disabled rule is therefore enough to make this profile suitable.
                If MyClrp(0).Priority = "Less conservative" Then If P1_rule_1 Or P1_rule_2 Or P1_rule_3 Then PtfSuitable(0) = True
                ' Under "Most Conservative", a disabled rule counts as passed and never blocks the
                ' result.
                If MyClrp(0).Priority = "Most Conservative" Then If P1_rule_1 And P1_rule_2 And P1_rule_3 Then PtfSuitable(0) = True
            Else
                ' The seven combinations other than Y-Y-Y each have their own If, and at most one
                ' of them can match a given set of flags.
                If MyClrp(0).Rule1ON = "Y" And MyClrp(0).Rule2ON = "Y" And MyClrp(0).Rule3ON = "N" Then
                    If MyClrp(0).Priority = "Less conservative" Then If P1_rule_1 Or P1_rule_2 Or P1_rule_3 Then PtfSuitable(0) = True
                    If MyClrp(0).Priority = "Most Conservative" Then If P1_rule_1 And P1_rule_2 And P1_rule_3 Then PtfSuitable(0) = True
                End If
                If MyClrp(0).Rule1ON = "Y" And MyClrp(0).Rule2ON = "N" And MyClrp(0).Rule3ON = "N" Then
                    If MyClrp(0).Priority = "Less conservative" Then If P1_rule_1 Or P1_rule_2 Or P1_rule_3 Then PtfSuitable(0) = True
                    If MyClrp(0).Priority = "Most Conservative" Then If P1_rule_1 And P1_rule_2 And P1_rule_3 Then PtfSuitable(0) = True
                End If
                ' Example: flags Y-N-Y under Most Conservative, where rules 1 and 3 pass and rule
                ' 2 fails its comparison. Rule 2 was forced True, so all three are True and the
                ' profile is suitable.
                If MyClrp(0).Rule1ON = "Y" And MyClrp(0).Rule2ON = "N" And MyClrp(0).Rule3ON = "Y" Then
                    If MyClrp(0).Priority = "Less conservative" Then If P1_rule_1 Or P1_rule_2 Or P1_rule_3 Then PtfSuitable(0) = True
                    If MyClrp(0).Priority = "Most Conservative" Then If P1_rule_1 And P1_rule_2 And P1_rule_3 Then PtfSuitable(0) = True
                End If
                ' Example: N-N-Y under Less conservative is suitable even when the VaR test fails,
                ' because rules 1 and 2 were forced True.
                If MyClrp(0).Rule1ON = "N" And MyClrp(0).Rule2ON = "N" And MyClrp(0).Rule3ON = "Y" Then
                    If MyClrp(0).Priority = "Less conservative" Then If P1_rule_1 Or P1_rule_2 Or P1_rule_3 Then PtfSuitable(0) = True
                    If MyClrp(0).Priority = "Most Conservative" Then If P1_rule_1 And P1_rule_2 And P1_rule_3 Then PtfSuitable(0) = True
                End If
                If MyClrp(0).Rule1ON = "N" And MyClrp(0).Rule2ON = "Y" And MyClrp(0).Rule3ON = "Y" Then
                    If MyClrp(0).Priority = "Less conservative" Then If P1_rule_1 Or P1_rule_2 Or P1_rule_3 Then PtfSuitable(0) = True
                    If MyClrp(0).Priority = "Most Conservative" Then If P1_rule_1 And P1_rule_2 And P1_rule_3 Then PtfSuitable(0) = True
                End If
                ' With all three rules off, every flag is True, so either priority makes the
                ' profile suitable.
                If MyClrp(0).Rule1ON = "N" And MyClrp(0).Rule2ON = "N" And MyClrp(0).Rule3ON = "N" Then
                    If MyClrp(0).Priority = "Less conservative" Then If P1_rule_1 Or P1_rule_2 Or P1_rule_3 Then PtfSuitable(0) = True
                    If MyClrp(0).Priority = "Most Conservative" Then If P1_rule_1 And P1_rule_2 And P1_rule_3 Then PtfSuitable(0) = True
                End If
                If MyClrp(0).Rule1ON = "N" And MyClrp(0).Rule2ON = "Y" And MyClrp(0).Rule3ON = "N" Then
                    If MyClrp(0).Priority = "Less conservative" Then If P1_rule_1 Or P1_rule_2 Or P1_rule_3 Then PtfSuitable(0) = True
                    If MyClrp(0).Priority = "Most Conservative" Then If P1_rule_1 And P1_rule_2 And P1_rule_3 Then PtfSuitable(0) = True
                End If
            End If

            ' Example: Y-Y-Y under Less conservative, with only the volatility test passing.
            ' P2_rule_2 alone is True, and that is enough.
            If MyClrp(1).Rule1ON = "Y" And MyClrp(1).Rule2ON = "Y" And MyClrp(1).Rule3ON = "Y" Then
                If MyClrp(1).Priority = "Less conservative" Then If P2_rule_1 Or P2_rule_2 Or P2_rule_3 Then PtfSuitable(1) = True
                If MyClrp(1).Priority = "Most Conservative" Then If P2_rule_1 And P2_rule_2 And P2_rule_3 Then PtfSuitable(1) = True
            Else
                If MyClrp(1).Rule1ON = "Y" And MyClrp(1).Rule2ON = "Y" And MyClrp(1).Rule3ON = "N" Then
                    If MyClrp(1).Priority = "Less conservative" Then If P2_rule_1 Or P2_rule_2 Or P2_rule_3 Then PtfSuitable(1) = True
                    If MyClrp(1).Priority = "Most Conservative" Then If P2_rule_1 And P2_rule_2 And P2_rule_3 Then PtfSuitable(1) = True
                End If
                If MyClrp(1).Rule1ON = "Y" And MyClrp(1).Rule2ON = "N" And MyClrp(1).Rule3ON = "N" Then
                    If MyClrp(1).Priority = "Less conservative" Then If P2_rule_1 Or P2_rule_2 Or P2_rule_3 Then PtfSuitable(1) = True
                    If MyClrp(1).Priority = "Most Conservative" Then If P2_rule_1 And P2_rule_2 And P2_rule_3 Then PtfSuitable(1) = True
                End If
                If MyClrp(1).Rule1ON = "Y" And MyClrp(1).Rule2ON = "N" And MyClrp(1).Rule3ON = "Y" Then
                    If MyClrp(1).Priority = "Less conservative" Then If P2_rule_1 Or P2_rule_2 Or P2_rule_3 Then PtfSuitable(1) = True
                    If MyClrp(1).Priority = "Most Conservative" Then If P2_rule_1 And P2_rule_2 And P2_rule_3 Then PtfSuitable(1) = True
                End If
                If MyClrp(1).Rule1ON = "N" And MyClrp(1).Rule2ON = "N" And MyClrp(1).Rule3ON = "Y" Then
                    If MyClrp(1).Priority = "Less conservative" Then If P2_rule_1 Or P2_rule_2 Or P2_rule_3 Then PtfSuitable(1) = True
                    If MyClrp(1).Priority = "Most Conservative" Then If P2_rule_1 And P2_rule_2 And P2_rule_3 Then PtfSuitable(1) = True
                End If
                If MyClrp(1).Rule1ON = "N" And MyClrp(1).Rule2ON = "Y" And MyClrp(1).Rule3ON = "Y" Then
                    If MyClrp(1).Priority = "Less conservative" Then If P2_rule_1 Or P2_rule_2 Or P2_rule_3 Then PtfSuitable(1) = True
                    If MyClrp(1).Priority = "Most Conservative" Then If P2_rule_1 And P2_rule_2 And P2_rule_3 Then PtfSuitable(1) = True
                End If
                If MyClrp(1).Rule1ON = "N" And MyClrp(1).Rule2ON = "N" And MyClrp(1).Rule3ON = "N" Then
                    If MyClrp(1).Priority = "Less conservative" Then If P2_rule_1 Or P2_rule_2 Or P2_rule_3 Then PtfSuitable(1) = True
                    If MyClrp(1).Priority = "Most Conservative" Then If P2_rule_1 And P2_rule_2 And P2_rule_3 Then PtfSuitable(1) = True
                End If
                If MyClrp(1).Rule1ON = "N" And MyClrp(1).Rule2ON = "Y" And MyClrp(1).Rule3ON = "N" Then
                    If MyClrp(1).Priority = "Less conservative" Then If P2_rule_1 Or P2_rule_2 Or P2_rule_3 Then PtfSuitable(1) = True
                    If MyClrp(1).Priority = "Most Conservative" Then If P2_rule_1 And P2_rule_2 And P2_rule_3 Then PtfSuitable(1) = True
                End If
            End If

            ' Example: Y-Y-Y under Most Conservative, with the bucket and volatility tests passing
            ' but the VaR test failing. The profile is not suitable.
            If MyClrp(2).Rule1ON = "Y" And MyClrp(2).Rule2ON = "Y" And MyClrp(2).Rule3ON = "Y" Then
                If MyClrp(2).Priority = "Less conservative" Then If P3_rule_1 Or P3_rule_2 Or P3_rule_3 Then PtfSuitable(2) = True
                If MyClrp(2).Priority = "Most Conservative" Then If P3_rule_1 And P3_rule_2 And P3_rule_3 Then PtfSuitable(2) = True
            Else
                If MyClrp(2).Rule1ON = "Y" And MyClrp(2).Rule2ON = "Y" And MyClrp(2).Rule3ON = "N" Then
                    If MyClrp(2).Priority = "Less conservative" Then If P3_rule_1 Or P3_rule_2 Or P3_rule_3 Then PtfSuitable(2) = True
                    If MyClrp(2).Priority = "Most Conservative" Then If P3_rule_1 And P3_rule_2 And P3_rule_3 Then PtfSuitable(2) = True
                End If
                If MyClrp(2).Rule1ON = "Y" And MyClrp(2).Rule2ON = "N" And MyClrp(2).Rule3ON = "N" Then
                    If MyClrp(2).Priority = "Less conservative" Then If P3_rule_1 Or P3_rule_2 Or P3_rule_3 Then PtfSuitable(2) = True
                    If MyClrp(2).Priority = "Most Conservative" Then If P3_rule_1 And P3_rule_2 And P3_rule_3 Then PtfSuitable(2) = True
                End If
                If MyClrp(2).Rule1ON = "Y" And MyClrp(2).Rule2ON = "N" And MyClrp(2).Rule3ON = "Y" Then
                    If MyClrp(2).Priority = "Less conservative" Then If P3_rule_1 Or P3_rule_2 Or P3_rule_3 Then PtfSuitable(2) = True
                    If MyClrp(2).Priority = "Most Conservative" Then If P3_rule_1 And P3_rule_2 And P3_rule_3 Then PtfSuitable(2) = True
                End If
                If MyClrp(2).Rule1ON = "N" And MyClrp(2).Rule2ON = "N" And MyClrp(2).Rule3ON = "Y" Then
                    If MyClrp(2).Priority = "Less conservative" Then If P3_rule_1 Or P3_rule_2 Or P3_rule_3 Then PtfSuitable(2) = True
                    If MyClrp(2).Priority = "Most Conservative" Then If P3_rule_1 And P3_rule_2 And P3_rule_3 Then PtfSuitable(2) = True
                End If
                If MyClrp(2).Rule1ON = "N" And MyClrp(2).Rule2ON = "Y" And MyClrp(2).Rule3ON = "Y" Then
                    If MyClrp(2).Priority = "Less conservative" Then If P3_rule_1 Or P3_rule_2 Or P3_rule_3 Then PtfSuitable(2) = True
                    If MyClrp(2).Priority = "Most Conservative" Then If P3_rule_1 And P3_rule_2 And P3_rule_3 Then PtfSuitable(2) = True
                End If
                If MyClrp(2).Rule1ON = "N" And MyClrp(2).Rule2ON = "N" And MyClrp(2).Rule3ON = "N" Then
                    If MyClrp(2).Priority = "Less conservative" Then If P3_rule_1 Or P3_rule_2 Or P3_rule_3 Then PtfSuitable(2) = True
                    If MyClrp(2).Priority = "Most Conservative" Then If P3_rule_1 And P3_rule_2 And P3_rule_3 Then PtfSuitable(2) = True
                End If
                If MyClrp(2).Rule1ON = "N" And MyClrp(2).Rule2ON = "Y" And MyClrp(2).Rule3ON = "N" Then
                    If MyClrp(2).Priority = "Less conservative" Then If P3_rule_1 Or P3_rule_2 Or P3_rule_3 Then PtfSuitable(2) = True
                    If MyClrp(2).Priority = "Most Conservative" Then If P3_rule_1 And P3_rule_2 And P3_rule_3 Then PtfSuitable(2) = True
                End If
            End If

            ' A Priority with trailing spaces or other capitals, such as "most conservative",
            ' matches neither branch and leaves PtfSuitable(3) False whatever the rules say.
            If MyClrp(3).Rule1ON = "Y" And MyClrp(3).Rule2ON = "Y" And MyClrp(3).Rule3ON = "Y" Then
                If MyClrp(3).Priority = "Less conservative" Then If P4_rule_1 Or P4_rule_2 Or P4_rule_3 Then PtfSuitable(3) = True
                If MyClrp(3).Priority = "Most Conservative" Then If P4_rule_1 And P4_rule_2 And P4_rule_3 Then PtfSuitable(3) = True
            Else
                If MyClrp(3).Rule1ON = "Y" And MyClrp(3).Rule2ON = "Y" And MyClrp(3).Rule3ON = "N" Then
                    If MyClrp(3).Priority = "Less conservative" Then If P4_rule_1 Or P4_rule_2 Or P4_rule_3 Then PtfSuitable(3) = True
                    If MyClrp(3).Priority = "Most Conservative" Then If P4_rule_1 And P4_rule_2 And P4_rule_3 Then PtfSuitable(3) = True
                End If
                If MyClrp(3).Rule1ON = "Y" And MyClrp(3).Rule2ON = "N" And MyClrp(3).Rule3ON = "N" Then
                    If MyClrp(3).Priority = "Less conservative" Then If P4_rule_1 Or P4_rule_2 Or P4_rule_3 Then PtfSuitable(3) = True
                    If MyClrp(3).Priority = "Most Conservative" Then If P4_rule_1 And P4_rule_2 And P4_rule_3 Then PtfSuitable(3) = True
                End If
                If MyClrp(3).Rule1ON = "Y" And MyClrp(3).Rule2ON = "N" And MyClrp(3).Rule3ON = "Y" Then
                    If MyClrp(3).Priority = "Less conservative" Then If P4_rule_1 Or P4_rule_2 Or P4_rule_3 Then PtfSuitable(3) = True
                    If MyClrp(3).Priority = "Most Conservative" Then If P4_rule_1 And P4_rule_2 And P4_rule_3 Then PtfSuitable(3) = True
                End If
                If MyClrp(3).Rule1ON = "N" And MyClrp(3).Rule2ON = "N" And MyClrp(3).Rule3ON = "Y" Then
                    If MyClrp(3).Priority = "Less conservative" Then If P4_rule_1 Or P4_rule_2 Or P4_rule_3 Then PtfSuitable(3) = True
                    If MyClrp(3).Priority = "Most Conservative" Then If P4_rule_1 And P4_rule_2 And P4_rule_3 Then PtfSuitable(3) = True
                End If
                If MyClrp(3).Rule1ON = "N" And MyClrp(3).Rule2ON = "Y" And MyClrp(3).Rule3ON = "Y" Then
                    If MyClrp(3).Priority = "Less conservative" Then If P4_rule_1 Or P4_rule_2 Or P4_rule_3 Then PtfSuitable(3) = True
                    If MyClrp(3).Priority = "Most Conservative" Then If P4_rule_1 And P4_rule_2 And P4_rule_3 Then PtfSuitable(3) = True
                End If
                If MyClrp(3).Rule1ON = "N" And MyClrp(3).Rule2ON = "N" And MyClrp(3).Rule3ON = "N" Then
                    If MyClrp(3).Priority = "Less conservative" Then If P4_rule_1 Or P4_rule_2 Or P4_rule_3 Then PtfSuitable(3) = True
                    If MyClrp(3).Priority = "Most Conservative" Then If P4_rule_1 And P4_rule_2 And P4_rule_3 Then PtfSuitable(3) = True
                End If
                If MyClrp(3).Rule1ON = "N" And MyClrp(3).Rule2ON = "Y" And MyClrp(3).Rule3ON = "N" Then
                    If MyClrp(3).Priority = "Less conservative" Then If P4_rule_1 Or P4_rule_2 Or P4_rule_3 Then PtfSuitable(3) = True
                    If MyClrp(3).Priority = "Most Conservative" Then If P4_rule_1 And P4_rule_2 And P4_rule_3 Then PtfSuitable(3) = True
                End If
            End If

            ' PtfSuitable starts all False. Only these lines can set an entry True, and nothing
            ' sets one back.
            If MyClrp(4).Rule1ON = "Y" And MyClrp(4).Rule2ON = "Y" And MyClrp(4).Rule3ON = "Y" Then
                If MyClrp(4).Priority = "Less conservative" Then If P5_rule_1 Or P5_rule_2 Or P5_rule_3 Then PtfSuitable(4) = True
                If MyClrp(4).Priority = "Most Conservative" Then If P5_rule_1 And P5_rule_2 And P5_rule_3 Then PtfSuitable(4) = True
            Else
                If MyClrp(4).Rule1ON = "Y" And MyClrp(4).Rule2ON = "Y" And MyClrp(4).Rule3ON = "N" Then
                    If MyClrp(4).Priority = "Less conservative" Then If P5_rule_1 Or P5_rule_2 Or P5_rule_3 Then PtfSuitable(4) = True
                    If MyClrp(4).Priority = "Most Conservative" Then If P5_rule_1 And P5_rule_2 And P5_rule_3 Then PtfSuitable(4) = True
                End If
                If MyClrp(4).Rule1ON = "Y" And MyClrp(4).Rule2ON = "N" And MyClrp(4).Rule3ON = "N" Then
                    If MyClrp(4).Priority = "Less conservative" Then If P5_rule_1 Or P5_rule_2 Or P5_rule_3 Then PtfSuitable(4) = True
                    If MyClrp(4).Priority = "Most Conservative" Then If P5_rule_1 And P5_rule_2 And P5_rule_3 Then PtfSuitable(4) = True
                End If
                If MyClrp(4).Rule1ON = "Y" And MyClrp(4).Rule2ON = "N" And MyClrp(4).Rule3ON = "Y" Then
                    If MyClrp(4).Priority = "Less conservative" Then If P5_rule_1 Or P5_rule_2 Or P5_rule_3 Then PtfSuitable(4) = True
                    If MyClrp(4).Priority = "Most Conservative" Then If P5_rule_1 And P5_rule_2 And P5_rule_3 Then PtfSuitable(4) = True
                End If
                If MyClrp(4).Rule1ON = "N" And MyClrp(4).Rule2ON = "N" And MyClrp(4).Rule3ON = "Y" Then
                    If MyClrp(4).Priority = "Less conservative" Then If P5_rule_1 Or P5_rule_2 Or P5_rule_3 Then PtfSuitable(4) = True
                    If MyClrp(4).Priority = "Most Conservative" Then If P5_rule_1 And P5_rule_2 And P5_rule_3 Then PtfSuitable(4) = True
                End If
                If MyClrp(4).Rule1ON = "N" And MyClrp(4).Rule2ON = "Y" And MyClrp(4).Rule3ON = "Y" Then
                    If MyClrp(4).Priority = "Less conservative" Then If P5_rule_1 Or P5_rule_2 Or P5_rule_3 Then PtfSuitable(4) = True
                    If MyClrp(4).Priority = "Most Conservative" Then If P5_rule_1 And P5_rule_2 And P5_rule_3 Then PtfSuitable(4) = True
                End If
                If MyClrp(4).Rule1ON = "N" And MyClrp(4).Rule2ON = "N" And MyClrp(4).Rule3ON = "N" Then
                    If MyClrp(4).Priority = "Less conservative" Then If P5_rule_1 Or P5_rule_2 Or P5_rule_3 Then PtfSuitable(4) = True
                    If MyClrp(4).Priority = "Most Conservative" Then If P5_rule_1 And P5_rule_2 And P5_rule_3 Then PtfSuitable(4) = True
                End If
                If MyClrp(4).Rule1ON = "N" And MyClrp(4).Rule2ON = "Y" And MyClrp(4).Rule3ON = "N" Then
                    If MyClrp(4).Priority = "Less conservative" Then If P5_rule_1 Or P5_rule_2 Or P5_rule_3 Then PtfSuitable(4) = True
                    If MyClrp(4).Priority = "Most Conservative" Then If P5_rule_1 And P5_rule_2 And P5_rule_3 Then PtfSuitable(4) = True
                End If
            End If

            If MyClrp(5).Rule1ON = "Y" And MyClrp(5).Rule2ON = "Y" And MyClrp(5).Rule3ON = "Y" Then
                If MyClrp(5).Priority = "Less conservative" Then If P6_rule_1 Or P6_rule_2 Or P6_rule_3 Then PtfSuitable(5) = True
                If MyClrp(5).Priority = "Most Conservative" Then If P6_rule_1 And P6_rule_2 And P6_rule_3 Then PtfSuitable(5) = True
            Else
                If MyClrp(5).Rule1ON = "Y" And MyClrp(5).Rule2ON = "Y" And MyClrp(5).Rule3ON = "N" Then
                    If MyClrp(5).Priority = "Less conservative" Then If P6_rule_1 Or P6_rule_2 Or P6_rule_3 Then PtfSuitable(5) = True
                    If MyClrp(5).Priority = "Most Conservative" Then If P6_rule_1 And P6_rule_2 And P6_rule_3 Then PtfSuitable(5) = True
                End If
                If MyClrp(5).Rule1ON = "Y" And MyClrp(5).Rule2ON = "N" And MyClrp(5).Rule3ON = "N" Then
                    If MyClrp(5).Priority = "Less conservative" Then If P6_rule_1 Or P6_rule_2 Or P6_rule_3 Then PtfSuitable(5) = True
                    If MyClrp(5).Priority = "Most Conservative" Then If P6_rule_1 And P6_rule_2 And P6_rule_3 Then PtfSuitable(5) = True
                End If
                If MyClrp(5).Rule1ON = "Y" And MyClrp(5).Rule2ON = "N" And MyClrp(5).Rule3ON = "Y" Then
                    If MyClrp(5).Priority = "Less conservative" Then If P6_rule_1 Or P6_rule_2 Or P6_rule_3 Then PtfSuitable(5) = True
                    If MyClrp(5).Priority = "Most Conservative" Then If P6_rule_1 And P6_rule_2 And P6_rule_3 Then PtfSuitable(5) = True
                End If
                If MyClrp(5).Rule1ON = "N" And MyClrp(5).Rule2ON = "N" And MyClrp(5).Rule3ON = "Y" Then
                    If MyClrp(5).Priority = "Less conservative" Then If P6_rule_1 Or P6_rule_2 Or P6_rule_3 Then PtfSuitable(5) = True
                    If MyClrp(5).Priority = "Most Conservative" Then If P6_rule_1 And P6_rule_2 And P6_rule_3 Then PtfSuitable(5) = True
                End If
                If MyClrp(5).Rule1ON = "N" And MyClrp(5).Rule2ON = "Y" And MyClrp(5).Rule3ON = "Y" Then
                    If MyClrp(5).Priority = "Less conservative" Then If P6_rule_1 Or P6_rule_2 Or P6_rule_3 Then PtfSuitable(5) = True
                    If MyClrp(5).Priority = "Most Conservative" Then If P6_rule_1 And P6_rule_2 And P6_rule_3 Then PtfSuitable(5) = True
                End If
                If MyClrp(5).Rule1ON = "N" And MyClrp(5).Rule2ON = "N" And MyClrp(5).Rule3ON = "N" Then
                    If MyClrp(5).Priority = "Less conservative" Then If P6_rule_1 Or P6_rule_2 Or P6_rule_3 Then PtfSuitable(5) = True
                    If MyClrp(5).Priority = "Most Conservative" Then If P6_rule_1 And P6_rule_2 And P6_rule_3 Then PtfSuitable(5) = True
                End If
                If MyClrp(5).Rule1ON = "N" And MyClrp(5).Rule2ON = "Y" And MyClrp(5).Rule3ON = "N" Then
                    If MyClrp(5).Priority = "Less conservative" Then If P6_rule_1 Or P6_rule_2 Or P6_rule_3 Then PtfSuitable(5) = True
                    If MyClrp(5).Priority = "Most Conservative" Then If P6_rule_1 And P6_rule_2 And P6_rule_3 Then PtfSuitable(5) = True
                End If
            End If

            ' Profile 7 is decided last, and its outcome is copied to P7_IsSuitable below.
            If MyClrp(6).Rule1ON = "Y" And MyClrp(6).Rule2ON = "Y" And MyClrp(6).Rule3ON = "Y" Then
                If MyClrp(6).Priority = "Less conservative" Then If P7_rule_1 Or P7_rule_2 Or P7_rule_3 Then PtfSuitable(6) = True
                If MyClrp(6).Priority = "Most Conservative" Then If P7_rule_1 And P7_rule_2 And P7_rule_3 Then PtfSuitable(6) = True
            Else
                If MyClrp(6).Rule1ON = "Y" And MyClrp(6).Rule2ON = "Y" And MyClrp(6).Rule3ON = "N" Then
                    If MyClrp(6).Priority = "Less conservative" Then If P7_rule_1 Or P7_rule_2 Or P7_rule_3 Then PtfSuitable(6) = True
                    If MyClrp(6).Priority = "Most Conservative" Then If P7_rule_1 And P7_rule_2 And P7_rule_3 Then PtfSuitable(6) = True
                End If
                If MyClrp(6).Rule1ON = "Y" And MyClrp(6).Rule2ON = "N" And MyClrp(6).Rule3ON = "N" Then
                    If MyClrp(6).Priority = "Less conservative" Then If P7_rule_1 Or P7_rule_2 Or P7_rule_3 Then PtfSuitable(6) = True
                    If MyClrp(6).Priority = "Most Conservative" Then If P7_rule_1 And P7_rule_2 And P7_rule_3 Then PtfSuitable(6) = True
                End If
                If MyClrp(6).Rule1ON = "Y" And MyClrp(6).Rule2ON = "N" And MyClrp(6).Rule3ON = "Y" Then
                    If MyClrp(6).Priority = "Less conservative" Then If P7_rule_1 Or P7_rule_2 Or P7_rule_3 Then PtfSuitable(6) = True
                    If MyClrp(6).Priority = "Most Conservative" Then If P7_rule_1 And P7_rule_2 And P7_rule_3 Then PtfSuitable(6) = True
                End If
                If MyClrp(6).Rule1ON = "N" And MyClrp(6).Rule2ON = "N" And MyClrp(6).Rule3ON = "Y" Then
                    If MyClrp(6).Priority = "Less conservative" Then If P7_rule_1 Or P7_rule_2 Or P7_rule_3 Then PtfSuitable(6) = True
                    If MyClrp(6).Priority = "Most Conservative" Then If P7_rule_1 And P7_rule_2 And P7_rule_3 Then PtfSuitable(6) = True
                End If
                If MyClrp(6).Rule1ON = "N" And MyClrp(6).Rule2ON = "Y" And MyClrp(6).Rule3ON = "Y" Then
                    If MyClrp(6).Priority = "Less conservative" Then If P7_rule_1 Or P7_rule_2 Or P7_rule_3 Then PtfSuitable(6) = True
                    If MyClrp(6).Priority = "Most Conservative" Then If P7_rule_1 And P7_rule_2 And P7_rule_3 Then PtfSuitable(6) = True
                End If
                If MyClrp(6).Rule1ON = "N" And MyClrp(6).Rule2ON = "N" And MyClrp(6).Rule3ON = "N" Then
                    If MyClrp(6).Priority = "Less conservative" Then If P7_rule_1 Or P7_rule_2 Or P7_rule_3 Then PtfSuitable(6) = True
                    If MyClrp(6).Priority = "Most Conservative" Then If P7_rule_1 And P7_rule_2 And P7_rule_3 Then PtfSuitable(6) = True
                End If
                If MyClrp(6).Rule1ON = "N" And MyClrp(6).Rule2ON = "Y" And MyClrp(6).Rule3ON = "N" Then
                    If MyClrp(6).Priority = "Less conservative" Then If P7_rule_1 Or P7_rule_2 Or P7_rule_3 Then PtfSuitable(6) = True
                    If MyClrp(6).Priority = "Most Conservative" Then If P7_rule_1 And P7_rule_2 And P7_rule_3 Then PtfSuitable(6) = True
                End If
            End If

            ' The snapshot is taken after MktRiskProfile has been filled in for each asset.
            CtlSuitabilityResults.TestedPortfolio = CurrPtf.Clone
            ' Ptf12mExpRet and Ptf12mExpVol are annual fractions, unlike the P*_Var_Val fields,
            ' which are in percent.
            CtlSuitabilityResults.Ptf12mExpRet = ptfExpRet
            CtlSuitabilityResults.Ptf12mExpVol = ptfExpVol

            ' The bucket weights sum to less than the total raw weight when some market's Risk
            ' matched no label.
            CtlSuitabilityResults.WghVeryLow = ptfVeryLow
            CtlSuitabilityResults.WghLow = PtfLow
            CtlSuitabilityResults.WghMedium = ptfMedium
            CtlSuitabilityResults.WghHigh = ptfHigh
            CtlSuitabilityResults.WghVeryHigh = ptfVeryHigh

            ' The P*_IsSuitable fields carry the combined decision. IsCRPsuitable reads only these
            ' seven.
            CtlSuitabilityResults.P1_IsSuitable = PtfSuitable(0)
            CtlSuitabilityResults.P2_IsSuitable = PtfSuitable(1)
            CtlSuitabilityResults.P3_IsSuitable = PtfSuitable(2)
            CtlSuitabilityResults.P4_IsSuitable = PtfSuitable(3)
            CtlSuitabilityResults.P5_IsSuitable = PtfSuitable(4)
            CtlSuitabilityResults.P6_IsSuitable = PtfSuitable(5)
            CtlSuitabilityResults.P7_IsSuitable = PtfSuitable(6)

            CtlSuitabilityResults.P1_Rule1_IsSuitable = P1_rule_1
            CtlSuitabilityResults.P1_Rule2_IsSuitable = P1_rule_2
            CtlSuitabilityResults.P1_Rule3_IsSuitable = P1_rule_3
            ' Priority is copied as read, so the report shows the exact text even when it matched
            ' neither known value.
            CtlSuitabilityResults.P1_PriorityRule = MyClrp(0).Priority
            ' Any flag other than "N" is reported as active. That includes values that made the
            ' priority logic above fail.
            If MyClrp(0).Rule1ON = "N" Then CtlSuitabilityResults.P1_Rule1_IsActive = False Else CtlSuitabilityResults.P1_Rule1_IsActive = True
            If MyClrp(0).Rule2ON = "N" Then CtlSuitabilityResults.P1_Rule2_IsActive = False Else CtlSuitabilityResults.P1_Rule2_IsActive = True
            If MyClrp(0).Rule3ON = "N" Then CtlSuitabilityResults.P1_Rule3_IsActive = False Else CtlSuitabilityResults.P1_Rule3_IsActive = True

            CtlSuitabilityResults.P2_Rule1_IsSuitable = P2_rule_1
            CtlSuitabilityResults.P2_Rule2_IsSuitable = P2_rule_2
            CtlSuitabilityResults.P2_Rule3_IsSuitable = P2_rule_3
            CtlSuitabilityResults.P2_PriorityRule = MyClrp(1).Priority
            If MyClrp(1).Rule1ON = "N" Then CtlSuitabilityResults.P2_Rule1_IsActive = False Else CtlSuitabilityResults.P2_Rule1_IsActive = True
            If MyClrp(1).Rule2ON = "N" Then CtlSuitabilityResults.P2_Rule2_IsActive = False Else CtlSuitabilityResults.P2_Rule2_IsActive = True
            If MyClrp(1).Rule3ON = "N" Then CtlSuitabilityResults.P2_Rule3_IsActive = False Else CtlSuitabilityResults.P2_Rule3_IsActive = True

            CtlSuitabilityResults.P3_Rule1_IsSuitable = P3_rule_1
            CtlSuitabilityResults.P3_Rule2_IsSuitable = P3_rule_2
            CtlSuitabilityResults.P3_Rule3_IsSuitable = P3_rule_3
            CtlSuitabilityResults.P3_PriorityRule = MyClrp(2).Priority
            If MyClrp(2).Rule1ON = "N" Then CtlSuitabilityResults.P3_Rule1_IsActive = False Else CtlSuitabilityResults.P3_Rule1_IsActive = True
            If MyClrp(2).Rule2ON = "N" Then CtlSuitabilityResults.P3_Rule2_IsActive = False Else CtlSuitabilityResults.P3_Rule2_IsActive = True
            If MyClrp(2).Rule3ON = "N" Then CtlSuitabilityResults.P3_Rule3_IsActive = False Else CtlSuitabilityResults.P3_Rule3_IsActive = True

            CtlSuitabilityResults.P4_Rule1_IsSuitable = P4_rule_1
            CtlSuitabilityResults.P4_Rule2_IsSuitable = P4_rule_2
            CtlSuitabilityResults.P4_Rule3_IsSuitable = P4_rule_3
            CtlSuitabilityResults.P4_PriorityRule = MyClrp(3).Priority
            If MyClrp(3).Rule1ON = "N" Then CtlSuitabilityResults.P4_Rule1_IsActive = False Else CtlSuitabilityResults.P4_Rule1_IsActive = True
            If MyClrp(3).Rule2ON = "N" Then CtlSuitabilityResults.P4_Rule2_IsActive = False Else CtlSuitabilityResults.P4_Rule2_IsActive = True
            If MyClrp(3).Rule3ON = "N" Then CtlSuitabilityResults.P4_Rule3_IsActive = False Else CtlSuitabilityResults.P4_Rule3_IsActive = True

            CtlSuitabilityResults.P5_Rule1_IsSuitable = P5_rule_1
            CtlSuitabilityResults.P5_Rule2_IsSuitable = P5_rule_2
            CtlSuitabilityResults.P5_Rule3_IsSuitable = P5_rule_3
            CtlSuitabilityResults.P5_PriorityRule = MyClrp(4).Priority
            If MyClrp(4).Rule1ON = "N" Then CtlSuitabilityResults.P5_Rule1_IsActive = False Else CtlSuitabilityResults.P5_Rule1_IsActive = True
            If MyClrp(4).Rule2ON = "N" Then CtlSuitabilityResults.P5_Rule2_IsActive = False Else CtlSuitabilityResults.P5_Rule2_IsActive = True
            If MyClrp(4).Rule3ON = "N" Then CtlSuitabilityResults.P5_Rule3_IsActive = False Else CtlSuitabilityResults.P5_Rule3_IsActive = True

            CtlSuitabilityResults.P6_Rule1_IsSuitable = P6_rule_1
            CtlSuitabilityResults.P6_Rule2_IsSuitable = P6_rule_2
            CtlSuitabilityResults.P6_Rule3_IsSuitable = P6_rule_3
            CtlSuitabilityResults.P6_PriorityRule = MyClrp(5).Priority
            If MyClrp(5).Rule1ON = "N" Then CtlSuitabilityResults.P6_Rule1_IsActive = False Else CtlSuitabilityResults.P6_Rule1_IsActive = True
            If MyClrp(5).Rule2ON = "N" Then CtlSuitabilityResults.P6_Rule2_IsActive = False Else CtlSuitabilityResults.P6_Rule2_IsActive = True
            If MyClrp(5).Rule3ON = "N" Then CtlSuitabilityResults.P6_Rule3_IsActive = False Else CtlSuitabilityResults.P6_Rule3_IsActive = True

            CtlSuitabilityResults.P7_Rule1_IsSuitable = P7_rule_1
            CtlSuitabilityResults.P7_Rule2_IsSuitable = P7_rule_2
            CtlSuitabilityResults.P7_Rule3_IsSuitable = P7_rule_3
            CtlSuitabilityResults.P7_PriorityRule = MyClrp(6).Priority
            If MyClrp(6).Rule1ON = "N" Then CtlSuitabilityResults.P7_Rule1_IsActive = False Else CtlSuitabilityResults.P7_Rule1_IsActive = True
            If MyClrp(6).Rule2ON = "N" Then CtlSuitabilityResults.P7_Rule2_IsActive = False Else CtlSuitabilityResults.P7_Rule2_IsActive = True
            If MyClrp(6).Rule3ON = "N" Then CtlSuitabilityResults.P7_Rule3_IsActive = False Else CtlSuitabilityResults.P7_Rule3_IsActive = True

            Suitability = CtlSuitabilityResults

        End If

    End Function

    ''' <summary>
    ''' Returns True when the client's level, read from characters 2-3 of ClientCrp, is at least the
    ''' lowest-numbered profile that found the portfolio suitable.
    ''' </summary>
    Public Function IsCRPsuitable(ByVal ClientCrp As String, ByVal SuitTest As SuitabilityTest) As Boolean

        ' Mid is 1-based, so this takes the 2nd and 3rd characters. A non-numeric pair makes CInt
        ' throw.
        Dim RiskIndice As Integer = CInt(Mid(ClientCrp, 2, 2))
        Dim CrpLevel As Integer = Integer.MaxValue

        ' Tests run from P7 down to P1, so the last assignment wins and CrpLevel ends at the
        ' lowest suitable profile. If no profile is suitable it stays above any client level, so
        ' the result is False.
        If SuitTest.P7_IsSuitable Then CrpLevel = 7
        If SuitTest.P6_IsSuitable Then CrpLevel = 6
        If SuitTest.P5_IsSuitable Then CrpLevel = 5
        If SuitTest.P4_IsSuitable Then CrpLevel = 4
        If SuitTest.P3_IsSuitable Then CrpLevel = 3
        If SuitTest.P2_IsSuitable Then CrpLevel = 2
        If SuitTest.P1_IsSuitable Then CrpLevel = 1

        ' Example: a code such as "P04" gives 4. If P3 is the lowest suitable profile, 4 >= 3 and
        ' the result is True. With only P5 suitable, it is False.
        If RiskIndice >= CrpLevel Then Return True Else Return False

    End Function

    ''' <summary>
    ''' Refreshes each asset's 12-month return and sigma from the "NSF" set, whatever SetOfReturns
    ''' says, and counts markets with a negative expected return. SetOfReturns is only passed on to
    ''' GetPortfolioRetVol.
    ''' </summary>
    Public Function EvaluateRiskSources(ByVal AA() As AssetAllocation, ByVal PtfName As String, ByVal SetOfReturns As String) As RiskSources

        Dim UserSet As UserSettings = DataBaseFunctions.GetSavedUserSettings()

        ' mycount counts markets, not weight: two markets with negative returns give 2, whatever
        ' their weights.
        Dim mycount As Integer = 0

        For i = 0 To AA.GetUpperBound(0)
            ' Writes into the caller's array with the same 9-month to 12-month and weekly to
            ' 12-month scaling as Suitability.
            AA(i).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(AA(i).MktName, "NSF").ExpRet9m, "9m", "12m") / 100
            AA(i).ExpSigma12m = SigmaBasedChangedIID(GetMktExpRetVol(AA(i).MktName, "NSF").ExpVol1w, "1w", "12m") / 100
            ' The test uses the refreshed 12-month fraction. A return of exactly 0 is not counted.
            If AA(i).ExpRet12m < 0 Then mycount = mycount + 1
        Next

        ' Each of these two calls reads and parses the correlation file again.
        EvaluateRiskSources.Ptf12mExpRet = GetPortfolioRetVol(AA, SetOfReturns).ExpRet12m
        EvaluateRiskSources.Ptf12mExpVol = GetPortfolioRetVol(AA, SetOfReturns).ExpVol12m
        EvaluateRiskSources.TestedPtfName = PtfName
        ' The clone holds the ExpRet12m and ExpSigma12m values written by the loop.
        EvaluateRiskSources.TestedPortfolio = AA.Clone
        EvaluateRiskSources.NumOfNegRetMkts = mycount

    End Function

End Module
