' Runs a tabbed risk-profiling questionnaire. Paired back and next buttons move the Quiz tab
' control between pages, and each next button stays on its page until one of that page's answer
' options is checked. A client chosen in a modal dialog is written to lblCode, which then serves
' both as the guard in btnEvaluate_Click and as the lookup key in GetAnswers. Evaluation collects
' the checked option of every question into a ClientAnswerFullSet and passes it to ComputeScores
' with weights from the saved user settings. It then fills the result labels, jumps to tab 25 and
' enables btnSave, while SetLanguage swaps the question texts between English and Italian.
Partial Public Class Questionnaire
    Inherits Form

    ''' <summary>
    ''' Back button paired with Button36: it jumps straight to tab index 16 without checking any
    ''' answers, so the user can always go back.
    ''' </summary>
    Private Sub Button35_Click(sender As Object, e As EventArgs) Handles Button35.Click
        Quiz.SelectedIndex = 16
    End Sub

    Private Sub Button36_Click(sender As Object, e As EventArgs) Handles Button36.Click
        ' Every If below can only set the flag to True, never back to False. The flag therefore
        ' ends True when at least one of the seven question 18 options is checked, whatever the
        ' order of the checks.
        Dim GoOn As Boolean = False
        If A18_1.Checked Then GoOn = True
        If A18_2.Checked Then GoOn = True
        If A18_3.Checked Then GoOn = True
        If A18_4.Checked Then GoOn = True
        If A18_5.Checked Then GoOn = True
        If A18_6.Checked Then GoOn = True
        If A18_7.Checked Then GoOn = True
        If GoOn Then
            ' Tab indices are zero-based, so question 18's next button selects index 18, the page
            ' after question 18's page at index 17.
            Quiz.SelectedIndex = 18
        Else
            ' The selected tab is left unchanged, so the user stays on the unanswered question
            ' until an option is checked.
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub

    ''' <summary>
    ''' Back button for the next page: it returns to tab 17 with no validation.
    ''' </summary>
    Private Sub Button37_Click(sender As Object, e As EventArgs) Handles Button37.Click
        Quiz.SelectedIndex = 17
    End Sub

    Private Sub Button38_Click(sender As Object, e As EventArgs) Handles Button38.Click
        ' Same guard as Button36, applied to the seven question 19 options. Adding an option to
        ' this question means adding a check here as well as in GetAnswers.
        Dim GoOn As Boolean = False
        If A19_1.Checked Then GoOn = True
        If A19_2.Checked Then GoOn = True
        If A19_3.Checked Then GoOn = True
        If A19_4.Checked Then GoOn = True
        If A19_5.Checked Then GoOn = True
        If A19_6.Checked Then GoOn = True
        If A19_7.Checked Then GoOn = True
        If GoOn Then
            Quiz.SelectedIndex = 19
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub

    ''' <summary>
    ''' Back button returning to tab 18.
    ''' </summary>
    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click
        Quiz.SelectedIndex = 18
    End Sub

    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        ' Guard for question 20: the page advances to index 20 only when one of A20_1 to A20_7 is
        ' checked.
        Dim GoOn As Boolean = False
        If A20_1.Checked Then GoOn = True
        If A20_2.Checked Then GoOn = True
        If A20_3.Checked Then GoOn = True
        If A20_4.Checked Then GoOn = True
        If A20_5.Checked Then GoOn = True
        If A20_6.Checked Then GoOn = True
        If A20_7.Checked Then GoOn = True
        If GoOn Then
            Quiz.SelectedIndex = 20
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub

    ''' <summary>
    ''' Back button returning to tab 19.
    ''' </summary>
    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        Quiz.SelectedIndex = 19
    End Sub

    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click
        ' Guard for question 21, whose seven options GetAnswers stores as values 1 to 7 under the
        ' RiskTolerance category.
        Dim GoOn As Boolean = False
        If A21_1.Checked Then GoOn = True
        If A21_2.Checked Then GoOn = True
        If A21_3.Checked Then GoOn = True
        If A21_4.Checked Then GoOn = True
        If A21_5.Checked Then GoOn = True
        If A21_6.Checked Then GoOn = True
        If A21_7.Checked Then GoOn = True
        If GoOn Then
            Quiz.SelectedIndex = 21
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub

    ''' <summary>
    ''' Back button returning to tab 20.
    ''' </summary>
    Private Sub Button43_Click(sender As Object, e As EventArgs) Handles Button43.Click
        Quiz.SelectedIndex = 20
    End Sub

    Private Sub Button44_Click(sender As Object, e As EventArgs) Handles Button44.Click
        ' Guard for question 22, the first RiskCapacity question. The page advances to index 22
        ' only with one option checked.
        Dim GoOn As Boolean = False
        If A22_1.Checked Then GoOn = True
        If A22_2.Checked Then GoOn = True
        If A22_3.Checked Then GoOn = True
        If A22_4.Checked Then GoOn = True
        If A22_5.Checked Then GoOn = True
        If A22_6.Checked Then GoOn = True
        If A22_7.Checked Then GoOn = True
        If GoOn Then
            Quiz.SelectedIndex = 22
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub

    ''' <summary>
    ''' Back button returning to tab 21.
    ''' </summary>
    Private Sub Button45_Click(sender As Object, e As EventArgs) Handles Button45.Click
        Quiz.SelectedIndex = 21
    End Sub

    Private Sub Button46_Click(sender As Object, e As EventArgs) Handles Button46.Click
        ' Question 23 has only three options, so only three checks are made here. GetAnswers
        ' likewise reads only A23_1 to A23_3 for this question.
        Dim GoOn As Boolean = False
        If A23_1.Checked Then GoOn = True
        If A23_2.Checked Then GoOn = True
        If A23_3.Checked Then GoOn = True
        If GoOn Then
            Quiz.SelectedIndex = 23
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub

    ''' <summary>
    ''' Back button returning to tab 22. Its name does not follow the numbering of the neighbouring
    ''' buttons, but its role matches theirs.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Quiz.SelectedIndex = 22
    End Sub

    ''' <summary>
    ''' Guard for question 24, which moves to index 24, the page holding question 25. The results
    ''' tab, index 25, is reached only through btnEvaluate_Click.
    ''' </summary>
    Private Sub Button47_Click(sender As Object, e As EventArgs) Handles Button47.Click
        Dim GoOn As Boolean = False
        If A24_1.Checked Then GoOn = True
        If A24_2.Checked Then GoOn = True
        If A24_3.Checked Then GoOn = True
        If A24_4.Checked Then GoOn = True
        If A24_5.Checked Then GoOn = True
        If A24_6.Checked Then GoOn = True
        If A24_7.Checked Then GoOn = True
        If GoOn Then
            Quiz.SelectedIndex = 24
        Else
            MsgBox("Please, answer this question before going on", MsgBoxStyle.Information, "Missing answer")
        End If
    End Sub

    ''' <summary>
    ''' Back button returning to tab 23.
    ''' </summary>
    Private Sub Button48_Click(sender As Object, e As EventArgs) Handles Button48.Click
        Quiz.SelectedIndex = 23
    End Sub

    Private Sub A1_1_CheckedChanged(sender As Object, e As EventArgs) Handles A1_1.CheckedChanged
        ' CheckedChanged fires both when the option becomes checked and when it becomes unchecked.
        ' The test limits the message to the moment A1_1 changes from checked to unchecked.
        If Not A1_1.Checked Then
            MsgBox("This will return the lowest possible risk profile", MsgBoxStyle.Information, "Test completed")
        End If
    End Sub

    ''' <summary>
    ''' Runs once, when the form loads and before it is first shown.
    ''' </summary>
    Private Sub Questionnaire_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PopulateClientList()
    End Sub

    ''' <summary>
    ''' Only the exact strings "English" and "Italian" change anything; any other value leaves the
    ''' current texts in place. Both branches assign the same 25 labels, Q1 to Q25, so switching
    ''' languages fully overwrites the previous texts. Answer options, buttons and message boxes are
    ''' not translated here.
    ''' </summary>
    Private Sub SetLanguage(language As String)
        If language = "English" Then
            Q1.Text = "I can accept temporary losses in my financial portfolio because I seek medium term capital appreciation"
            Q2.Text = "I know that financial intruments can lead to either big profits and huge losses. This is known as financial risk and I'm confortable with that."
            Q3.Text = "My focus is mainly on maximizing portfolio performance rather than containing risks."
            Q4.Text = "In case of negative performance I cannot avoid to feel anxious"
            Q5.Text = "When talking about 'risk' I always think at 'opportunities'"
            Q6.Text = "Generally speaking, investment grade bonds bear a lower volatility risk than listed stocks (equity)"
            Q7.Text = "I can definitely say to be an experienced equity trader"
            Q8.Text = "I belive my financial goals force me to take greater investment risk"
            Q9.Text = "Buying financial options is often less risky than selling them."
            Q10.Text = "In case my portfolio should fall in value during the first 2 years I can wait an extra..."
            Q11.Text = "If you would invest €100,000 over 1 year time span which of the following outcomes should best suite your current needs?"
            Q12.Text = "Let’s assume you bought a buy-to-let rental property as an investment for €100,000. Within a year the value of the property drops to €90,000, with economic forecasters expecting an economic recession to last some years. To what extent do you agree with the following statement 'Best that I can do is selling the property immediately'"
            Q13.Text = "Investment funds and ETFs cannot be considered diversified investment solutions"
            Q14.Text = "In 2008, world stock markets dropped by almost 40%. This means that an equity portfolio worth € 100,000 at the beginning of 2008 would have incurred into a loss of €40,000 at the end of 2008. However in 2009 world stock market rose by 31% yielding a profit of €18,600. To what extent do you agree with the following statement  'I'm confortable with this kind of volatility'"
            Q15.Text = "Cash deposits hold within audited banks are among the safest possible investments yielding an average annual interest rate of 1.5% (Eurozone average for years 2009-2014). To what extent do you agree with the statement 'I am comfortable with this level of return'?"
            Q16.Text = "I pay attention to investment's liquidity and like to keep part of my investment portfolio quickly liquidable in case of unexpected liquidity needs"
            Q17.Text = "I accept to invest in managed financial instruments with a short track record searching for portfolio managers capable to deliver higher returns."
            Q18.Text = "I am comfortable investing in a new business venture."
            Q19.Text = "Financial and investment terms are not confusing to me"
            Q20.Text = "I think to be able to make good financial decisions on my own."
            Q21.Text = "This questionnaire gives a total score from 0 (lowest risk tolerance) to 100 (highest risk tolerance). Given that total score in 51% of cases lies between 40 and 60, what score do you think you will receive?"
            Q22.Text = "I consider my current source of income as secure (i.e. not at risk)"
            Q23.Text = "I expect that my future sources of income (salary, interests, rentals, dividends, pension…) will probably…"
            Q24.Text = "I think to be on to meet my financial objectives"
            Q25.Text = "Which loss are you able to accept given a similar profit opportunity?"
        End If

        ' This is a separate If rather than ElseIf, but the two strings differ, so at most one of
        ' the blocks runs on a call.
        If language = "Italian" Then
            Q1.Text = "Posso accettare perdite temporanee nel mio portafoglio in quanto ne ricerco l'apprezzamento a medio termine"
            Q2.Text = "Gli investimenti finanziari possono portare a grandi profitti o ingenti perdite e tutto ciò non mi turba affatto"
            Q3.Text = "Il mio obiettivo principale è massimizzare il rendimento piuttosto che contenere il rischio"
            Q4.Text = "In caso di performance negative non riesco a fare a meno di provare ansia"
            Q5.Text = "Alla parola 'rischio' associo sempre la parola 'opportunità'"
            Q6.Text = "Generalmente, le obbligazioni investment grade presentano una volatilità inferiore alle azioni"
            Q7.Text = "Posso certamente definirmi un trader esperto"
            Q8.Text = "Penso che i miei obiettivi finanziari mi impongano di assumere maggiori rischi finanziari"
            Q9.Text = "L'acquisto di opzioni è spesso meno rischioso che la vendita di opzioni"
            Q10.Text = "Qualora il mio portafoglio perdesse di valore nei primi 2 anni, potrei aspettare altri…"
            Q11.Text = "Potendo investire €100.000 per un anno, quale dei seguenti risultati incontrerebbe meglio le sue aspettative?"
            Q12.Text = "Immaginiamo che abbia investito €100.000 per l'acquisto di un immobile da affittare. Ipotizziamo che, dopo 1 anno, il valore dell'immobile sia sceso a €90.000 e che le previsioni degli esperti di settore siano tutte negative. Fino a che punto sarebbe d'accordo con la seguente affermazione 'La miglior cosa da fare è vendere immediatamente l'immobile'?"
            Q13.Text = "Gli ETF e i fondi comuni non possono essere considerati strumenti di investimento diversificati"
            Q14.Text = "Nel 2008, i mercati azionari mondiali avevano perso circa il 40%. Pertanto, un portafoglio valutato €100.000 all'inizio del 2008 avrebbe generato una perdita di €40.000 alla fine dello stesso anno. Tuttavia, nel 2009 i mercati salirono del 31% generando un profitto di €18.600. Fino a che punto condivide la seguente affermazione 'Queste oscillazioni di valore non mi turbano affatto'?"
            Q15.Text = "I depositi bancari, entro la soglia di garanzia interbancaria, sono tra gli impieghi più sicuri che esistano ed hanno reso, in media, nel periodo 2015-2020, circa lo 0,20%. Quanto condivide la seguente affermazione 'Rendimenti di questo tipo per me sono sufficienti'?"
            Q16.Text = "Presto attenzione alla liquidità degli investimenti e spesso investo parte del mio patrimonio in strumenti velocemente liquidabili in caso di inattese esigenze di cassa"
            Q17.Text = "Posso investire anche in fondi con breve track record se ciò mi permette di accedere a gestori capaci di produrre rendimenti superiori alla media"
            Q18.Text = "Posso essere disposto ad investire in nuove attività imprenditoriali"
            Q19.Text = "Il linguaggio degli investimenti finanziari mi risulta chiaro"
            Q20.Text = "Ritengo di saper prendere decisioni di investimento autonomamente"
            Q21.Text = "Questo questionario produce un punteggio compreso fra 0 (minima propensione al rischio) e 100 (massima propensione). Posto che il punteggio medio, nel 51% dei casi, è compreso fra 40 e 60, quale punteggio pensa che otterrà?"
            Q22.Text = "Reputo che la mia attuale fonte di reddito sia sicura (non a rischio)"
            Q23.Text = "Penso che le mie future fonti di reddito (stipendio, interessi, affitti, dividendi, pensione…) probabilmente…"
            Q24.Text = "Credo di essere prossimo a raggiungere i miei obiettivi finanziari"
            Q25.Text = "Che perdita potrebbe accettare a fronte di una simile opportunità di profitto?"
        End If
    End Sub

    Private Sub ComboLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboLanguage.SelectedIndexChanged
        ' The displayed text of the combo is passed on, so the item texts must match "English" or
        ' "Italian" exactly for the questions to change.
        SetLanguage(ComboLanguage.Text)
    End Sub

    Private Sub PopulateClientList()
        Dim customerlist() As PublicStructures.Customer = DataBaseFunctions.GetAllClientData
    End Sub

    Private Sub btnClient_Click(sender As Object, e As EventArgs) Handles btnClient.Click
        ' ShowDialog(Me) makes this form the owner and blocks until the dialog closes. Only an OK
        ' result updates the client labels, so cancelling keeps the previously chosen client.
        Dim P As New Modal_client_choice
        Dim test As DialogResult = P.ShowDialog(Me)
        If test = DialogResult.OK Then
            ' The code returned by the dialog is looked up again to get the full customer record.
            Dim CustData As PublicStructures.Customer = DataBaseFunctions.ClientDataByCode(P.ClientCode)
            ' lblCode becomes the single source of the current client: btnEvaluate_Click tests it
            ' for emptiness and GetAnswers uses it as the lookup key.
            lblCode.Text = CustData.CustCode
            lblName.Text = CustData.CustName & " " & CustData.CustSurname
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' explicitly after its ClientCode has been read.
        P.Dispose()
    End Sub

    ''' <summary>
    ''' Builds one entry per question, at index i for question i+1, each holding the question id,
    ''' its scoring category and the number of the checked option. If no option of a question is
    ''' checked, its GivenAnswer keeps the default value of its field.
    ''' </summary>
    Private Function GetAnswers() As PublicStructures.ClientAnswerFullSet
        ' In Visual Basic the bound 24 is the upper index, which gives 25 elements (0 to 24), one
        ' for each of Q1 to Q25.
        Dim SingleAnswers(24) As PublicStructures.ClientAnswerSingle
        ' A is assigned field by field without New, which works because the code treats
        ' ClientAnswerFullSet as a value type.
        Dim A As PublicStructures.ClientAnswerFullSet
        A.ClientCode = lblCode.Text
        ' The database is read again for the surname using lblCode.Text. btnEvaluate_Click ensures
        ' this code is not empty before this method runs.
        A.ClientSurname = DataBaseFunctions.ClientDataByCode(lblCode.Text).CustSurname
        ' Today holds only the date, with the time set to midnight, so all answer sets from one
        ' day share the same stamp.
        A.DateStamp = Today
        ' Q1 gets an empty category, so it belongs to none of the three groups used elsewhere, and
        ' it offers only two options.
        SingleAnswers(0).QuestionId = "Q1" : SingleAnswers(0).QuestionCategory = ""
        If A1_1.Checked Then SingleAnswers(0).GivenAnswer = 1
        If A1_2.Checked Then SingleAnswers(0).GivenAnswer = 2
        ' Option n sets GivenAnswer to n. If several options were somehow checked, the last If
        ' wins: with A2_3 and A2_5 both checked, the stored value is 5.
        SingleAnswers(1).QuestionId = "Q2" : SingleAnswers(1).QuestionCategory = "RiskTolerance"
        If A2_1.Checked Then SingleAnswers(1).GivenAnswer = 1
        If A2_2.Checked Then SingleAnswers(1).GivenAnswer = 2
        If A2_3.Checked Then SingleAnswers(1).GivenAnswer = 3
        If A2_4.Checked Then SingleAnswers(1).GivenAnswer = 4
        If A2_5.Checked Then SingleAnswers(1).GivenAnswer = 5
        If A2_6.Checked Then SingleAnswers(1).GivenAnswer = 6
        If A2_7.Checked Then SingleAnswers(1).GivenAnswer = 7
        SingleAnswers(2).QuestionId = "Q3" : SingleAnswers(2).QuestionCategory = "RiskTolerance"
        If A3_1.Checked Then SingleAnswers(2).GivenAnswer = 1
        If A3_2.Checked Then SingleAnswers(2).GivenAnswer = 2
        If A3_3.Checked Then SingleAnswers(2).GivenAnswer = 3
        If A3_4.Checked Then SingleAnswers(2).GivenAnswer = 4
        If A3_5.Checked Then SingleAnswers(2).GivenAnswer = 5
        If A3_6.Checked Then SingleAnswers(2).GivenAnswer = 6
        If A3_7.Checked Then SingleAnswers(2).GivenAnswer = 7
        SingleAnswers(3).QuestionId = "Q4" : SingleAnswers(3).QuestionCategory = "RiskTolerance"
        If A4_1.Checked Then SingleAnswers(3).GivenAnswer = 1
        If A4_2.Checked Then SingleAnswers(3).GivenAnswer = 2
        If A4_3.Checked Then SingleAnswers(3).GivenAnswer = 3
        If A4_4.Checked Then SingleAnswers(3).GivenAnswer = 4
        If A4_5.Checked Then SingleAnswers(3).GivenAnswer = 5
        If A4_6.Checked Then SingleAnswers(3).GivenAnswer = 6
        If A4_7.Checked Then SingleAnswers(3).GivenAnswer = 7
        SingleAnswers(4).QuestionId = "Q5" : SingleAnswers(4).QuestionCategory = "RiskTolerance"
        If A5_1.Checked Then SingleAnswers(4).GivenAnswer = 1
        If A5_2.Checked Then SingleAnswers(4).GivenAnswer = 2
        If A5_3.Checked Then SingleAnswers(4).GivenAnswer = 3
        If A5_4.Checked Then SingleAnswers(4).GivenAnswer = 4
        If A5_5.Checked Then SingleAnswers(4).GivenAnswer = 5
        If A5_6.Checked Then SingleAnswers(4).GivenAnswer = 6
        If A5_7.Checked Then SingleAnswers(4).GivenAnswer = 7
        ' Q6 is the first Competence question and has only three options. Over Q1 to Q25 the
        ' categories split as 14 RiskTolerance, 6 Competence, 4 RiskCapacity and the uncategorised
        ' Q1.
        SingleAnswers(5).QuestionId = "Q6" : SingleAnswers(5).QuestionCategory = "Competence"
        If A6_1.Checked Then SingleAnswers(5).GivenAnswer = 1
        If A6_2.Checked Then SingleAnswers(5).GivenAnswer = 2
        If A6_3.Checked Then SingleAnswers(5).GivenAnswer = 3
        SingleAnswers(6).QuestionId = "Q7" : SingleAnswers(6).QuestionCategory = "Competence"
        If A7_1.Checked Then SingleAnswers(6).GivenAnswer = 1
        If A7_2.Checked Then SingleAnswers(6).GivenAnswer = 2
        If A7_3.Checked Then SingleAnswers(6).GivenAnswer = 3
        If A7_4.Checked Then SingleAnswers(6).GivenAnswer = 4
        If A7_5.Checked Then SingleAnswers(6).GivenAnswer = 5
        If A7_6.Checked Then SingleAnswers(6).GivenAnswer = 6
        If A7_7.Checked Then SingleAnswers(6).GivenAnswer = 7
        SingleAnswers(7).QuestionId = "Q8" : SingleAnswers(7).QuestionCategory = "RiskTolerance"
        If A8_1.Checked Then SingleAnswers(7).GivenAnswer = 1
        If A8_2.Checked Then SingleAnswers(7).GivenAnswer = 2
        If A8_3.Checked Then SingleAnswers(7).GivenAnswer = 3
        If A8_4.Checked Then SingleAnswers(7).GivenAnswer = 4
        If A8_5.Checked Then SingleAnswers(7).GivenAnswer = 5
        If A8_6.Checked Then SingleAnswers(7).GivenAnswer = 6
        If A8_7.Checked Then SingleAnswers(7).GivenAnswer = 7
        ' Q9 is another three-option Competence question, so its values range from 1 to 3, not 1
        ' to 7.
        SingleAnswers(8).QuestionId = "Q9" : SingleAnswers(8).QuestionCategory = "Competence"
        If A9_1.Checked Then SingleAnswers(8).GivenAnswer = 1
        If A9_2.Checked Then SingleAnswers(8).GivenAnswer = 2
        If A9_3.Checked Then SingleAnswers(8).GivenAnswer = 3
        ' Q10 is a RiskTolerance question with only three options, unlike most RiskTolerance
        ' questions, which have seven.
        SingleAnswers(9).QuestionId = "Q10" : SingleAnswers(9).QuestionCategory = "RiskTolerance"
        If A10_1.Checked Then SingleAnswers(9).GivenAnswer = 1
        If A10_2.Checked Then SingleAnswers(9).GivenAnswer = 2
        If A10_3.Checked Then SingleAnswers(9).GivenAnswer = 3
        SingleAnswers(10).QuestionId = "Q11" : SingleAnswers(10).QuestionCategory = "RiskTolerance"
        If A11_1.Checked Then SingleAnswers(10).GivenAnswer = 1
        If A11_2.Checked Then SingleAnswers(10).GivenAnswer = 2
        If A11_3.Checked Then SingleAnswers(10).GivenAnswer = 3
        SingleAnswers(11).QuestionId = "Q12" : SingleAnswers(11).QuestionCategory = "RiskTolerance"
        If A12_1.Checked Then SingleAnswers(11).GivenAnswer = 1
        If A12_2.Checked Then SingleAnswers(11).GivenAnswer = 2
        If A12_3.Checked Then SingleAnswers(11).GivenAnswer = 3
        If A12_4.Checked Then SingleAnswers(11).GivenAnswer = 4
        If A12_5.Checked Then SingleAnswers(11).GivenAnswer = 5
        If A12_6.Checked Then SingleAnswers(11).GivenAnswer = 6
        If A12_7.Checked Then SingleAnswers(11).GivenAnswer = 7
        ' Q13, a three-option Competence question, is stored at index 12.
        SingleAnswers(12).QuestionId = "Q13" : SingleAnswers(12).QuestionCategory = "Competence"
        If A13_1.Checked Then SingleAnswers(12).GivenAnswer = 1
        If A13_2.Checked Then SingleAnswers(12).GivenAnswer = 2
        If A13_3.Checked Then SingleAnswers(12).GivenAnswer = 3
        SingleAnswers(13).QuestionId = "Q14" : SingleAnswers(13).QuestionCategory = "RiskTolerance"
        If A14_1.Checked Then SingleAnswers(13).GivenAnswer = 1
        If A14_2.Checked Then SingleAnswers(13).GivenAnswer = 2
        If A14_3.Checked Then SingleAnswers(13).GivenAnswer = 3
        If A14_4.Checked Then SingleAnswers(13).GivenAnswer = 4
        If A14_5.Checked Then SingleAnswers(13).GivenAnswer = 5
        If A14_6.Checked Then SingleAnswers(13).GivenAnswer = 6
        If A14_7.Checked Then SingleAnswers(13).GivenAnswer = 7
        SingleAnswers(14).QuestionId = "Q15" : SingleAnswers(14).QuestionCategory = "RiskTolerance"
        If A15_1.Checked Then SingleAnswers(14).GivenAnswer = 1
        If A15_2.Checked Then SingleAnswers(14).GivenAnswer = 2
        If A15_3.Checked Then SingleAnswers(14).GivenAnswer = 3
        If A15_4.Checked Then SingleAnswers(14).GivenAnswer = 4
        If A15_5.Checked Then SingleAnswers(14).GivenAnswer = 5
        If A15_6.Checked Then SingleAnswers(14).GivenAnswer = 6
        If A15_7.Checked Then SingleAnswers(14).GivenAnswer = 7
        SingleAnswers(15).QuestionId = "Q16" : SingleAnswers(15).QuestionCategory = "RiskTolerance"
        If A16_1.Checked Then SingleAnswers(15).GivenAnswer = 1
        If A16_2.Checked Then SingleAnswers(15).GivenAnswer = 2
        If A16_3.Checked Then SingleAnswers(15).GivenAnswer = 3
        If A16_4.Checked Then SingleAnswers(15).GivenAnswer = 4
        If A16_5.Checked Then SingleAnswers(15).GivenAnswer = 5
        If A16_6.Checked Then SingleAnswers(15).GivenAnswer = 6
        If A16_7.Checked Then SingleAnswers(15).GivenAnswer = 7
        SingleAnswers(16).QuestionId = "Q17" : SingleAnswers(16).QuestionCategory = "RiskTolerance"
        If A17_1.Checked Then SingleAnswers(16).GivenAnswer = 1
        If A17_2.Checked Then SingleAnswers(16).GivenAnswer = 2
        If A17_3.Checked Then SingleAnswers(16).GivenAnswer = 3
        If A17_4.Checked Then SingleAnswers(16).GivenAnswer = 4
        If A17_5.Checked Then SingleAnswers(16).GivenAnswer = 5
        If A17_6.Checked Then SingleAnswers(16).GivenAnswer = 6
        If A17_7.Checked Then SingleAnswers(16).GivenAnswer = 7
        SingleAnswers(17).QuestionId = "Q18" : SingleAnswers(17).QuestionCategory = "RiskTolerance"
        If A18_1.Checked Then SingleAnswers(17).GivenAnswer = 1
        If A18_2.Checked Then SingleAnswers(17).GivenAnswer = 2
        If A18_3.Checked Then SingleAnswers(17).GivenAnswer = 3
        If A18_4.Checked Then SingleAnswers(17).GivenAnswer = 4
        If A18_5.Checked Then SingleAnswers(17).GivenAnswer = 5
        If A18_6.Checked Then SingleAnswers(17).GivenAnswer = 6
        If A18_7.Checked Then SingleAnswers(17).GivenAnswer = 7
        SingleAnswers(18).QuestionId = "Q19" : SingleAnswers(18).QuestionCategory = "Competence"
        If A19_1.Checked Then SingleAnswers(18).GivenAnswer = 1
        If A19_2.Checked Then SingleAnswers(18).GivenAnswer = 2
        If A19_3.Checked Then SingleAnswers(18).GivenAnswer = 3
        If A19_4.Checked Then SingleAnswers(18).GivenAnswer = 4
        If A19_5.Checked Then SingleAnswers(18).GivenAnswer = 5
        If A19_6.Checked Then SingleAnswers(18).GivenAnswer = 6
        If A19_7.Checked Then SingleAnswers(18).GivenAnswer = 7
        SingleAnswers(19).QuestionId = "Q20" : SingleAnswers(19).QuestionCategory = "Competence"
        If A20_1.Checked Then SingleAnswers(19).GivenAnswer = 1
        If A20_2.Checked Then SingleAnswers(19).GivenAnswer = 2
        If A20_3.Checked Then SingleAnswers(19).GivenAnswer = 3
        If A20_4.Checked Then SingleAnswers(19).GivenAnswer = 4
        If A20_5.Checked Then SingleAnswers(19).GivenAnswer = 5
        If A20_6.Checked Then SingleAnswers(19).GivenAnswer = 6
        If A20_7.Checked Then SingleAnswers(19).GivenAnswer = 7
        SingleAnswers(20).QuestionId = "Q21" : SingleAnswers(20).QuestionCategory = "RiskTolerance"
        If A21_1.Checked Then SingleAnswers(20).GivenAnswer = 1
        If A21_2.Checked Then SingleAnswers(20).GivenAnswer = 2
        If A21_3.Checked Then SingleAnswers(20).GivenAnswer = 3
        If A21_4.Checked Then SingleAnswers(20).GivenAnswer = 4
        If A21_5.Checked Then SingleAnswers(20).GivenAnswer = 5
        If A21_6.Checked Then SingleAnswers(20).GivenAnswer = 6
        If A21_7.Checked Then SingleAnswers(20).GivenAnswer = 7
        ' From here on, Q22 to Q25 form the RiskCapacity group, whose weight is passed first to
        ' ComputeScores.
        SingleAnswers(21).QuestionId = "Q22" : SingleAnswers(21).QuestionCategory = "RiskCapacity"
        If A22_1.Checked Then SingleAnswers(21).GivenAnswer = 1
        If A22_2.Checked Then SingleAnswers(21).GivenAnswer = 2
        If A22_3.Checked Then SingleAnswers(21).GivenAnswer = 3
        If A22_4.Checked Then SingleAnswers(21).GivenAnswer = 4
        If A22_5.Checked Then SingleAnswers(21).GivenAnswer = 5
        If A22_6.Checked Then SingleAnswers(21).GivenAnswer = 6
        If A22_7.Checked Then SingleAnswers(21).GivenAnswer = 7
        ' Q23 has three options, matching the three checks in Button46_Click.
        SingleAnswers(22).QuestionId = "Q23" : SingleAnswers(22).QuestionCategory = "RiskCapacity"
        If A23_1.Checked Then SingleAnswers(22).GivenAnswer = 1
        If A23_2.Checked Then SingleAnswers(22).GivenAnswer = 2
        If A23_3.Checked Then SingleAnswers(22).GivenAnswer = 3
        SingleAnswers(23).QuestionId = "Q24" : SingleAnswers(23).QuestionCategory = "RiskCapacity"
        If A24_1.Checked Then SingleAnswers(23).GivenAnswer = 1
        If A24_2.Checked Then SingleAnswers(23).GivenAnswer = 2
        If A24_3.Checked Then SingleAnswers(23).GivenAnswer = 3
        If A24_4.Checked Then SingleAnswers(23).GivenAnswer = 4
        If A24_5.Checked Then SingleAnswers(23).GivenAnswer = 5
        If A24_6.Checked Then SingleAnswers(23).GivenAnswer = 6
        If A24_7.Checked Then SingleAnswers(23).GivenAnswer = 7
        ' Q25 is the only question with four options, so its values range from 1 to 4.
        SingleAnswers(24).QuestionId = "Q25" : SingleAnswers(24).QuestionCategory = "RiskCapacity"
        If A25_1.Checked Then SingleAnswers(24).GivenAnswer = 1
        If A25_2.Checked Then SingleAnswers(24).GivenAnswer = 2
        If A25_3.Checked Then SingleAnswers(24).GivenAnswer = 3
        If A25_4.Checked Then SingleAnswers(24).GivenAnswer = 4
        ' Clone returns a new array holding copies of the 25 entries, assigned through an implicit
        ' conversion from Object. Later changes to SingleAnswers would not reach A.
        A.SetOfAnswers = SingleAnswers.Clone
        Return A
    End Function

    ''' <summary>
    ''' The guard is needed because GetAnswers looks the client up by lblCode.Text. This message is
    ''' in Italian, while the page-navigation messages are in English.
    ''' </summary>
    Private Sub btnEvaluate_Click(sender As Object, e As EventArgs) Handles btnEvaluate.Click
        If lblCode.Text = "" Then
            MsgBox("Scegliere il cliente per il quale eseguire il questionario", MsgBoxStyle.Critical, "Questionario incompleto")
        Else
            Dim clientanswers As PublicStructures.ClientAnswerFullSet = GetAnswers()
            ' The saved weights are percentages and are divided by 100 with floating-point
            ' division: an RCwgh of 30 becomes 0.3. The arguments go in the order RC, RT, CO,
            ' which differs from the RT, RC, CO order of the labels below.
            Dim U As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings
            Dim Results As PublicStructures.QuestionnaireResults = ComputeScores(clientanswers, U.RCwgh / 100, U.RTwgh / 100, U.COwgh / 100)
            ' The ID is the current local date and time formatted as text in the current culture's
            ' format.
            Results.UniqueID = Now.ToString
            ' Each profile code is turned into its description. The scores are assigned straight
            ' to Text through implicit conversion.
            lblRTprofile.Text = GetProfileFromCode(Results.RT_profile)
            lblRTscore.Text = Results.RT_score
            ' FormatPercent with zero digits turns 0.3 into "30%". The label shows the weight read
            ' from settings, not one computed from the answers.
            lblRTwgh.Text = FormatPercent((U.RTwgh / 100), 0)
            lblRCprofile.Text = GetProfileFromCode(Results.RC_profile)
            lblRCscore.Text = Results.RC_score
            lblRCwgh.Text = FormatPercent((U.RCwgh / 100), 0)
            lblCOprofile.Text = GetProfileFromCode(Results.CO_profile)
            lblCOscore.Text = Results.CO_score
            lblCOwgh.Text = FormatPercent((U.COwgh / 100), 0)
            ' The final profile uses the same 1-to-7 code scale as the three category profiles.
            lblProfile.Text = GetProfileFromCode(Results.FinalRiskProfile)
            ' Index 25 is the results tab, which follows question 25's tab at index 24.
            Quiz.SelectedIndex = 25
            ' Saving becomes available only once an evaluation has filled in the results shown
            ' above.
            btnSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Maps profile codes 1 to 7 onto their descriptions, from very low to very high risk. For
    ''' example, 4 returns "P4 - medium risk".
    ''' </summary>
    Public Function GetProfileFromCode(Pcode As Integer) As String
        ' Starting from an empty string means any code outside 1 to 7, such as 0 or 8, yields an
        ' empty description rather than an error.
        Dim Pdesc As String = ""
        Select Case Pcode
            Case 1
                Pdesc = "P1 - very low risk"
            Case 2
                Pdesc = "P2 - low risk"
            Case 3
                Pdesc = "P3 - low/medium risk"
            Case 4
                Pdesc = "P4 - medium risk"
            Case 5
                Pdesc = "P5 - medium/high risk"
            Case 6
                Pdesc = "P6 - high risk"
            Case 7
                Pdesc = "P7 - very high risk"
        End Select
        Return Pdesc
    End Function

End Class
