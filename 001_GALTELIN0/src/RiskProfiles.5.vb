' Validates the percentage limits entered for five risk rows in each of the P4 to P7 groups and
' reports the result through coloured status labels on the form. The four routines follow one
' pattern and differ only in which group's controls they read and write. Each routine first
' compares every row's min value with its max value. It then sums the max values of enabled rows
' and tests the total against 100, and then does the same for the enabled min values. Control text
' is turned into Double by Visual Basic's implicit conversion, so every min and max control in a
' group must hold a number when its routine runs.
Partial Public Class RiskProfiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks group P4. The order of steps matters for ChkSumP4: the max-sum test writes it first
    ''' and the min-sum tests may overwrite it afterwards, so the label ends up showing the last
    ''' message that applied.
    ''' </summary>
    Private Sub ConsistencyCheckP4()

        ' Both sides are divided by 100, which leaves the ordering unchanged, so this compares the
        ' raw entries. For example, min 30 and max 20 give 0.3 > 0.2 and the row label turns red.
        ' Disabled rows are still compared here, unlike in the sums below.
        If (Risk1P4min.Text / 100) > (Risk1P4max.Text / 100) Then
            Risk1chkP4.Text = "Min > Max"
            Risk1chkP4.ForeColor = System.Drawing.Color.Red
        End If
        ' Complements the test above, so equal values such as 25 and 25 count as ok. Text that
        ' cannot be converted to a number raises InvalidCastException before either label is
        ' changed.
        If (Risk1P4min.Text / 100) <= (Risk1P4max.Text / 100) Then
            Risk1chkP4.Text = "ok"
            Risk1chkP4.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk2P4min.Text / 100) > (Risk2P4max.Text / 100) Then
            Risk2chkP4.Text = "Min > Max"
            Risk2chkP4.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk2P4min.Text / 100) <= (Risk2P4max.Text / 100) Then
            Risk2chkP4.Text = "ok"
            Risk2chkP4.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk3P4min.Text / 100) > (Risk3P4max.Text / 100) Then
            Risk3chkP4.Text = "Min > Max"
            Risk3chkP4.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk3P4min.Text / 100) <= (Risk3P4max.Text / 100) Then
            Risk3chkP4.Text = "ok"
            Risk3chkP4.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk4P4min.Text / 100) > (Risk4P4max.Text / 100) Then
            Risk4chkP4.Text = "Min > Max"
            Risk4chkP4.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk4P4min.Text / 100) <= (Risk4P4max.Text / 100) Then
            Risk4chkP4.Text = "ok"
            Risk4chkP4.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk5P4min.Text / 100) > (Risk5P4max.Text / 100) Then
            Risk5chkP4.Text = "Min > Max"
            Risk5chkP4.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk5P4min.Text / 100) <= (Risk5P4max.Text / 100) Then
            Risk5chkP4.Text = "ok"
            Risk5chkP4.ForeColor = System.Drawing.Color.Green
        End If

        ' Only enabled max controls contribute, so a disabled row's value is left out of the total
        ' even though its min/max pair was checked above. Each Text value is converted to Double
        ' as it is added.
        Dim sumCheckmax As Double = 0

        If Risk1P4max.Enabled Then
            sumCheckmax = sumCheckmax + Risk1P4max.Text
        End If

        If Risk2P4max.Enabled Then
            sumCheckmax = sumCheckmax + Risk2P4max.Text
        End If

        If Risk3P4max.Enabled Then
            sumCheckmax = sumCheckmax + Risk3P4max.Text
        End If

        If Risk4P4max.Enabled Then
            sumCheckmax = sumCheckmax + Risk4P4max.Text
        End If

        If Risk5P4max.Enabled Then
            sumCheckmax = sumCheckmax + Risk5P4max.Text
        End If

        ' A max total of 100 or more passes. For example, enabled maxima of 40, 40 and 30 give 110
        ' and the label reads ok.
        If sumCheckmax >= 100 Then
            ChkSumP4.ForeColor = System.Drawing.Color.Green
            ChkSumP4.Text = "ok"
        End If

        ' A max total below 100 marks the group red, and this text stays unless one of the min
        ' tests below replaces it.
        If sumCheckmax < 100 Then
            ChkSumP4.ForeColor = System.Drawing.Color.Red
            ChkSumP4.Text = "Sum of all max must be >= 100%"
        End If

        ' Built the same way as the max total, but over the enabled min controls only.
        Dim sumCheckMin As Double = 0

        If Risk1P4min.Enabled Then
            sumCheckMin = sumCheckMin + Risk1P4min.Text
        End If

        If Risk2P4min.Enabled Then
            sumCheckMin = sumCheckMin + Risk2P4min.Text
        End If

        If Risk3P4min.Enabled Then
            sumCheckMin = sumCheckMin + Risk3P4min.Text
        End If


        If Risk4P4min.Enabled Then
            sumCheckMin = sumCheckMin + Risk4P4min.Text
        End If

        If Risk5P4min.Enabled Then
            sumCheckMin = sumCheckMin + Risk5P4min.Text
        End If

        ' Green is set only when both totals are in range, so a failing max total keeps its red
        ' message. For example, a min total of 50 with a max total of 90 leaves "Sum of all max
        ' must be >= 100%".
        If sumCheckMin <= 100 And sumCheckmax >= 100 Then
            ChkSumP4.ForeColor = System.Drawing.Color.Green
            ChkSumP4.Text = "ok"
        End If

        ' This test runs last, so its message wins when both totals fail. A max total of 90 with a
        ' min total of 120 ends with the min message.
        If sumCheckMin > 100 Then
            ChkSumP4.ForeColor = System.Drawing.Color.Red
            ChkSumP4.Text = "Sum of all min must be <= 100%"
        End If



    End Sub

    ''' <summary>
    ''' Checks group P5 against the same rules as P4, writing the P5 row labels and ChkSumP5.
    ''' </summary>
    Private Sub ConsistencyCheckP5()

        ' A row with min 10 and max 5 compares 0.1 > 0.05 and is flagged red.
        If (Risk1P5min.Text / 100) > (Risk1P5max.Text / 100) Then
            Risk1chkP5.Text = "Min > Max"
            Risk1chkP5.ForeColor = System.Drawing.Color.Red
        End If
        ' Equal or ascending min and max values pass as ok.
        If (Risk1P5min.Text / 100) <= (Risk1P5max.Text / 100) Then
            Risk1chkP5.Text = "ok"
            Risk1chkP5.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk2P5min.Text / 100) > (Risk2P5max.Text / 100) Then
            Risk2chkP5.Text = "Min > Max"
            Risk2chkP5.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk2P5min.Text / 100) <= (Risk2P5max.Text / 100) Then
            Risk2chkP5.Text = "ok"
            Risk2chkP5.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk3P5min.Text / 100) > (Risk3P5max.Text / 100) Then
            Risk3chkP5.Text = "Min > Max"
            Risk3chkP5.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk3P5min.Text / 100) <= (Risk3P5max.Text / 100) Then
            Risk3chkP5.Text = "ok"
            Risk3chkP5.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk4P5min.Text / 100) > (Risk4P5max.Text / 100) Then
            Risk4chkP5.Text = "Min > Max"
            Risk4chkP5.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk4P5min.Text / 100) <= (Risk4P5max.Text / 100) Then
            Risk4chkP5.Text = "ok"
            Risk4chkP5.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk5P5min.Text / 100) > (Risk5P5max.Text / 100) Then
            Risk5chkP5.Text = "Min > Max"
            Risk5chkP5.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk5P5min.Text / 100) <= (Risk5P5max.Text / 100) Then
            Risk5chkP5.Text = "ok"
            Risk5chkP5.ForeColor = System.Drawing.Color.Green
        End If

        ' The max total starts at zero, so if every max control is disabled it stays 0 and the sum
        ' label turns red.
        Dim sumCheckmax As Double = 0

        If Risk1P5max.Enabled Then
            sumCheckmax = sumCheckmax + Risk1P5max.Text
        End If

        If Risk2P5max.Enabled Then
            sumCheckmax = sumCheckmax + Risk2P5max.Text
        End If

        If Risk3P5max.Enabled Then
            sumCheckmax = sumCheckmax + Risk3P5max.Text
        End If

        If Risk4P5max.Enabled Then
            sumCheckmax = sumCheckmax + Risk4P5max.Text
        End If

        If Risk5P5max.Enabled Then
            sumCheckmax = sumCheckmax + Risk5P5max.Text
        End If

        ' Inclusive bound: a max total of exactly 100 passes.
        If sumCheckmax >= 100 Then
            ChkSumP5.ForeColor = System.Drawing.Color.Green
            ChkSumP5.Text = "ok"
        End If

        ' The max failure is written before the min total exists, so it can be replaced by the
        ' later min checks.
        If sumCheckmax < 100 Then
            ChkSumP5.ForeColor = System.Drawing.Color.Red
            ChkSumP5.Text = "Sum of all max must be >= 100%"
        End If

        ' If every min control is disabled this total stays 0, which satisfies the min bound.
        Dim sumCheckMin As Double = 0

        If Risk1P5min.Enabled Then
            sumCheckMin = sumCheckMin + Risk1P5min.Text
        End If

        If Risk2P5min.Enabled Then
            sumCheckMin = sumCheckMin + Risk2P5min.Text
        End If

        If Risk3P5min.Enabled Then
            sumCheckMin = sumCheckMin + Risk3P5min.Text
        End If


        If Risk4P5min.Enabled Then
            sumCheckMin = sumCheckMin + Risk4P5min.Text
        End If

        If Risk5P5min.Enabled Then
            sumCheckMin = sumCheckMin + Risk5P5min.Text
        End If

        ' And evaluates both operands. Green requires both bounds to hold; for example, min 60 and
        ' max 100 give ok.
        If sumCheckMin <= 100 And sumCheckmax >= 100 Then
            ChkSumP5.ForeColor = System.Drawing.Color.Green
            ChkSumP5.Text = "ok"
        End If

        ' This overrides any earlier message; for example, a min total of 101 is red even when the
        ' max total passes.
        If sumCheckMin > 100 Then
            ChkSumP5.ForeColor = System.Drawing.Color.Red
            ChkSumP5.Text = "Sum of all min must be <= 100%"
        End If



    End Sub

    ''' <summary>
    ''' Checks group P6 against the same rules, writing the P6 row labels and ChkSumP6.
    ''' </summary>
    Private Sub ConsistencyCheckP6()

        ' Per-row test. It reads the min and max controls regardless of their Enabled state, so
        ' even a disabled row must hold numeric text.
        If (Risk1P6min.Text / 100) > (Risk1P6max.Text / 100) Then
            Risk1chkP6.Text = "Min > Max"
            Risk1chkP6.ForeColor = System.Drawing.Color.Red
        End If
        ' Values such as min 0 and max 100 land here and mark the row ok.
        If (Risk1P6min.Text / 100) <= (Risk1P6max.Text / 100) Then
            Risk1chkP6.Text = "ok"
            Risk1chkP6.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk2P6min.Text / 100) > (Risk2P6max.Text / 100) Then
            Risk2chkP6.Text = "Min > Max"
            Risk2chkP6.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk2P6min.Text / 100) <= (Risk2P6max.Text / 100) Then
            Risk2chkP6.Text = "ok"
            Risk2chkP6.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk3P6min.Text / 100) > (Risk3P6max.Text / 100) Then
            Risk3chkP6.Text = "Min > Max"
            Risk3chkP6.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk3P6min.Text / 100) <= (Risk3P6max.Text / 100) Then
            Risk3chkP6.Text = "ok"
            Risk3chkP6.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk4P6min.Text / 100) > (Risk4P6max.Text / 100) Then
            Risk4chkP6.Text = "Min > Max"
            Risk4chkP6.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk4P6min.Text / 100) <= (Risk4P6max.Text / 100) Then
            Risk4chkP6.Text = "ok"
            Risk4chkP6.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk5P6min.Text / 100) > (Risk5P6max.Text / 100) Then
            Risk5chkP6.Text = "Min > Max"
            Risk5chkP6.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk5P6min.Text / 100) <= (Risk5P6max.Text / 100) Then
            Risk5chkP6.Text = "ok"
            Risk5chkP6.ForeColor = System.Drawing.Color.Green
        End If

        ' Enabled is read separately from each max control and its min control, so one row can
        ' contribute to one total but not the other.
        Dim sumCheckmax As Double = 0

        If Risk1P6max.Enabled Then
            sumCheckmax = sumCheckmax + Risk1P6max.Text
        End If

        If Risk2P6max.Enabled Then
            sumCheckmax = sumCheckmax + Risk2P6max.Text
        End If

        If Risk3P6max.Enabled Then
            sumCheckmax = sumCheckmax + Risk3P6max.Text
        End If

        If Risk4P6max.Enabled Then
            sumCheckmax = sumCheckmax + Risk4P6max.Text
        End If

        If Risk5P6max.Enabled Then
            sumCheckmax = sumCheckmax + Risk5P6max.Text
        End If

        ' For example, enabled maxima of 50 and 50 reach exactly 100 and pass.
        If sumCheckmax >= 100 Then
            ChkSumP6.ForeColor = System.Drawing.Color.Green
            ChkSumP6.Text = "ok"
        End If

        If sumCheckmax < 100 Then
            ChkSumP6.ForeColor = System.Drawing.Color.Red
            ChkSumP6.Text = "Sum of all max must be >= 100%"
        End If

        ' The min total is accumulated independently of the max total above; both are needed for
        ' the combined test below.
        Dim sumCheckMin As Double = 0

        If Risk1P6min.Enabled Then
            sumCheckMin = sumCheckMin + Risk1P6min.Text
        End If

        If Risk2P6min.Enabled Then
            sumCheckMin = sumCheckMin + Risk2P6min.Text
        End If

        If Risk3P6min.Enabled Then
            sumCheckMin = sumCheckMin + Risk3P6min.Text
        End If


        If Risk4P6min.Enabled Then
            sumCheckMin = sumCheckMin + Risk4P6min.Text
        End If

        If Risk5P6min.Enabled Then
            sumCheckMin = sumCheckMin + Risk5P6min.Text
        End If

        ' Both comparisons are inclusive, so a min total of 100 and a max total of 100 give ok.
        If sumCheckMin <= 100 And sumCheckmax >= 100 Then
            ChkSumP6.ForeColor = System.Drawing.Color.Green
            ChkSumP6.Text = "ok"
        End If

        ' When the min total is above 100, the label ends red with this message whatever the max
        ' test wrote.
        If sumCheckMin > 100 Then
            ChkSumP6.ForeColor = System.Drawing.Color.Red
            ChkSumP6.Text = "Sum of all min must be <= 100%"
        End If


    End Sub

    ''' <summary>
    ''' Checks group P7 against the same rules, writing the P7 row labels and ChkSumP7.
    ''' </summary>
    Private Sub ConsistencyCheckP7()

        ' A min of 45 against a max of 40 gives 0.45 > 0.4, so the row reads "Min > Max".
        If (Risk1P7min.Text / 100) > (Risk1P7max.Text / 100) Then
            Risk1chkP7.Text = "Min > Max"
            Risk1chkP7.ForeColor = System.Drawing.Color.Red
        End If
        ' Exactly one of the two P7 row labels is applied for ordinary numeric entries.
        If (Risk1P7min.Text / 100) <= (Risk1P7max.Text / 100) Then
            Risk1chkP7.Text = "ok"
            Risk1chkP7.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk2P7min.Text / 100) > (Risk2P7max.Text / 100) Then
            Risk2chkP7.Text = "Min > Max"
            Risk2chkP7.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk2P7min.Text / 100) <= (Risk2P7max.Text / 100) Then
            Risk2chkP7.Text = "ok"
            Risk2chkP7.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk3P7min.Text / 100) > (Risk3P7max.Text / 100) Then
            Risk3chkP7.Text = "Min > Max"
            Risk3chkP7.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk3P7min.Text / 100) <= (Risk3P7max.Text / 100) Then
            Risk3chkP7.Text = "ok"
            Risk3chkP7.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk4P7min.Text / 100) > (Risk4P7max.Text / 100) Then
            Risk4chkP7.Text = "Min > Max"
            Risk4chkP7.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk4P7min.Text / 100) <= (Risk4P7max.Text / 100) Then
            Risk4chkP7.Text = "ok"
            Risk4chkP7.ForeColor = System.Drawing.Color.Green
        End If

        If (Risk5P7min.Text / 100) > (Risk5P7max.Text / 100) Then
            Risk5chkP7.Text = "Min > Max"
            Risk5chkP7.ForeColor = System.Drawing.Color.Red
        End If
        If (Risk5P7min.Text / 100) <= (Risk5P7max.Text / 100) Then
            Risk5chkP7.Text = "ok"
            Risk5chkP7.ForeColor = System.Drawing.Color.Green
        End If

        ' Only P7 max controls that are enabled are added; the per-row labels above are not
        ' consulted.
        Dim sumCheckmax As Double = 0

        If Risk1P7max.Enabled Then
            sumCheckmax = sumCheckmax + Risk1P7max.Text
        End If

        If Risk2P7max.Enabled Then
            sumCheckmax = sumCheckmax + Risk2P7max.Text
        End If

        If Risk3P7max.Enabled Then
            sumCheckmax = sumCheckmax + Risk3P7max.Text
        End If

        If Risk4P7max.Enabled Then
            sumCheckmax = sumCheckmax + Risk4P7max.Text
        End If

        If Risk5P7max.Enabled Then
            sumCheckmax = sumCheckmax + Risk5P7max.Text
        End If

        ' For example, maxima of 30, 30 and 40 sum to 100 and mark the group ok at this stage.
        If sumCheckmax >= 100 Then
            ChkSumP7.ForeColor = System.Drawing.Color.Green
            ChkSumP7.Text = "ok"
        End If

        ' For example, maxima of 20 and 30 sum to 50, so the red max message is shown unless the
        ' min total exceeds 100.
        If sumCheckmax < 100 Then
            ChkSumP7.ForeColor = System.Drawing.Color.Red
            ChkSumP7.Text = "Sum of all max must be >= 100%"
        End If

        ' Accumulates the enabled P7 minima as Double values converted from the controls' text.
        Dim sumCheckMin As Double = 0

        If Risk1P7min.Enabled Then
            sumCheckMin = sumCheckMin + Risk1P7min.Text
        End If

        If Risk2P7min.Enabled Then
            sumCheckMin = sumCheckMin + Risk2P7min.Text
        End If

        If Risk3P7min.Enabled Then
            sumCheckMin = sumCheckMin + Risk3P7min.Text
        End If


        If Risk4P7min.Enabled Then
            sumCheckMin = sumCheckMin + Risk4P7min.Text
        End If

        If Risk5P7min.Enabled Then
            sumCheckMin = sumCheckMin + Risk5P7min.Text
        End If

        ' Minima of 10, 20 and 30 (total 60) with a passing max total keep the label green.
        If sumCheckMin <= 100 And sumCheckmax >= 100 Then
            ChkSumP7.ForeColor = System.Drawing.Color.Green
            ChkSumP7.Text = "ok"
        End If

        ' The final step, so this message has the last word on ChkSumP7 whenever the min total is
        ' above 100.
        If sumCheckMin > 100 Then
            ChkSumP7.ForeColor = System.Drawing.Color.Red
            ChkSumP7.Text = "Sum of all min must be <= 100%"
        End If



    End Sub


End Class
