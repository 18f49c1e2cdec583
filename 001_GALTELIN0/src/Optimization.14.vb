' Counts how many weight mixes a grid simulation would try, and shows the count on LblTtlSim.
' TtlSim reads the step size and the min and max share of each ticked row from the form's boxes,
' all as fractions of one. It turns each row's range into a headroom measured in whole steps. It
' then counts the ways to spread the share left after all minimums over the ticked rows, stepping
' by the step size, and removes by inclusion-exclusion the spreads that push any row past its
' maximum. The only state it uses is the form's controls, read on each call, and its only output
' is the label text.
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows on LblTtlSim how many weight combinations the simulation would try, given the ticked
    ''' assets, each row's min/max share and the step size. With fewer than two ticked assets, or
    ''' no number in the step box, the label is left unchanged.
    ''' </summary>
    Private Sub TtlSim()
        ' NumbOfCombinations ends up as N, the number of ticked rows, and sizes every per-row
        ' array below; C holds the share left after all minimums, measured in steps.
        Dim NumbOfCombinations As Integer
        Dim C, TotalSteps, TotalNmbShorts As Double
        Dim LowShortCombinations As Integer
        Dim D As Integer
        Dim BaseCaseShorts, BaseCase(), ProportionOfSimplePool() As Double
        Dim SubSetOfTotalCombinations() As Double
        Dim MinCase(), MaxCase(), StepSize As Double

        '---1. Step size
        If Not IsNumeric(Replace(TxtStepSize.Text, "%", "")) Then Exit Sub
        ' Every "%" is stripped before dividing by 100, so "5%" and "5" both give a step of 0.05.
        StepSize = CDbl(Replace(TxtStepSize.Text, "%", "")) / 100

        '---Number of draws
        NumbOfCombinations = 0
        ' The count of ticked boxes sizes the arrays; the ticked rows themselves are read below.
        If Check1.Checked = True Then NumbOfCombinations += 1
        If Check2.Checked = True Then NumbOfCombinations += 1
        If Check3.Checked = True Then NumbOfCombinations += 1
        If Check4.Checked = True Then NumbOfCombinations += 1
        If Check5.Checked = True Then NumbOfCombinations += 1
        If Check6.Checked = True Then NumbOfCombinations += 1
        If Check7.Checked = True Then NumbOfCombinations += 1
        If Check8.Checked = True Then NumbOfCombinations += 1
        If Check9.Checked = True Then NumbOfCombinations += 1
        If Check10.Checked = True Then NumbOfCombinations += 1
        If Check11.Checked = True Then NumbOfCombinations += 1
        If Check12.Checked = True Then NumbOfCombinations += 1
        ' With no ticked row or only one, the method leaves before any array is sized, so the
        ' label keeps its old text.
        If NumbOfCombinations <= 1 Then
            Exit Sub
        End If
        ' ReDim with an upper bound of N-1 gives exactly N slots, indexed 0 to N-1, one per ticked
        ' row.
        ReDim BaseCase(NumbOfCombinations - 1)
        ReDim ProportionOfSimplePool(NumbOfCombinations - 1)
        ReDim SubSetOfTotalCombinations(NumbOfCombinations - 1)
        ReDim MinCase(NumbOfCombinations - 1)
        ReDim MaxCase(NumbOfCombinations - 1)

        '---Number of shorts
        LowShortCombinations = 0
        If Short1.Checked = True Then LowShortCombinations += 1
        If Short2.Checked = True Then LowShortCombinations += 1
        If Short3.Checked = True Then LowShortCombinations += 1
        If Short4.Checked = True Then LowShortCombinations += 1
        If Short5.Checked = True Then LowShortCombinations += 1
        If Short6.Checked = True Then LowShortCombinations += 1
        If Short7.Checked = True Then LowShortCombinations += 1
        If Short8.Checked = True Then LowShortCombinations += 1
        If Short9.Checked = True Then LowShortCombinations += 1
        If Short10.Checked = True Then LowShortCombinations += 1
        If Short11.Checked = True Then LowShortCombinations += 1
        If Short12.Checked = True Then LowShortCombinations += 1


        '---User input--
        Select Case NumbOfCombinations
            ' Each case reads rows 1 to N in order into slot D from box Max(D+1)/Min(D+1); the
            ' loop after this block then refills the slots from the ticked rows. A count above 12
            ' matches no case.
            Case Is = 12
                ' Each box reads as a percentage, so "30%" and "30" both become 0.3; CDbl throws
                ' InvalidCastException on text it can't parse, and the rows read here are read
                ' whether or not they are ticked.
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100

                MaxCase(2) = CDbl(Replace(Max3.Text, "%", "")) / 100
                MinCase(2) = CDbl(Replace(Min3.Text, "%", "")) / 100

                MaxCase(3) = CDbl(Replace(Max4.Text, "%", "")) / 100
                MinCase(3) = CDbl(Replace(Min4.Text, "%", "")) / 100

                MaxCase(4) = CDbl(Replace(Max5.Text, "%", "")) / 100
                MinCase(4) = CDbl(Replace(Min5.Text, "%", "")) / 100

                MaxCase(5) = CDbl(Replace(Max6.Text, "%", "")) / 100
                MinCase(5) = CDbl(Replace(Min6.Text, "%", "")) / 100

                MaxCase(6) = CDbl(Replace(Max7.Text, "%", "")) / 100
                MinCase(6) = CDbl(Replace(Min7.Text, "%", "")) / 100

                MaxCase(7) = CDbl(Replace(Max8.Text, "%", "")) / 100
                MinCase(7) = CDbl(Replace(Min8.Text, "%", "")) / 100

                MaxCase(8) = CDbl(Replace(Max9.Text, "%", "")) / 100
                MinCase(8) = CDbl(Replace(Min9.Text, "%", "")) / 100

                MaxCase(9) = CDbl(Replace(Max10.Text, "%", "")) / 100
                MinCase(9) = CDbl(Replace(Min10.Text, "%", "")) / 100

                MaxCase(10) = CDbl(Replace(Max11.Text, "%", "")) / 100
                MinCase(10) = CDbl(Replace(Min11.Text, "%", "")) / 100

                MaxCase(11) = CDbl(Replace(Max12.Text, "%", "")) / 100
                MinCase(11) = CDbl(Replace(Min12.Text, "%", "")) / 100
            Case Is = 11
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100

                MaxCase(2) = CDbl(Replace(Max3.Text, "%", "")) / 100
                MinCase(2) = CDbl(Replace(Min3.Text, "%", "")) / 100

                MaxCase(3) = CDbl(Replace(Max4.Text, "%", "")) / 100
                MinCase(3) = CDbl(Replace(Min4.Text, "%", "")) / 100

                MaxCase(4) = CDbl(Replace(Max5.Text, "%", "")) / 100
                MinCase(4) = CDbl(Replace(Min5.Text, "%", "")) / 100

                MaxCase(5) = CDbl(Replace(Max6.Text, "%", "")) / 100
                MinCase(5) = CDbl(Replace(Min6.Text, "%", "")) / 100

                MaxCase(6) = CDbl(Replace(Max7.Text, "%", "")) / 100
                MinCase(6) = CDbl(Replace(Min7.Text, "%", "")) / 100

                MaxCase(7) = CDbl(Replace(Max8.Text, "%", "")) / 100
                MinCase(7) = CDbl(Replace(Min8.Text, "%", "")) / 100

                MaxCase(8) = CDbl(Replace(Max9.Text, "%", "")) / 100
                MinCase(8) = CDbl(Replace(Min9.Text, "%", "")) / 100

                MaxCase(9) = CDbl(Replace(Max10.Text, "%", "")) / 100
                MinCase(9) = CDbl(Replace(Min10.Text, "%", "")) / 100

                MaxCase(10) = CDbl(Replace(Max11.Text, "%", "")) / 100
                MinCase(10) = CDbl(Replace(Min11.Text, "%", "")) / 100
            Case Is = 10
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100

                MaxCase(2) = CDbl(Replace(Max3.Text, "%", "")) / 100
                MinCase(2) = CDbl(Replace(Min3.Text, "%", "")) / 100

                MaxCase(3) = CDbl(Replace(Max4.Text, "%", "")) / 100
                MinCase(3) = CDbl(Replace(Min4.Text, "%", "")) / 100

                MaxCase(4) = CDbl(Replace(Max5.Text, "%", "")) / 100
                MinCase(4) = CDbl(Replace(Min5.Text, "%", "")) / 100

                MaxCase(5) = CDbl(Replace(Max6.Text, "%", "")) / 100
                MinCase(5) = CDbl(Replace(Min6.Text, "%", "")) / 100

                MaxCase(6) = CDbl(Replace(Max7.Text, "%", "")) / 100
                MinCase(6) = CDbl(Replace(Min7.Text, "%", "")) / 100

                MaxCase(7) = CDbl(Replace(Max8.Text, "%", "")) / 100
                MinCase(7) = CDbl(Replace(Min8.Text, "%", "")) / 100

                MaxCase(8) = CDbl(Replace(Max9.Text, "%", "")) / 100
                MinCase(8) = CDbl(Replace(Min9.Text, "%", "")) / 100

                MaxCase(9) = CDbl(Replace(Max10.Text, "%", "")) / 100
                MinCase(9) = CDbl(Replace(Min10.Text, "%", "")) / 100

            Case Is = 9
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100

                MaxCase(2) = CDbl(Replace(Max3.Text, "%", "")) / 100
                MinCase(2) = CDbl(Replace(Min3.Text, "%", "")) / 100

                MaxCase(3) = CDbl(Replace(Max4.Text, "%", "")) / 100
                MinCase(3) = CDbl(Replace(Min4.Text, "%", "")) / 100

                MaxCase(4) = CDbl(Replace(Max5.Text, "%", "")) / 100
                MinCase(4) = CDbl(Replace(Min5.Text, "%", "")) / 100

                MaxCase(5) = CDbl(Replace(Max6.Text, "%", "")) / 100
                MinCase(5) = CDbl(Replace(Min6.Text, "%", "")) / 100

                MaxCase(6) = CDbl(Replace(Max7.Text, "%", "")) / 100
                MinCase(6) = CDbl(Replace(Min7.Text, "%", "")) / 100

                MaxCase(7) = CDbl(Replace(Max8.Text, "%", "")) / 100
                MinCase(7) = CDbl(Replace(Min8.Text, "%", "")) / 100

                MaxCase(8) = CDbl(Replace(Max9.Text, "%", "")) / 100
                MinCase(8) = CDbl(Replace(Min9.Text, "%", "")) / 100
            Case Is = 8
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100

                MaxCase(2) = CDbl(Replace(Max3.Text, "%", "")) / 100
                MinCase(2) = CDbl(Replace(Min3.Text, "%", "")) / 100

                MaxCase(3) = CDbl(Replace(Max4.Text, "%", "")) / 100
                MinCase(3) = CDbl(Replace(Min4.Text, "%", "")) / 100

                MaxCase(4) = CDbl(Replace(Max5.Text, "%", "")) / 100
                MinCase(4) = CDbl(Replace(Min5.Text, "%", "")) / 100

                MaxCase(5) = CDbl(Replace(Max6.Text, "%", "")) / 100
                MinCase(5) = CDbl(Replace(Min6.Text, "%", "")) / 100

                MaxCase(6) = CDbl(Replace(Max7.Text, "%", "")) / 100
                MinCase(6) = CDbl(Replace(Min7.Text, "%", "")) / 100

                MaxCase(7) = CDbl(Replace(Max8.Text, "%", "")) / 100
                MinCase(7) = CDbl(Replace(Min8.Text, "%", "")) / 100
            Case Is = 7
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100

                MaxCase(2) = CDbl(Replace(Max3.Text, "%", "")) / 100
                MinCase(2) = CDbl(Replace(Min3.Text, "%", "")) / 100

                MaxCase(3) = CDbl(Replace(Max4.Text, "%", "")) / 100
                MinCase(3) = CDbl(Replace(Min4.Text, "%", "")) / 100

                MaxCase(4) = CDbl(Replace(Max5.Text, "%", "")) / 100
                MinCase(4) = CDbl(Replace(Min5.Text, "%", "")) / 100

                MaxCase(5) = CDbl(Replace(Max6.Text, "%", "")) / 100
                MinCase(5) = CDbl(Replace(Min6.Text, "%", "")) / 100

                MaxCase(6) = CDbl(Replace(Max7.Text, "%", "")) / 100
                MinCase(6) = CDbl(Replace(Min7.Text, "%", "")) / 100
            Case Is = 6
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100

                MaxCase(2) = CDbl(Replace(Max3.Text, "%", "")) / 100
                MinCase(2) = CDbl(Replace(Min3.Text, "%", "")) / 100

                MaxCase(3) = CDbl(Replace(Max4.Text, "%", "")) / 100
                MinCase(3) = CDbl(Replace(Min4.Text, "%", "")) / 100

                MaxCase(4) = CDbl(Replace(Max5.Text, "%", "")) / 100
                MinCase(4) = CDbl(Replace(Min5.Text, "%", "")) / 100

                MaxCase(5) = CDbl(Replace(Max6.Text, "%", "")) / 100
                MinCase(5) = CDbl(Replace(Min6.Text, "%", "")) / 100
            Case Is = 5
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100

                MaxCase(2) = CDbl(Replace(Max3.Text, "%", "")) / 100
                MinCase(2) = CDbl(Replace(Min3.Text, "%", "")) / 100

                MaxCase(3) = CDbl(Replace(Max4.Text, "%", "")) / 100
                MinCase(3) = CDbl(Replace(Min4.Text, "%", "")) / 100

                MaxCase(4) = CDbl(Replace(Max5.Text, "%", "")) / 100
                MinCase(4) = CDbl(Replace(Min5.Text, "%", "")) / 100
            Case Is = 4
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100

                MaxCase(2) = CDbl(Replace(Max3.Text, "%", "")) / 100
                MinCase(2) = CDbl(Replace(Min3.Text, "%", "")) / 100

                MaxCase(3) = CDbl(Replace(Max4.Text, "%", "")) / 100
                MinCase(3) = CDbl(Replace(Min4.Text, "%", "")) / 100
            Case Is = 3
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100

                MaxCase(2) = CDbl(Replace(Max3.Text, "%", "")) / 100
                MinCase(2) = CDbl(Replace(Min3.Text, "%", "")) / 100
            Case Is = 2
                MaxCase(0) = CDbl(Replace(Max1.Text, "%", "")) / 100
                MinCase(0) = CDbl(Replace(Min1.Text, "%", "")) / 100

                MaxCase(1) = CDbl(Replace(Max2.Text, "%", "")) / 100
                MinCase(1) = CDbl(Replace(Min2.Text, "%", "")) / 100
        End Select
        ' The ticked rows fill slots 0 to N-1 in turn.
        Dim Ticked() As Boolean = {Check1.Checked, Check2.Checked, Check3.Checked, Check4.Checked, Check5.Checked, Check6.Checked, Check7.Checked, Check8.Checked, Check9.Checked, Check10.Checked, Check11.Checked, Check12.Checked}
        Dim MaxTexts() As String = {Max1.Text, Max2.Text, Max3.Text, Max4.Text, Max5.Text, Max6.Text, Max7.Text, Max8.Text, Max9.Text, Max10.Text, Max11.Text, Max12.Text}
        Dim MinTexts() As String = {Min1.Text, Min2.Text, Min3.Text, Min4.Text, Min5.Text, Min6.Text, Min7.Text, Min8.Text, Min9.Text, Min10.Text, Min11.Text, Min12.Text}
        ' D counts the slots filled so far; because N came from the same ticks, D reaches exactly
        ' N and never runs past the arrays.
        D = 0
        ' If rows 1, 3 and 4 are ticked, slots 0, 1 and 2 get rows 1, 3 and 4, which replaces
        ' whatever the Select block stored there.
        For Row As Integer = 0 To 11
            If Ticked(Row) Then
                MaxCase(D) = CDbl(Replace(MaxTexts(Row), "%", "")) / 100
                MinCase(D) = CDbl(Replace(MinTexts(Row), "%", "")) / 100
                D += 1
            End If
        Next
        '****************************************************

        'For the next run i need the sum of the minimum possibilities
        For D = 0 To NumbOfCombinations - 1
            ' BaseCaseShorts starts at the Double default of 0 and becomes the sum of all
            ' minimums; in the example it is 0.4, which leaves 0.6 to spread.
            BaseCaseShorts += MinCase(D)
        Next

        For D = 0 To NumbOfCombinations - 1
            ' BaseCase(D) is one minus the other rows' minimums, the most row D could hold if
            ' every other row sat at its minimum; for asset 2 in the example, 1 - (0.4 - 0.2) =
            ' 0.8.
            BaseCase(D) = 1 - (BaseCaseShorts - MinCase(D))
            ' The expression reduces to the other rows' minimums plus this row's maximum. Math.Min
            ' clamps it at 1 when that total reaches 100%, since row D can then never be pushed
            ' past its maximum.
            ProportionOfSimplePool(D) = Math.Min(1, 1 - BaseCase(D) + MaxCase(D))
            ' Subtracting this from C gives (Max - Min) / StepSize, the row's headroom in steps.
            ' When the clamp above applies, this value is 0, the headroom is counted as all C
            ' steps, and the cap never removes a spread.
            SubSetOfTotalCombinations(D) = (1 - ProportionOfSimplePool(D)) / StepSize
            ' In the example, asset 2 gives 0.2 + 0.5 = 0.7, then 3.
        Next

        '--Calculation--
        C = (1 - BaseCaseShorts) / StepSize
        ' TotalSteps starts at 0 and counts, by inclusion-exclusion, the spreads that push any
        ' group of assets past their maximums; an asset over its cap takes (C - its count) + 1
        ' steps. In the example: 3 + 3 + 6 = 12, as no two assets can both exceed their caps.
        For Mask As Integer = 1 To (1 << NumbOfCombinations) - 1
            ' Each subset of rows, coded as the bits of Mask, starts from all C free steps,
            ' rounded to a whole number; N can be at most 12, so there are at most 4095 subsets.
            Dim StepsLeft As Integer = CInt(C)
            ' The sign flips once for each row in the subset, so single rows add, pairs subtract
            ' and triples add again. TotalSteps is subtracted at the end, which turns this into
            ' inclusion-exclusion.
            Dim Sign As Double = -1
            For D = 0 To NumbOfCombinations - 1
                If (Mask And (1 << D)) <> 0 Then
                    ' Forcing a row over its cap uses its headroom plus one step. In the example,
                    ' asset 2 has a headroom of 6 - 3 = 3, so it takes 4 steps and leaves 2.
                    StepsLeft -= CInt(C - SubSetOfTotalCombinations(D)) + 1
                    Sign = -Sign
                End If
            Next
            ' A negative remainder means the rows in this subset cannot all exceed their caps at
            ' once, so the subset adds nothing to the sum.
            If StepsLeft >= 0 Then
                ' The term is the binomial count (StepsLeft + N - 1)! / (StepsLeft! (N - 1)!), the
                ' number of ways to spread the remaining steps over all N rows. For asset 2 in the
                ' example, 2 steps over 3 rows gives 4! / (2! 2!) = 6, and Sign is +1 for a single
                ' row.
                TotalSteps += Sign * PublicFunctions.Factorial(StepsLeft + NumbOfCombinations - 1) / (PublicFunctions.Factorial(StepsLeft) * PublicFunctions.Factorial(NumbOfCombinations - 1))
            End If
        Next
        ' C is the number of steps left after every minimum is met. The first term, (C+N-1)! / (C!
        ' (N-1)!), counts the ways to spread C steps over N assets. CInt is needed because the
        ' division rarely lands on a whole number in floating point: (1 - 0.4) / 0.1 may come out
        ' as 5.999… and rounds to 6. Example: C = 6, N = 3 gives 8! / (6! 2!) = 28, and 28 - 12 =
        ' 16. A zero step size makes C infinite, and CInt then throws OverflowException.
        TotalNmbShorts = PublicFunctions.Factorial(CInt(C + NumbOfCombinations - 1)) / (PublicFunctions.Factorial(CInt(C)) * PublicFunctions.Factorial(NumbOfCombinations - 1)) - TotalSteps

        ' FormatNumber shows the count with no decimals and with digit grouping turned on, so 1234
        ' appears as "1,234" under a culture that groups with commas.
        LblTtlSim.Text = FormatNumber(TotalNmbShorts, 0, , , TriState.True)
    End Sub
End Class
