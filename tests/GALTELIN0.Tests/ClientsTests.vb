Imports System.Reflection
Imports GALTELIN._0.PublicStructures

' Suitability and clients: the jobs of ManageCustomers, Questionnaire, RiskProfiles and
' ManagePreferred through the forms' own handlers, then the rules they rest on.
Public Class ClientsTests

    ''' <summary>
    ''' Searches nested containers too and takes the first match; a name with no control throws on
    ''' the (0) index.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(f As Form, name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub Client_IsCreatedFoundHandedToTheQuestionnaireAndDeleted_ThroughTheEncodedClientFile()
        Dim dir = UseTempDataFolder()
        Using f As New ManageCustomers
            ' ClickAnswering returns the texts of the dialogs shown, so messages can be checked.
            ClickAnswering(f, "ManageCustomers_Load")
            ' Saving before a code is created is refused with a message.
            Assert.Contains("Manca il codice cliente", ClickAnswering(f, "btnUpdateClient_Click"))
            ' In an empty client file the first code created is 1.
            ClickAnswering(f, "btnCreateCode_Click")
            Assert.Equal("1", f.CustCode.Text)
            ' ComboCRP index 3 is the fourth profile, "P4 - Medium risk", checked below.
            f.CustName.Text = "Mario" : f.CustSurname.Text = "Rossi" : f.ComboCRP.SelectedIndex = 3
            ClickAnswering(f, "btnUpdateClient_Click")
            Dim stored = File.ReadAllText(Path.Combine(dir, "Customers.cldb"))
            ' The file holds the client encoded: the surname must not appear in plain text.
            Assert.DoesNotContain("Rossi", stored)
            Assert.Equal("P4 - Medium risk", ClientDataByCode("1").RiskProfile)

            ' "Avvia" opens the questionnaire for this client.
            ClickAnswering(f, "BtnQuestionnaire_Click")
            ' The questionnaire opens as an MDI child of the main form; the last one is the one
            ' just opened.
            Dim q = GALTELIN._0.My.MyProject.Forms.frmMain.MdiChildren.OfType(Of GALTELIN._0.Questionnaire).Last()
            Assert.Equal("1", q.lblCode.Text)
            Assert.True(q.Quiz.Enabled)
            q.Close()

            ' Lower case "ross" must still find "Rossi".
            f.TextToFind.Text = "ross"
            ClickAnswering(f, "BtnText_Click")
            ' The grid's new-row placeholder is not counted.
            Assert.Equal(1, f.GridResults.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            f.CodeToFind.Text = "1"
            ClickAnswering(f, "BtnCode_Click")
            Assert.Equal("Rossi", f.SrcSurname.Text)

            ClickAnswering(f, "btnDeleteClient_Click")
            Assert.Null(ClientDataByCode("1").CustName)
            ' Deleting the only client leaves the file with no lines.
            Assert.Equal(0, File.ReadAllLines(Path.Combine(dir, "Customers.cldb")).Length)
        End Using
    End Sub

    <Fact>
    Public Sub Questionnaire_ScoresAKnownSetOfAnswers_AndSavesThem()
        Dim dir = UseTempDataFolder()
        ' Client 7 is put on file, encoded as the forms store it; the saved questionnaire must
        ' carry its surname Verdi.
        File.WriteAllText(Path.Combine(dir, "Customers.cldb"), EncodeClientData(New Customer With {.CustCode = 7, .CustName = "Anna", .CustSurname = "Verdi"}) & vbCrLf)
        Using q As New GALTELIN._0.Questionnaire
            q.lblCode.Text = "7"
            ' The first option of every question.
            For n = 1 To 25
                Ctl(Of RadioButton)(q, "A" & n & "_1").Checked = True
            Next
            Assert.Equal(25, q.ProgressTtl.Value)
            ClickAnswering(q, "btnEvaluate_Click")
            ' RT 6+6+0+6+6+0+0+0+6+0+0+6+6+0 = 42 (P4), CO 6+6+6+0+6+6 = 30 (P6), RC 6+6+6+0 = 18 (P6);
            ' weights 45/35/20: Int(4*0.45 + 6*0.35 + 6*0.2) = 5.
            Assert.Equal({"42", "30", "18"}, {q.lblRTscore.Text, q.lblCOscore.Text, q.lblRCscore.Text})
            Assert.Equal("P5 - medium/high risk", q.lblProfile.Text)
            ' Only this save is made, so client 7 ends with a single saved questionnaire.
            ClickAnswering(q, "btnSave_Click")
            ' Q4's seventh option is recorded and scores 6.
            Ctl(Of RadioButton)(q, "A4_7").Checked = True
            ClickAnswering(q, "btnEvaluate_Click")
            Assert.Equal("48", q.lblRTscore.Text)
        End Using
        Dim ids = LoadClientSavedQuestionnairesIds(7)
        Dim saved = GetSavedQuestionnaireByID(ids.Single())
        ' The saved profile is the one at save time, 5, untouched by the later evaluate.
        Assert.Equal(5, saved.FinalRiskProfile)
        Assert.Equal(25, saved.UserAnswers.SetOfAnswers.Length)
        Assert.Equal("Verdi", saved.UserAnswers.ClientSurname)
    End Sub

    <Fact>
    Public Sub Questionnaire_IsSaved_WhenNoSavedQuestionnaireFileExistsYet()
        Dim dir = UseTempDataFolder()
        ' With the file gone, the save has to create it.
        File.Delete(Path.Combine(dir, "SavedCrp.rpqs"))
        Using q As New GALTELIN._0.Questionnaire
            q.lblCode.Text = "7"
            ClickAnswering(q, "btnSave_Click")
        End Using
        Assert.Single(LoadClientSavedQuestionnairesIds(7))
    End Sub

    <Fact>
    Public Sub RiskProfiles_LoadsTheMarketRisksAndTheClrp_AndSavesThemBack()
        Dim dir = UseTempDataFolder()
        ' The market database may live elsewhere: the .mkrp is found through MkrpPath.
        Dim s = GetSavedUserSettings()
        ' MkdbPath now points elsewhere, yet the grid must hold as many rows as the data folder's
        ' MarketRisk.mkrp has lines.
        s.MkdbPath = Path.Combine(dir, "elsewhere")
        AnswerDialogs(Sub() SaveUserSettings(s))
        Dim clrp = Path.Combine(dir, "CrpSettings.clrp")
        Using f As New RiskProfiles
            ClickAnswering(f, "RiskProfiles_Load")
            Assert.Equal(File.ReadAllLines(Path.Combine(dir, "MarketRisk.mkrp")).Length, f.DataGridRisk.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            Assert.True(f.DataGridAuto.Rows.Count > 1)
            ' Values loaded for P1: max 30 for risk class 2, VaR confidence 95%.
            Assert.Equal("30", f.Risk2P1max.Text)
            Assert.Equal("95%", f.VarConfP1.SelectedItem)
            f.VarTimeP1.SelectedItem = "3 months"
            f.Risk3P2max.Text = "33"
            ' The target is set and the overwrite prompt off, so the save dialog asks nothing.
            f.SaveFileClrp.FileName = clrp : f.SaveFileClrp.OverwritePrompt = False
            ClickAnswering(f, "BtnSaveCrp_Click")
            ' Both market-risk grids are written back as they were read.
            f.SaveFileMkrp.FileName = Path.Combine(dir, "copy.mkrp")
            ClickAnswering(f, "BtnSaveFile_Click")
            f.SaveFileAuto.FileName = Path.Combine(dir, "copy.amrp")
            ClickAnswering(f, "BtnSaveAuto_Click")
            Assert.Equal(File.ReadAllLines(Path.Combine(dir, "MarketRisk.mkrp")), File.ReadAllLines(Path.Combine(dir, "copy.mkrp")))
            Assert.Equal(File.ReadAllLines(Path.Combine(dir, "AutoMarketRisk.amrp")), File.ReadAllLines(Path.Combine(dir, "copy.amrp")))
        End Using
        ' One .clrp line per profile, 1 to 7.
        Dim saved = File.ReadAllLines(clrp).Select(Function(l) ParseClientRiskProfile(l)).ToArray()
        Assert.Equal(Enumerable.Range(1, 7), saved.Select(Function(p) CInt(p.ProfileNum)))
        Assert.Equal({"95%", "3 months"}, {saved(0).VarConf, saved(0).VarTime})
        ' P2's VaR horizon is still 1 month: only P1's was changed.
        Assert.Equal("1 month", saved(1).VarTime)
        Assert.Equal(33.0, CDbl(saved(1).Risk3Max))
        ' A fresh form must show the values just saved.
        Using f As New RiskProfiles
            ClickAnswering(f, "RiskProfiles_Load")
            Assert.Equal("3 months", f.VarTimeP1.SelectedItem)
            Assert.Equal("33", f.Risk3P2max.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PreferredList_IsOpenedAndSavedUnderANewName()
        Dim dir = UseTempDataFolder()
        ' The client database may live elsewhere: the lists are listed from DfltFolder, where they are saved.
        Dim s = GetSavedUserSettings()
        s.CldbPath = Path.Combine(dir, "elsewhere")
        Directory.CreateDirectory(s.CldbPath)
        AnswerDialogs(Sub() SaveUserSettings(s))
        ' A beta of 0 is kept through load and save.
        File.WriteAllText(Path.Combine(dir, "Preferred.pref"), File.ReadAllText(Path.Combine(dir, "Preferred.pref")).Replace("<Beta>1</>", "<Beta>0</>"))
        Dim isins = GetPrefInstrList("Preferred").Select(Function(p) p.InstrIsin).ToArray()
        Using f As New ManagePreferred
            ClickAnswering(f, "ManagePreferred_Load")
            ' Picks the item whose name ends with Preferred.pref.
            f.CbPrefFile.SelectedIndex = f.CbPrefFile.Items.Cast(Of String).ToList().FindIndex(Function(i) i.EndsWith("Preferred.pref"))
            ' Blank ISIN cells are dropped before comparing, and order is ignored.
            Dim shown = Enumerable.Range(0, f.iGridItems.Rows.Count).Select(Function(r) f.iGridItems.Cells(r, "InstrIsin").Text).Where(Function(t) t <> "")
            Assert.Equal(isins.OrderBy(Function(i) i), shown.OrderBy(Function(i) i))
            ' Save as: the name is typed into the input box.
            ClickAnswering(f, "btnSave_Click", "mylist")
        End Using
        Assert.Equal(isins.OrderBy(Function(i) i), GetPrefInstrList("mylist").Select(Function(p) p.InstrIsin).OrderBy(Function(i) i))
        Assert.All(GetPrefInstrList("mylist"), Sub(p) Assert.Equal(0.0, p.DefaultBeta))
    End Sub

    ' ---------------- the rules ----------------

    ''' <summary>ComputeScores on answers given as "Qn=answer"; Q1 is entry 0.</summary>
    Private Shared Function Scores(ParamArray qa() As String) As QuestionnaireResults
        ' Question ids mapped to their category; Q1 has none. An id missing here throws, and a
        ' question given twice counts twice.
        Dim cat As New Dictionary(Of String, String) From {{"Q2", "RiskTolerance"}, {"Q3", "RiskTolerance"}, {"Q8", "RiskTolerance"}, {"Q14", "RiskTolerance"},
            {"Q17", "RiskTolerance"}, {"Q18", "RiskTolerance"}, {"Q22", "RiskCapacity"}, {"Q23", "RiskCapacity"}, {"Q24", "RiskCapacity"}, {"Q25", "RiskCapacity"},
            {"Q6", "Competence"}, {"Q7", "Competence"}, {"Q9", "Competence"}, {"Q19", "Competence"}, {"Q20", "Competence"}, {"Q13", "Competence"}, {"Q1", ""}}
        Dim a As New ClientAnswerFullSet With {.SetOfAnswers = qa.Select(Function(x) New ClientAnswerSingle With {.QuestionId = x.Split("="c)(0), .QuestionCategory = cat(x.Split("="c)(0)), .GivenAnswer = CInt(x.Split("="c)(1))}).ToArray()}
        Using q As New GALTELIN._0.Questionnaire
            ' ComputeScores is private; it is called with the answers and the weights 0.35, 0.45
            ' and 0.2.
            Return q.GetType().GetMethod("ComputeScores", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(q, {a, 0.35, 0.45, 0.2})
        End Using
    End Function

    <Fact>
    Public Sub ComputeScores_PutsEachScoreInItsBand()
        ' Nothing scored: every band 1.
        Dim r = Scores("Q1=1", "Q2=7")
        ' Q2's seventh answer scores 0, so RT is 0 and every band is 1.
        Assert.Equal({0, 1, 1, 1, 1}, {CInt(r.RT_score), r.RT_profile, r.RC_profile, r.CO_profile, r.FinalRiskProfile})
        ' RT 11 | 12 | 36 | 37 (answer 1 = 6 points, 2 = 5 ... on Q2, Q3, Q8, Q14, Q17, Q18).
        Assert.Equal(1, Scores("Q1=1", "Q2=1", "Q3=2").RT_profile)
        Assert.Equal(2, Scores("Q1=1", "Q2=1", "Q3=1").RT_profile)
        ' Six first answers: 6 * 6 = 36, band 3.
        Assert.Equal(3, Scores("Q1=1", "Q2=1", "Q3=1", "Q8=1", "Q14=1", "Q17=1", "Q18=1").RT_profile)
        ' Q2 and Q3 again add 0 and 1: 36 + 0 + 1 = 37, band 4.
        Assert.Equal(4, Scores("Q1=1", "Q2=1", "Q3=1", "Q8=1", "Q14=1", "Q17=1", "Q18=1", "Q2=7", "Q3=6").RT_profile)
        ' RC 3 | 4 | 24; CO 4 | 5 | 36.
        Assert.Equal({1, 2, 7}, {Scores("Q1=1", "Q22=4").RC_profile, Scores("Q1=1", "Q25=3").RC_profile, Scores("Q1=1", "Q22=1", "Q23=1", "Q24=1", "Q25=4").RC_profile})
        Assert.Equal({1, 2, 7}, {Scores("Q1=1", "Q6=2").CO_profile, Scores("Q1=1", "Q7=2").CO_profile,
                                 Scores("Q1=1", "Q6=1", "Q7=1", "Q9=1", "Q13=3", "Q19=1", "Q20=1").CO_profile})
        ' Weighted, rounded down: RC 7 * 0.35 + RT 1 * 0.45 + CO 7 * 0.2 = 4.3 -> 4.
        Dim w = Scores("Q1=1", "Q22=1", "Q23=1", "Q24=1", "Q25=4", "Q6=1", "Q7=1", "Q9=1", "Q13=3", "Q19=1", "Q20=1")
        Assert.Equal(4, w.FinalRiskProfile)
        ' A corporation (Q1 = 2) is always P1.
        Assert.Equal(1, Scores("Q1=2", "Q22=1", "Q23=1", "Q24=1", "Q25=4", "Q6=1", "Q7=1", "Q9=1", "Q13=3", "Q19=1", "Q20=1").FinalRiskProfile)
    End Sub

    <Fact>
    Public Sub ConsistencyChecks_ReportMinAboveMax_AndBothSumRules_ForEveryProfile()
        UseTempDataFolder()
        Using f As New RiskProfiles
            ClickAnswering(f, "RiskProfiles_Load")
            For p = 1 To 7
                ' Sets min and max of risk classes 1..5 for profile p, then runs that profile's
                ' private check.
                Dim check = Sub(mins As Integer(), maxs As Integer())
                                For i = 1 To 5
                                    Ctl(Of TextBox)(f, "Risk" & i & "P" & p & "min").Text = mins(i - 1)
                                    Ctl(Of TextBox)(f, "Risk" & i & "P" & p & "max").Text = maxs(i - 1)
                                Next
                                f.GetType().GetMethod("ConsistencyCheckP" & p, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
                            End Sub
                Dim sumLabel = Function() Ctl(Of Label)(f, "ChkSumP" & p).Text
                ' Maxima sum to 140, minima to 0, and class 2's min 0 is under its max 30: both
                ' labels ok.
                check({0, 0, 0, 0, 0}, {100, 30, 10, 0, 0})
                Assert.Equal({"ok", "ok"}, {sumLabel(), Ctl(Of Label)(f, "Risk2chkP" & p).Text})
                ' Class 2's min 40 is above its max 30.
                check({0, 40, 0, 0, 0}, {100, 30, 10, 0, 0})
                Assert.Equal("Min > Max", Ctl(Of Label)(f, "Risk2chkP" & p).Text)
                ' Maxima sum to 40 + 30 + 20 = 90, under 100.
                check({0, 0, 0, 0, 0}, {40, 30, 20, 0, 0})
                Assert.Equal("Sum of all max must be >= 100%", sumLabel())
                ' Minima sum to 50 + 60 = 110, over 100.
                check({50, 60, 0, 0, 0}, {100, 100, 0, 0, 0})
                Assert.Equal("Sum of all min must be <= 100%", sumLabel())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub IsCRPsuitable_HoldsFromTheLowestSuitableProfileUp()
        ' Suitable from P3 up; P1 and P2 are left False.
        Dim fromP3 As New SuitabilityTest With {.P3_IsSuitable = True, .P4_IsSuitable = True, .P5_IsSuitable = True, .P6_IsSuitable = True, .P7_IsSuitable = True}
        Assert.False(IsCRPsuitable("P2 - Low risk", fromP3))
        Assert.True(IsCRPsuitable("P3 - Low/Medium risk", fromP3))
        Assert.True(IsCRPsuitable("P7 - Very High risk", fromP3))
        ' No profile suitable: every profile name is refused.
        Dim none As New SuitabilityTest
        Assert.False(IsCRPsuitable("P6 - High risk", none))
        Assert.False(IsCRPsuitable("P7 - Very High risk", none))
    End Sub

    <Fact>
    Public Sub GetPrefInstr_ReturnsTheInvalidMarker_ForAnEmptyOrMissingListName()
        UseTempDataFolder()
        ' An empty list name gives a one-entry array carrying the marker name.
        Assert.Equal("invalid .pref file", GetPrefInstr("AzE04", "")(0).InstrName)
        Dim missing As PrefInstr() = Nothing
        ' A missing list shows one dialog, "FILE NOT FOUND", and gives the same marker.
        Assert.Equal({"FILE NOT FOUND"}, AnswerDialogs(Sub() missing = GetPrefInstr("AzE04", "nosuchlist")))
        Assert.Equal("invalid .pref file", missing(0).InstrName)
    End Sub

End Class
