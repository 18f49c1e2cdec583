' Keeps the questionnaire's progress display current and saves scored results. Each answer
' control's CheckedChanged event routes to UpdateProgress, so progress is recalculated after every
' check or uncheck. The Save button gathers the current answers, loads the stored user settings,
' and passes the answers and three weights to ComputeScores. It then gives the result a fresh
' identifier and writes it to the database.
Imports GALTELIN._0.PublicStructures

Partial Public Class Questionnaire
    Inherits System.Windows.Forms.Form

#Region "Part 12"


    ''' <summary>
    ''' These handlers differ only in the control they listen to. A new answer control needs its own
    ''' handler like this one, or changing it will not refresh progress.
    ''' </summary>
    Private Sub A21_7_CheckedChanged(sender As Object, e As EventArgs) Handles A21_7.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A22_1_CheckedChanged(sender As Object, e As EventArgs) Handles A22_1.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A22_2_CheckedChanged(sender As Object, e As EventArgs) Handles A22_2.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A22_3_CheckedChanged(sender As Object, e As EventArgs) Handles A22_3.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A22_4_CheckedChanged(sender As Object, e As EventArgs) Handles A22_4.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A22_5_CheckedChanged(sender As Object, e As EventArgs) Handles A22_5.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A22_6_CheckedChanged(sender As Object, e As EventArgs) Handles A22_6.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A22_7_CheckedChanged(sender As Object, e As EventArgs) Handles A22_7.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A23_1_CheckedChanged(sender As Object, e As EventArgs) Handles A23_1.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A23_2_CheckedChanged(sender As Object, e As EventArgs) Handles A23_2.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A23_3_CheckedChanged(sender As Object, e As EventArgs) Handles A23_3.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A24_1_CheckedChanged(sender As Object, e As EventArgs) Handles A24_1.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A24_2_CheckedChanged(sender As Object, e As EventArgs) Handles A24_2.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A24_3_CheckedChanged(sender As Object, e As EventArgs) Handles A24_3.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A24_4_CheckedChanged(sender As Object, e As EventArgs) Handles A24_4.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A24_5_CheckedChanged(sender As Object, e As EventArgs) Handles A24_5.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A24_6_CheckedChanged(sender As Object, e As EventArgs) Handles A24_6.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A24_7_CheckedChanged(sender As Object, e As EventArgs) Handles A24_7.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A25_1_CheckedChanged(sender As Object, e As EventArgs) Handles A25_1.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A25_2_CheckedChanged(sender As Object, e As EventArgs) Handles A25_2.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A25_3_CheckedChanged(sender As Object, e As EventArgs) Handles A25_3.CheckedChanged
        Call UpdateProgress()
    End Sub
    Private Sub A25_4_CheckedChanged(sender As Object, e As EventArgs) Handles A25_4.CheckedChanged
        Call UpdateProgress()
    End Sub


    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        ' Answers are read from the form at click time, so the saved scores match the controls as
        ' they stand right now.
        Dim CurAnswers As ClientAnswerFullSet = GetAnswers()
        ' Settings are loaded from the database on every save rather than cached, so a changed
        ' weight applies from the next save on.
        Dim CurSettings As UserSettings = DataBaseFunctions.GetSavedUserSettings()

        ' Weights are stored as whole percentages and passed on as fractions: an RCwgh of 40
        ' becomes 0.4. Visual Basic's / operator always divides in floating point, so 40 / 100
        ' does not truncate to 0.
        Dim Results As QuestionnaireResults = ComputeScores(CurAnswers, CurSettings.RCwgh / 100, CurSettings.RTwgh / 100, CurSettings.COwgh / 100)
        ' The identifier is a new GUID for every save, so two saves never share the same text.
        Results.UniqueID = Guid.NewGuid().ToString()
        ' Saving comes after UniqueID is assigned, so the identifier is part of the stored record.
        DataBaseFunctions.SaveQuestionnaire(Results)

    End Sub

#End Region

End Class
