Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class Questionnaire
    Inherits System.Windows.Forms.Form

    'This function computes the results of the questionnaire
    Private Function ComputeScores(ByVal Answers As PublicStructures.ClientAnswerFullSet, ByVal RC_wgh As Double, ByVal RT_wgh As Double, ByVal CO_wgh As Double) As PublicStructures.QuestionnaireResults

        ' The result keeps the client's code, surname and date stamp from the answer set, so it
        ' records whose answers were scored and when. The three weight arguments are not used
        ' until the final weighted sum.
        ComputeScores.UserAnswers.ClientCode = Answers.ClientCode
        ComputeScores.UserAnswers.ClientSurname = Answers.ClientSurname
        ComputeScores.UserAnswers.DateStamp = Answers.DateStamp
        ' Clone gives the result its own array, so later replacing elements in the caller's array
        ' does not alter these results.
        ComputeScores.UserAnswers.SetOfAnswers = Answers.SetOfAnswers.Clone

        ' The loop below adds to these totals, so they must start at zero.
        ComputeScores.RC_score = 0
        ComputeScores.RT_score = 0
        ComputeScores.CO_score = 0

        ' n walks the answer entries and j holds the last index to visit.
        Dim n As Integer
        Dim j As Integer
        ' GetUpperBound(0) gives the highest index, not the count, so For n = 1 To j reaches the
        ' last entry. If the array holds only entry 0, j is 0 and the loop body never runs. All
        ' three totals then stay at 0 and fall into band 1 of each table below, so with weights
        ' summing to 1 the final profile is 1.
        j = Answers.SetOfAnswers.GetUpperBound(0)
        ' Index 0 is skipped on purpose. That entry is never scored and is read only by the
        ' corporation check at the end. An entry whose category matches none of the three names
        ' adds nothing to any score.
        For n = 1 To j
            ' The category text stored in each entry decides which total it feeds, not its
            ' question id. The strings must match the three names here exactly. Whether letter
            ' case matters follows the project's Option Compare setting.
            Select Case Answers.SetOfAnswers(n).QuestionCategory
                ' Capacity answers feed RC_score. For example, three capacity entries scoring 6, 4
                ' and 0 give RC_score 10.
                Case "RiskCapacity"
                    ' An unanswered question or an unknown id scores 0, so gaps lower the total
                    ' rather than raise an error.
                    ComputeScores.RC_score = ComputeScores.RC_score + Me.GetQuestionScore(Answers.SetOfAnswers(n).QuestionId, Answers.SetOfAnswers(n).GivenAnswer)
                ' Tolerance answers feed RT_score through the same per-question lookup.
                Case "RiskTolerance"
                    ComputeScores.RT_score = ComputeScores.RT_score + Me.GetQuestionScore(Answers.SetOfAnswers(n).QuestionId, Answers.SetOfAnswers(n).GivenAnswer)
                ' Competence answers feed CO_score through the same per-question lookup.
                Case "Competence"
                    ComputeScores.CO_score = ComputeScores.CO_score + Me.GetQuestionScore(Answers.SetOfAnswers(n).QuestionId, Answers.SetOfAnswers(n).GivenAnswer)
            End Select
        Next n


        'Convert scores to profile intervals
        Select Case ComputeScores.RT_score
            ' Tolerance bands are 12 points wide, except band 3, which spans 24 to 36 (13 points).
            ' A score above 84 matches no case and leaves RT_profile unassigned. The weighted sum
            ' below then uses that value as it stands.
            Case 0 To 11
                ' Each Case range includes both of its ends, so a score on a boundary, such as 11,
                ' stays in the lower band. Every question score is 0 or more, so no total can fall
                ' below 0. For example, RT_score 30 falls in 24 To 36 and gives band 3.
                ComputeScores.RT_profile = 1
            Case 12 To 23
                ComputeScores.RT_profile = 2
            Case 24 To 36
                ' Band 3 is the single 13-point tolerance band: a score of 36 still gives 3, while
                ' 37 moves to 4.
                ComputeScores.RT_profile = 3
            Case 37 To 48
                ComputeScores.RT_profile = 4
            Case 49 To 60
                ComputeScores.RT_profile = 5
            Case 61 To 72
                ComputeScores.RT_profile = 6
            Case 73 To 84
                ' The top band starts at 73, and the table's highest value, 84, lands here and
                ' gives 7.
                ComputeScores.RT_profile = 7
        End Select

        ' Capacity has its own limits because its table covers only 0 to 24. For example, RC_score
        ' 12 falls in 10 To 13 and gives band 4.
        Select Case ComputeScores.RC_score
            ' Capacity bands are uneven: 4, 3, 3, 4, 4, 3 and 4 points wide. A score above 24
            ' matches no case and leaves RC_profile unassigned.
            Case 0 To 3
                ComputeScores.RC_profile = 1
            Case 4 To 6
                ComputeScores.RC_profile = 2
            Case 7 To 9
                ComputeScores.RC_profile = 3
            ' This is one of the four-point capacity bands: 10, 11, 12 and 13 all give 4.
            Case 10 To 13
                ComputeScores.RC_profile = 4
            Case 14 To 17
                ComputeScores.RC_profile = 5
            ' This is a three-point band, so a single extra point from 17 to 18 moves the capacity
            ' band from 5 to 6.
            Case 18 To 20
                ComputeScores.RC_profile = 6
            Case 21 To 24
                ' The table's highest capacity value, 24, lands here and gives 7.
                ComputeScores.RC_profile = 7
        End Select

        ' For example, CO_score 22 falls in 20 To 24 and gives band 5, while 25 enters the first
        ' six-point band and gives 6.
        Select Case ComputeScores.CO_score
            ' Competence bands are 5 points wide up to 24, then 6 points wide (25 to 30 and 31 to
            ' 36). A score above 36 matches no case and leaves CO_profile unassigned.
            Case 0 To 4
                ' With no competence entries at all, CO_score stays at 0 and lands in this band.
                ComputeScores.CO_profile = 1
            Case 5 To 9
                ComputeScores.CO_profile = 2
            Case 10 To 14
                ComputeScores.CO_profile = 3
            Case 15 To 19
                ComputeScores.CO_profile = 4
            Case 20 To 24
                ComputeScores.CO_profile = 5
            ' This band is six points wide: 30 still gives 6, while 31 gives 7.
            Case 25 To 30
                ComputeScores.CO_profile = 6
            Case 31 To 36
                ' Band 7 begins at 31, so every total from 31 up to the table's top of 36 gives 7.
                ComputeScores.CO_profile = 7
        End Select
        ' Int rounds down, so a fractional result is never rounded up. For example, bands CO 3, RC
        ' 5 and RT 4 with weights 0.4, 0.3 and 0.3 give 1.2 + 1.5 + 1.2 = 3.9, which is stored as
        ' 3. With weights summing to 1 and all three bands set, the result stays within 1 to 7.
        ComputeScores.FinalRiskProfile = Int(ComputeScores.CO_profile * CO_wgh + ComputeScores.RC_profile * RC_wgh + ComputeScores.RT_profile * RT_wgh)

        'If client is a Corporation then the final risk profile must be 1
        If ComputeScores.UserAnswers.SetOfAnswers(0).GivenAnswer = 2 Then
            ' This runs after the weighted sum so that the sum cannot overwrite it. It reads
            ' answer entry 0, the one the scoring loop skips.
            ComputeScores.FinalRiskProfile = 1
        End If

    End Function

    'This function returns the score of the indicated question, given the answer chosen by the user
    Private Function GetQuestionScore(ByVal QuestionID As String, ByVal QuestionAnswer As Integer) As Integer

        ' Any question id not listed below scores 0. So does any answer number not listed for its
        ' question, including 0 or less, which the progress count treats as unanswered.
        GetQuestionScore = 0

        ' Every listed question scores from 0 to 6, so a category total is at most 6 times its
        ' number of questions. The band tables end at 84, 24 and 36, which is 14, 4 and 6
        ' questions at full marks. The 24 ids here, Q2 to Q25, match that count. Adding a question
        ' or raising a top score past these totals needs new band limits above.
        Select Case QuestionID
            ' On seven-option questions the scale runs either from 6 down to 0, so the first
            ' option scores highest, or from 0 up to 6. If the options are reordered on the form,
            ' these values must be reordered to match.
            Case "Q2"
                ' Each answer number is tested by its own If rather than ElseIf. The tested values
                ' all differ, so at most one matches and the others leave the earlier value in
                ' place. For example, answer 3 gives 4 here. No case exists for "Q1", so an entry
                ' with that id scores 0.
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            ' Q3 uses the same falling scale as Q2, with option 1 scoring 6.
            Case "Q3"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            Case "Q4"
                ' This question uses the rising scale: the last option scores highest.
                If QuestionAnswer = 1 Then GetQuestionScore = 0
                If QuestionAnswer = 2 Then GetQuestionScore = 1
                If QuestionAnswer = 3 Then GetQuestionScore = 2
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 4
                If QuestionAnswer = 6 Then GetQuestionScore = 5
                If QuestionAnswer = 7 Then GetQuestionScore = 6
            ' Q5 repeats the falling scale of Q2.
            Case "Q5"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            Case "Q6"
                ' On this three-option question the steps are uneven, 6, 4 and 0, so the middle
                ' option sits closer to the top.
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 4
                If QuestionAnswer = 3 Then GetQuestionScore = 0
            Case "Q7"
                ' Q7 repeats the falling scale, so option 4 sits at the midpoint score of 3.
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            Case "Q8"
                ' Q8 repeats the falling scale as well.
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            ' Q9 repeats the uneven 6, 4 and 0 steps of Q6, so its second option scores 4 rather
            ' than the 3 an even split would give.
            Case "Q9"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 4
                If QuestionAnswer = 3 Then GetQuestionScore = 0
            Case "Q10"
                ' On this three-option question the steps are even, 0, 3 and 6, with the last
                ' option highest.
                If QuestionAnswer = 1 Then GetQuestionScore = 0
                If QuestionAnswer = 2 Then GetQuestionScore = 3
                If QuestionAnswer = 3 Then GetQuestionScore = 6
            ' Q11 repeats the even rising steps of Q10, where answer 2 gives 3.
            Case "Q11"
                If QuestionAnswer = 1 Then GetQuestionScore = 0
                If QuestionAnswer = 2 Then GetQuestionScore = 3
                If QuestionAnswer = 3 Then GetQuestionScore = 6
            ' Q12 uses the rising scale of Q4, so answer 7 gives the top score of 6 and answer 1
            ' gives 0.
            Case "Q12"
                If QuestionAnswer = 1 Then GetQuestionScore = 0
                If QuestionAnswer = 2 Then GetQuestionScore = 1
                If QuestionAnswer = 3 Then GetQuestionScore = 2
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 4
                If QuestionAnswer = 6 Then GetQuestionScore = 5
                If QuestionAnswer = 7 Then GetQuestionScore = 6
            Case "Q13"
                ' On this question the steps are uneven, 0, 4 and 6, so the middle option sits
                ' closer to the top.
                If QuestionAnswer = 1 Then GetQuestionScore = 0
                If QuestionAnswer = 2 Then GetQuestionScore = 4
                If QuestionAnswer = 3 Then GetQuestionScore = 6
            ' Q14 returns to the falling scale.
            Case "Q14"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            ' Q15 and Q16 both use the rising scale, so the same option number scores the reverse
            ' of Q14.
            Case "Q15"
                If QuestionAnswer = 1 Then GetQuestionScore = 0
                If QuestionAnswer = 2 Then GetQuestionScore = 1
                If QuestionAnswer = 3 Then GetQuestionScore = 2
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 4
                If QuestionAnswer = 6 Then GetQuestionScore = 5
                If QuestionAnswer = 7 Then GetQuestionScore = 6
            Case "Q16"
                If QuestionAnswer = 1 Then GetQuestionScore = 0
                If QuestionAnswer = 2 Then GetQuestionScore = 1
                If QuestionAnswer = 3 Then GetQuestionScore = 2
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 4
                If QuestionAnswer = 6 Then GetQuestionScore = 5
                If QuestionAnswer = 7 Then GetQuestionScore = 6
            ' Q17 to Q20 all use the falling scale. Choosing option 1 on all four adds 24 in total
            ' across whichever categories their entries carry.
            Case "Q17"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            Case "Q18"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            Case "Q19"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            Case "Q20"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            ' Q21 uses the rising scale, so answer 1 gives 0 here where it gave 6 on Q20.
            Case "Q21"
                If QuestionAnswer = 1 Then GetQuestionScore = 0
                If QuestionAnswer = 2 Then GetQuestionScore = 1
                If QuestionAnswer = 3 Then GetQuestionScore = 2
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 4
                If QuestionAnswer = 6 Then GetQuestionScore = 5
                If QuestionAnswer = 7 Then GetQuestionScore = 6
            ' Q22 returns to the falling scale.
            Case "Q22"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            ' Q23 has only three scored answers, so answers 4 to 7 keep the default 0.
            Case "Q23"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                ' On this question the steps are even, 6, 3 and 0, with the first option highest.
                If QuestionAnswer = 2 Then GetQuestionScore = 3
                If QuestionAnswer = 3 Then GetQuestionScore = 0
            ' Q24 uses the falling scale.
            Case "Q24"
                If QuestionAnswer = 1 Then GetQuestionScore = 6
                If QuestionAnswer = 2 Then GetQuestionScore = 5
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 3
                If QuestionAnswer = 5 Then GetQuestionScore = 2
                If QuestionAnswer = 6 Then GetQuestionScore = 1
                If QuestionAnswer = 7 Then GetQuestionScore = 0
            Case "Q25"
                ' This is the only four-option question. Its steps of 2 still end at the common
                ' maximum of 6.
                If QuestionAnswer = 1 Then GetQuestionScore = 0
                If QuestionAnswer = 2 Then GetQuestionScore = 2
                If QuestionAnswer = 3 Then GetQuestionScore = 4
                If QuestionAnswer = 4 Then GetQuestionScore = 6
        End Select


    End Function


    'Enable the quiz only while a client code is set
    Private Sub lblCode_TextChanged(sender As System.Object, e As System.EventArgs) Handles lblCode.TextChanged
        ' Any non-empty text enables the quiz, including text made only of spaces.
        If lblCode.Text <> "" Then
            ' TextChanged fires on any change to the label's text, including one made from code.
            ' So setting the client code from code also turns the quiz on.
            Quiz.Enabled = True
        Else
            ' Setting the code back to an empty string disables the quiz again.
            Quiz.Enabled = False
        End If
    End Sub


    'Update progress
    Private Sub UpdateProgress()
        ' Of each entry, only GivenAnswer is read here; category and question id play no part in
        ' the progress count.
        Dim CurrentAnswers As PublicStructures.ClientAnswerFullSet
        Dim n As Integer
        Dim ProgressValue As Integer
        ProgressValue = 0

        ' The answers are read again on every call, so the count is always rebuilt from the
        ' current state of the form rather than kept up to date step by step.
        CurrentAnswers = GetAnswers()

        ' This counts 25 entries, indices 0 to 24, including entry 0, which the scoring skips.
        ' GetAnswers must return at least 25 entries or the indexing throws. Entries beyond index
        ' 24 are not counted.
        For n = 0 To 24
            ' An entry counts as answered only when GivenAnswer is above 0. For example, 9 entries
            ' at 0 and 16 holding option numbers give ProgressValue 16.
            If CurrentAnswers.SetOfAnswers(n).GivenAnswer > 0 Then ProgressValue = ProgressValue + 1
        Next n
        ' A Windows Forms ProgressBar rejects a Value outside its Minimum to Maximum range with
        ' ArgumentOutOfRangeException, so Maximum must be at least 25 for a full set. For example,
        ' 10 answered questions give Value 10, which is 40% of a 25-step bar.
        ProgressTtl.Value = ProgressValue
    End Sub

    ''' <summary>
    ''' Every option handler below only recounts progress. In a group of radio buttons, choosing a
    ''' new option makes both the old and the new button raise CheckedChanged, so the recount runs
    ''' twice. Because the count starts from scratch each time, the result is the same.
    ''' </summary>
    Private Sub A2_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A2_1.CheckedChanged
        ' The Handles clause binds this method to the button's CheckedChanged event. A control
        ' with this name must exist on the form, or the class will not compile.
        Call Me.UpdateProgress()
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when Checked is changed from code, such as when the form's answers
    ''' are cleared, so the progress bar follows those changes too.
    ''' </summary>
    Private Sub A2_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A2_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A2_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A2_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A2_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A2_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A2_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A2_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A2_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A2_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A2_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A2_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A3_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A3_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A3_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A3_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A3_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A3_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A3_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A3_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A3_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A3_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A3_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A3_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A3_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A3_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    ''' <summary>
    ''' The A4 group has seven handlers, the same count as the answers GetQuestionScore scores for
    ''' Q4.
    ''' </summary>
    Private Sub A4_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A4_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A4_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A4_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A4_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A4_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A4_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A4_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A4_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A4_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A4_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A4_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A4_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A4_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A5_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A5_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A5_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A5_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A5_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A5_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A5_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A5_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A5_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A5_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A5_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A5_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A5_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A5_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    ''' <summary>
    ''' Only three handlers appear for the A6 group, the same count as the answers GetQuestionScore
    ''' scores for Q6.
    ''' </summary>
    Private Sub A6_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A6_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A6_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A6_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A6_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A6_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A7_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A7_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A7_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A7_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A7_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A7_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A7_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A7_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A7_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A7_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A7_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A7_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A7_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A7_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A8_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A8_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A8_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A8_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A8_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A8_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A8_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A8_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A8_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A8_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A8_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A8_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A8_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A8_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    ''' <summary>
    ''' The A9 group likewise has three handlers, matching the three scored answers of Q9.
    ''' </summary>
    Private Sub A9_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A9_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A9_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A9_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A9_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A9_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    ''' <summary>
    ''' The A10 group has three handlers, matching the three scored answers of Q10.
    ''' </summary>
    Private Sub A10_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A10_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A10_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A10_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A10_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A10_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    ''' <summary>
    ''' The A11 group has three handlers, matching the three scored answers of Q11.
    ''' </summary>
    Private Sub A11_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A11_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A11_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A11_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A11_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A11_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A12_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A12_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A12_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A12_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A12_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A12_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A12_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A12_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A12_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A12_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A12_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A12_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A12_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A12_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    ''' <summary>
    ''' The A13 group has three handlers, matching the three scored answers of Q13.
    ''' </summary>
    Private Sub A13_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A13_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A13_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A13_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A13_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A13_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    ''' <summary>
    ''' The A14 group returns to seven handlers, matching the seven scored answers of Q14.
    ''' </summary>
    Private Sub A14_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A14_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A14_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A14_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub

    Private Sub A14_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A14_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A14_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A14_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A14_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A14_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A14_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A14_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A14_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A14_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A15_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A15_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A15_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A15_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A15_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A15_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A15_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A15_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A15_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A15_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A15_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A15_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A15_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A15_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A16_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A16_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A16_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A16_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A16_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A16_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A16_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A16_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A16_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A16_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A16_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A16_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A16_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A16_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    ''' <summary>
    ''' From here on, each group's handlers again call only UpdateProgress; none of them scores an
    ''' answer.
    ''' </summary>
    Private Sub A17_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A17_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A17_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A17_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A17_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A17_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A17_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A17_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A17_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A17_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A17_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A17_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A17_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A17_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A18_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A18_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A18_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A18_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A18_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A18_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A18_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A18_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A18_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A18_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A18_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A18_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A18_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A18_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A19_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A19_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A19_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A19_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A19_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A19_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A19_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A19_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A19_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A19_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A19_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A19_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A19_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A19_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A20_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A20_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A20_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A20_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A20_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A20_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A20_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A20_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A20_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A20_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A20_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A20_6.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A20_7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A20_7.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    ''' <summary>
    ''' The A21 handlers work like all the others: a change to any of these buttons triggers a full
    ''' recount of every answer.
    ''' </summary>
    Private Sub A21_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A21_1.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A21_2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A21_2.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A21_3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A21_3.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A21_4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A21_4.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A21_5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A21_5.CheckedChanged
        Call Me.UpdateProgress()
    End Sub
    Private Sub A21_6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A21_6.CheckedChanged
        ' As in every handler here, sender and e are not used. The recount reads the whole form
        ' instead of the one button that changed.
        Call Me.UpdateProgress()
    End Sub

End Class
