' Event handlers on the Optimization form refresh dependent results when inputs change. A currency
' change reruns SuitabilityTest. Leaving MinRet formats it as a percentage and, if numeric,
' CalcSFprob passes the returns, the volatility and the period settings to SFprob to show a
' shortfall probability. A market-count change may set the step size before TtlSim runs.
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    Private Sub cb_Crncy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_Crncy.SelectedIndexChanged
        SuitabilityTest()
    End Sub

    Private Sub MinRet_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinRet.Leave
        MinRet.Text = FormatPct(MinRet.Text)
        ' only recalculate if minRet is numeric

        If IsNumeric(Replace(MinRet.Text, "%", "")) Then
            CalcSFprob()
        End If
    End Sub

    Private Sub CalcSFprob()
        ' only calculates if GridDetails has rows, SFperiodNum is numeric and MinRet is numeric
        If GridDetails.Rows.Count > 0 Then
            If IsNumeric(SFperiodNum.Text) Then
                If IsNumeric(Replace(MinRet.Text, "%", "")) Then

                    ' Each "%" value is stripped and divided by 100, so "7.5%" becomes 0.075;
                    ' volatility is read from grid cell (1, 1), which is why rows must exist.
                    Dim expRet As Double = Replace(SFexpRet.Text, "%", "") / 100
                    Dim vol As Double = Replace(GridDetails(1, 1).Value, "%", "") / 100
                    Dim minReturn As Double = Replace(MinRet.Text, "%", "") / 100
                    Dim PeriodNum As Integer = SFperiodNum.Text
                    Dim PeriodLen As String = SFperiodLen.Text
                    Dim sfProbability As Double = SFprob(minReturn, expRet, vol, PeriodNum, PeriodLen)
                    ShortfallProb.Text = FormatPercent(sfProbability, 2)
                End If
            End If
        End If
    End Sub

    Private Sub TxtNumOfMkts_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNumOfMkts.TextChanged

        ' Step size grows with market count: 3 or fewer gives 1, 4 gives 2, 5–6 gives 4, 7–9 gives
        ' 10, and 10 or more gives 12.5.
        If AutoStep.Checked = True Then
            If TxtNumOfMkts.Text <= 3 Then
                TxtStepSize.Text = FormatPct(1)
            End If

            If TxtNumOfMkts.Text = 4 Then
                TxtStepSize.Text = FormatPct(2)
            End If

            If TxtNumOfMkts.Text >= 5 And TxtNumOfMkts.Text <= 6 Then
                TxtStepSize.Text = FormatPct(4)
            End If

            If TxtNumOfMkts.Text >= 7 And TxtNumOfMkts.Text <= 9 Then
                TxtStepSize.Text = FormatPct(10)
            End If

            If TxtNumOfMkts.Text >= 10 Then
                TxtStepSize.Text = FormatPct(12.5)
            End If
        End If

        ' TtlSim runs whether or not AutoStep is checked.
        TtlSim()
    End Sub

End Class
