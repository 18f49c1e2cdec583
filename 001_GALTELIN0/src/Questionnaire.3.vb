' Walks the user page by page through a questionnaire held as pages of the Quiz tab control, from
' index 0 up to index 17. Each later page has a forward handler and a back handler. The forward
' handler checks whether any answer control for that page's question is checked; if so it raises
' Quiz.SelectedIndex by one, and if not it shows a missing-answer prompt. The back handler lowers
' the index by one with no check. On the first page, checking A1_2 ends the test at once, sets
' ProgressTtl and does not advance. The handlers share no state beyond the Quiz index and the
' Checked values of the answer controls, so no answers are recorded or scored here.
Partial Public Class Questionnaire
    Inherits System.Windows.Forms.Form

    'next or back
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only A1_2 is examined on page 0, so any other state, including no answer at all, falls
        ' through to page 1 with no missing-answer prompt. When A1_2 is checked, Quiz is not moved
        ' and the user stays on page 0.
        If A1_2.Checked = True Then
            MsgBox("This test is over." & vbCr & "You'll get the lowest possible risk profile", MsgBoxStyle.Information, "Test completed")
            ' The progress value is set directly to a fixed number rather than derived from any
            ' answers.
            ProgressTtl.Value = 25
        Else

            ' Page 1 shows question 2, whose A2_ controls are validated by Button4 before the user
            ' can reach page 2.
            Quiz.SelectedIndex = 1
        End If
    End Sub
    ''' <summary>
    ''' Going back clears nothing, so answers already chosen on later pages stay checked if the user
    ''' returns to them.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Quiz.SelectedIndex = 0
    End Sub

    'forward
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The flag starts False, and each independent If can only set it to True. It therefore
        ' ends True when at least one of the seven controls is checked, whatever their order and
        ' even if several are checked.
        Dim t2 As Boolean

        t2 = False
        If A2_1.Checked = True Then t2 = True
        If A2_2.Checked = True Then t2 = True
        If A2_3.Checked = True Then t2 = True
        If A2_4.Checked = True Then t2 = True
        If A2_5.Checked = True Then t2 = True
        If A2_6.Checked = True Then t2 = True
        If A2_7.Checked = True Then t2 = True

        ' Example: with only A2_4 checked, the flag is True and Quiz moves from page 1 to page 2.
        ' With nothing checked, the message appears and the index stays at 1.
        If t2 = True Then
            Quiz.SelectedIndex = 2
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    ''' <summary>
    ''' Back from page 2 (question 3) to page 1 (question 2).
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Quiz.SelectedIndex = 1
    End Sub
    ''' <summary>
    ''' The same any-checked test as for question 2, applied to A3_1 through A3_7. Throughout this
    ''' file, the forward handler for question n tests An_ controls and on success sets the index to
    ''' n, one past the page it sits on.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim t3 As Boolean

        t3 = False
        If A3_1.Checked = True Then t3 = True
        If A3_2.Checked = True Then t3 = True
        If A3_3.Checked = True Then t3 = True
        If A3_4.Checked = True Then t3 = True
        If A3_5.Checked = True Then t3 = True
        If A3_6.Checked = True Then t3 = True
        If A3_7.Checked = True Then t3 = True

        If t3 = True Then
            Quiz.SelectedIndex = 3
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Quiz.SelectedIndex = 2
    End Sub
    ''' <summary>
    ''' Question 4 on page 3, with seven candidate controls, advances to page 4.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim t4 As Boolean
        t4 = False
        If A4_1.Checked = True Then t4 = True
        If A4_2.Checked = True Then t4 = True
        If A4_3.Checked = True Then t4 = True
        If A4_4.Checked = True Then t4 = True
        If A4_5.Checked = True Then t4 = True
        If A4_6.Checked = True Then t4 = True
        If A4_7.Checked = True Then t4 = True

        If t4 = True Then
            Quiz.SelectedIndex = 4
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Quiz.SelectedIndex = 3
    End Sub
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Dim t5 As Boolean
        t5 = False
        If A5_1.Checked = True Then t5 = True
        If A5_2.Checked = True Then t5 = True
        If A5_3.Checked = True Then t5 = True
        If A5_4.Checked = True Then t5 = True
        If A5_5.Checked = True Then t5 = True
        If A5_6.Checked = True Then t5 = True
        If A5_7.Checked = True Then t5 = True

        If t5 = True Then
            Quiz.SelectedIndex = 5
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    ''' <summary>
    ''' Back from page 5 to page 4. Each back handler sets a literal index rather than subtracting
    ''' from the current one, so it stays correct only while it is wired to a button on the matching
    ''' page.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Quiz.SelectedIndex = 4
    End Sub
    ''' <summary>
    ''' Question 6 tests only A6_1 to A6_3. Any further answer control added to that page must also
    ''' be listed here, or selecting it alone would be treated as no answer.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Dim t6 As Boolean
        t6 = False
        If A6_1.Checked = True Then t6 = True
        If A6_2.Checked = True Then t6 = True
        If A6_3.Checked = True Then t6 = True

        If t6 = True Then
            Quiz.SelectedIndex = 6
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Quiz.SelectedIndex = 5
    End Sub
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Dim t7 As Boolean
        t7 = False
        If A7_1.Checked = True Then t7 = True
        If A7_2.Checked = True Then t7 = True
        If A7_3.Checked = True Then t7 = True
        If A7_4.Checked = True Then t7 = True
        If A7_5.Checked = True Then t7 = True
        If A7_6.Checked = True Then t7 = True
        If A7_7.Checked = True Then t7 = True

        If t7 = True Then
            Quiz.SelectedIndex = 7
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Quiz.SelectedIndex = 6
    End Sub
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim t8 As Boolean
        t8 = False
        If A8_1.Checked = True Then t8 = True
        If A8_2.Checked = True Then t8 = True
        If A8_3.Checked = True Then t8 = True
        If A8_4.Checked = True Then t8 = True
        If A8_5.Checked = True Then t8 = True
        If A8_6.Checked = True Then t8 = True
        If A8_7.Checked = True Then t8 = True

        If t8 = True Then
            Quiz.SelectedIndex = 8
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        Quiz.SelectedIndex = 7
    End Sub
    ''' <summary>
    ''' Question 9 is another three-option page: one of A9_1 to A9_3 must be checked to reach page
    ''' 9.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        Dim t9 As Boolean
        t9 = False
        If A9_1.Checked = True Then t9 = True
        If A9_2.Checked = True Then t9 = True
        If A9_3.Checked = True Then t9 = True

        If t9 = True Then
            Quiz.SelectedIndex = 9
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        Quiz.SelectedIndex = 8
    End Sub
    ''' <summary>
    ''' Question 10 uses three options and, on success, moves from page 9 to page 10.
    ''' </summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        Dim t10 As Boolean
        t10 = False
        If A10_1.Checked = True Then t10 = True
        If A10_2.Checked = True Then t10 = True
        If A10_3.Checked = True Then t10 = True

        If t10 = True Then
            Quiz.SelectedIndex = 10
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    ''' <summary>
    ''' Button5 and Button6 serve page 10 even though they are numbered below the buttons of earlier
    ''' pages, so a button's number does not indicate its page; the index each handler sets is what
    ''' ties it to a page.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Quiz.SelectedIndex = 9
    End Sub
    ''' <summary>
    ''' Question 11 is checked with three options, and success moves the user to page 11.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim t11 As Boolean
        t11 = False
        If A11_1.Checked = True Then t11 = True
        If A11_2.Checked = True Then t11 = True
        If A11_3.Checked = True Then t11 = True

        If t11 = True Then
            Quiz.SelectedIndex = 11
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        Quiz.SelectedIndex = 10
    End Sub
    ''' <summary>
    ''' Question 12 returns to seven options; page 11 moves to page 12 when any of A12_1 to A12_7 is
    ''' checked.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        Dim t12 As Boolean
        t12 = False
        If A12_1.Checked = True Then t12 = True
        If A12_2.Checked = True Then t12 = True
        If A12_3.Checked = True Then t12 = True
        If A12_4.Checked = True Then t12 = True
        If A12_5.Checked = True Then t12 = True
        If A12_6.Checked = True Then t12 = True
        If A12_7.Checked = True Then t12 = True

        If t12 = True Then
            Quiz.SelectedIndex = 12
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        Quiz.SelectedIndex = 11
    End Sub
    ''' <summary>
    ''' Question 13 has three options; success moves from page 12 to page 13.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        Dim t13 As Boolean
        t13 = False
        If A13_1.Checked = True Then t13 = True
        If A13_2.Checked = True Then t13 = True
        If A13_3.Checked = True Then t13 = True

        If t13 = True Then
            Quiz.SelectedIndex = 13
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        Quiz.SelectedIndex = 12
    End Sub
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Dim t14 As Boolean
        t14 = False
        If A14_1.Checked = True Then t14 = True
        If A14_2.Checked = True Then t14 = True
        If A14_3.Checked = True Then t14 = True
        If A14_4.Checked = True Then t14 = True
        If A14_5.Checked = True Then t14 = True
        If A14_6.Checked = True Then t14 = True
        If A14_7.Checked = True Then t14 = True

        If t14 = True Then
            Quiz.SelectedIndex = 14
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        Quiz.SelectedIndex = 13
    End Sub
    ''' <summary>
    ''' Question 15 on page 14 moves to page 15 when any of its seven options is checked.
    ''' </summary>
    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        Dim t15 As Boolean
        t15 = False
        If A15_1.Checked = True Then t15 = True
        If A15_2.Checked = True Then t15 = True
        If A15_3.Checked = True Then t15 = True
        If A15_4.Checked = True Then t15 = True
        If A15_5.Checked = True Then t15 = True
        If A15_6.Checked = True Then t15 = True
        If A15_7.Checked = True Then t15 = True

        If t15 = True Then
            Quiz.SelectedIndex = 15
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    ''' <summary>
    ''' Back from page 15 to page 14.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        Quiz.SelectedIndex = 14
    End Sub
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        Dim t16 As Boolean
        t16 = False
        If A16_1.Checked = True Then t16 = True
        If A16_2.Checked = True Then t16 = True
        If A16_3.Checked = True Then t16 = True
        If A16_4.Checked = True Then t16 = True
        If A16_5.Checked = True Then t16 = True
        If A16_6.Checked = True Then t16 = True
        If A16_7.Checked = True Then t16 = True

        If t16 = True Then
            Quiz.SelectedIndex = 16
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        Quiz.SelectedIndex = 15
    End Sub
    ''' <summary>
    ''' The final forward step: any of A17_1 to A17_7 moves the user to page 17, the highest index
    ''' set in this class.
    ''' </summary>
    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        Dim t17 As Boolean
        t17 = False
        If A17_1.Checked = True Then t17 = True
        If A17_2.Checked = True Then t17 = True
        If A17_3.Checked = True Then t17 = True
        If A17_4.Checked = True Then t17 = True
        If A17_5.Checked = True Then t17 = True
        If A17_6.Checked = True Then t17 = True
        If A17_7.Checked = True Then t17 = True

        If t17 = True Then
            Quiz.SelectedIndex = 17
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub
End Class
