' Runs a customer form with three areas: searching existing clients by code or by text, creating a
' new client, and a cockpit that shows one client's portfolios and saved questionnaires. Client
' data comes in as Customer records from helpers such as ClientDataByCode and ClientDataByText,
' and goes out through UpdateClientInfo, SaveListOfNewClients and DeleteClientData, each fed from
' the form's text boxes. The Src boxes are shared by search, grid selection, edit, save and
' delete: a change of SrcCode locks them, BtnEditMode unlocks them, and a save or delete locks
' them again. A new client must get a code from btnCreateCode before its fields can be saved,
' because that click stores a row holding only the code and later saves update the row by that
' code.
Partial Public Class ManageCustomers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up one client by the typed code and copies its fields into the Src boxes. An empty
    ''' search box does nothing. On a match the results grid is hidden, so only the single client is
    ''' on view.
    ''' </summary>
    Private Sub BtnCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCode.Click
        If CodeToFind.Text = "" Then Exit Sub
        Dim R As Customer
        Dim Msg As String = "Codice cliente inesistente"
        R = ClientDataByCode(CodeToFind.Text)
        ' Customer is a structure (its fields are set without New elsewhere in this class), so a
        ' lookup always returns a record. An unset name is what marks "not found", and in that
        ' case the Src boxes keep their previous values.
        If R.CustName = Nothing Then
            MsgBox(Msg, vbInformation, AcceptButton)
        Else
            ' Writing a different code here fires SrcCode_TextChanged, which locks the detail
            ' boxes, so any edit mode begun on the previous client ends.
            SrcCode.Text = R.CustCode
            SrcEmail.Text = R.CustEmail
            SrcFX.Text = R.CustBaseCrncy
            SrcMobile.Text = R.CustMobile
            SrcName.Text = R.CustName
            SrcPhone.Text = R.CustPhone
            SrcProfile.Text = R.RiskProfile
            SrcSurname.Text = R.CustSurname
            ' The grid would otherwise still show an older text search beside a client that may
            ' not be in it.
            GridResults.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Searches clients by free text and lists up to 30 of them in GridResults. The Src boxes are
    ''' blanked first, so no earlier single result seems to belong to the new list.
    ''' </summary>
    Private Sub BtnText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnText.Click
        If TextToFind.Text = "" Then Exit Sub
        SrcCode.Text = ""
        SrcEmail.Text = ""
        SrcFX.Text = ""
        SrcMobile.Text = ""
        SrcName.Text = ""
        SrcPhone.Text = ""
        SrcProfile.Text = ""
        SrcSurname.Text = ""
        Dim R() As Customer = ClientDataByText(TextToFind.Text)
        Dim Msg As String = "Il testo inserito non corrisponde a nessun cliente"
        ' A Nothing array means the text matched no client, and the grid is left as it was.
        If IsNothing(R) Then
            MsgBox(Msg, vbInformation, AcceptButton)
            Exit Sub
        End If

        ' The array is read as 30 slots, and unused slots have no name. A filled 30th slot (index
        ' 29) means the results reached that cap, so the user is told the list is cut.
        If R(29).CustSurname IsNot Nothing Then
            Msg = "Vengono mostrati solo i primi 30 risultati della ricerca"
            MsgBox(Msg, vbInformation, AcceptButton)
        End If
        ' Old rows are removed so results never pile up across searches.
        GridResults.Rows.Clear()
        GridResults.RowTemplate.Height = 20
        ' Only slots that hold a name become rows. For example, if 12 slots hold names, 12 rows
        ' are added and the other 18 are skipped.
        For i As Integer = 0 To 29
            If R(i).CustName IsNot Nothing Then
                ' The column order here (code, name, surname, email, phone, mobile, profile,
                ' currency) is the order GridResults_CellClick reads back by index, so changing
                ' one means changing the other.
                GridResults.Rows.Add(CStr(R(i).CustCode), R(i).CustName, R(i).CustSurname, R(i).CustEmail, R(i).CustPhone, R(i).CustMobile, R(i).RiskProfile, R(i).CustBaseCrncy)
            End If
        Next

        ' Shown only once a text search has results; BtnCode_Click hides it again.
        GridResults.Visible = True

    End Sub
    ''' <summary>
    ''' Copies the clicked row back into the Src boxes, using the column indexes set in
    ''' BtnText_Click. It reads CurrentRow and not e.RowIndex, so the row used is the one the grid
    ''' made current on that click.
    ''' </summary>
    Private Sub GridResults_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridResults.CellClick
        Dim r As Integer = GridResults.CurrentRow.Index
        ' Setting the code first fires SrcCode_TextChanged when the code differs, so the boxes
        ' filled next arrive already locked.
        SrcCode.Text = GridResults.Item(0, r).Value
        SrcEmail.Text = GridResults.Item(3, r).Value
        SrcFX.Text = GridResults.Item(7, r).Value
        SrcMobile.Text = GridResults.Item(5, r).Value
        SrcName.Text = GridResults.Item(1, r).Value
        SrcPhone.Text = GridResults.Item(4, r).Value
        SrcProfile.Text = GridResults.Item(6, r).Value
        SrcSurname.Text = GridResults.Item(2, r).Value
    End Sub
    ''' <summary>
    ''' Checks code, name and surname in that order, so only the first missing one is reported. It
    ''' then saves the new-client fields and opens the questionnaire for that client.
    ''' </summary>
    Private Sub BtnQuestionnaire_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnQuestionnaire.Click
        'Check if client_code has an entry or is null and add the text 
        If CustCode.Text = "" Then
            MsgBox("Si prega di fare click sul pulsante 'Crea nuovo'", vbCritical, "Manca il codice cliente")
            Exit Sub
        ElseIf CustName.Text = "" Then
            MsgBox("Inserire il nome del cliente", vbCritical, "Nome cliente mancante")
            Exit Sub
        ElseIf CustSurname.Text = "" Then
            MsgBox("Inserire il cognome del cliente", vbCritical, "Cognome mancante")
            Exit Sub
        End If
        ' Saving first means the stored row already holds the code and name passed on to the
        ' questionnaire.
        UpdateNewClientData()
        Dim frmQuestionnaire As New Questionnaire
        ' The questionnaire is handed this client as btnClient would choose it.
        frmQuestionnaire.lblCode.Text = CustCode.Text
        frmQuestionnaire.lblName.Text = CustName.Text & " " & CustSurname.Text
        ' frmMain has to be an MDI container for this assignment to succeed.
        frmQuestionnaire.MdiParent = frmMain
        frmQuestionnaire.Show()
    End Sub
    ''' <summary>
    ''' Reserves the next client code as the last stored code plus one; for example, a last code of
    ''' 41 gives 42. It shows the code, unlocks the new-client fields and stores a row holding only
    ''' that code.
    ''' </summary>
    Private Sub btnCreateCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateCode.Click
        'Insert a new client_code in the db
        'Retrieve last used code from the Anag table and increment it (auto increment not enabled)
        Dim LastClientCode As Integer = GetLastClientCode()
        ' The Integer sum is turned into text implicitly. Setting it fires CustCode_TextChanged,
        ' which re-checks the questionnaire button.
        CustCode.Text = LastClientCode + 1

        ' The data fields stay disabled until a code exists, so no details can be typed for a
        ' client without a stored row.
        CustName.Enabled = True
        CustSurname.Enabled = True
        CustMail.Enabled = True
        CustMobile.Enabled = True
        CustPhone.Enabled = True
        BaseCrncy.Enabled = True
        ComboCRP.Enabled = True

        'Save the new code in the Db
        Dim NewClients(0) As Customer
        ' Only the code is set. The other string fields keep the structure default of Nothing
        ' until UpdateNewClientData fills them.
        NewClients(0).CustCode = LastClientCode + 1
        ' The code is saved at once, so the row exists before any details are entered.
        SaveListOfNewClients(NewClients)
    End Sub
    ''' <summary>
    ''' Saves the new-client fields without opening the questionnaire. Unlike
    ''' BtnQuestionnaire_Click, it does not require a name or surname.
    ''' </summary>
    Private Sub btnUpdateClient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdateClient.Click
        If CustCode.Text = "" Then
            MsgBox("Si prega di fare click sul pulsante 'Crea nuovo'", vbCritical, "Manca il codice cliente")
            Exit Sub
        End If
        UpdateNewClientData()
    End Sub
    ''' <summary>
    ''' Copies the new-client boxes into a Customer and hands it to UpdateClientInfo, which uses
    ''' CustCode to find the row.
    ''' </summary>
    Private Sub UpdateNewClientData()
        'take info from fields and update the row in the DB
        Dim Updated As Customer
        Updated.CustBaseCrncy = BaseCrncy.Text
        ' CustCode must hold an integer. CInt throws on empty or non-numeric text, so both
        ' callers refuse an empty code first.
        Updated.CustCode = CInt(CustCode.Text.ToString)
        Updated.CustEmail = CustMail.Text.ToString
        Updated.CustMobile = CustMobile.Text.ToString
        Updated.CustName = CustName.Text.ToString
        Updated.CustPhone = CustPhone.Text.ToString
        Updated.CustSurname = CustSurname.Text.ToString
        ' The risk profile is stored as the text the combo shows, not as its index.
        Updated.RiskProfile = ComboCRP.Text
        UpdateClientInfo(Updated)
    End Sub
    ''' <summary>
    ''' The questionnaire button is enabled only while code, name and surname are all non-empty. It
    ''' turns off again as soon as any of them is cleared.
    ''' </summary>
    Private Sub CrpBtnEnabling()
        If CustCode.Text <> "" And CustName.Text <> "" And CustSurname.Text <> "" Then
            BtnQuestionnaire.Enabled = True
        Else
            BtnQuestionnaire.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Each of the three boxes the rule depends on re-runs it on every change, so the button
    ''' follows typing and code creation alike.
    ''' </summary>
    Private Sub CustCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustCode.TextChanged
        CrpBtnEnabling()
    End Sub
    Private Sub CustName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustName.TextChanged
        CrpBtnEnabling()
    End Sub
    Private Sub CustSurname_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustSurname.TextChanged
        CrpBtnEnabling()
    End Sub
    '----------------ManageCurrentCustomer--------------------
    Private Sub BtnEditMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEditMode.Click
        ' Unlocks the Src detail boxes after an OK/Cancel confirmation. SrcCode is not among them,
        ' so the key of the later update stays as loaded.
        Dim msg As String = "Do you want to edit current client's info?"
        ' The MsgBoxResult is stored as a DialogResult. OK and Cancel have the same values in both
        ' enums, so the comparisons with vbOK and vbCancel hold.
        Dim Result As DialogResult = MsgBox(msg, vbOKCancel, "please confirm")
        If Result = vbCancel Then
            Exit Sub
        ElseIf Result = vbOK Then
            SrcEmail.Enabled = True
            SrcMobile.Enabled = True
            SrcFX.Enabled = True
            SrcName.Enabled = True
            SrcPhone.Enabled = True
            SrcProfile.Enabled = True
            SrcSurname.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Whenever the loaded client's code text changes, whether by search, grid click or typing, the
    ''' detail boxes are locked, so edit mode does not carry over to another client.
    ''' </summary>
    Private Sub SrcCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SrcCode.TextChanged
        SrcEmail.Enabled = False
        SrcMobile.Enabled = False
        SrcFX.Enabled = False
        SrcName.Enabled = False
        SrcPhone.Enabled = False
        SrcProfile.Enabled = False
        SrcSurname.Enabled = False
    End Sub
    ''' <summary>
    ''' Builds a Customer from the Src boxes and shows its code, name and surname for confirmation.
    ''' UpdateClientInfo is called only on OK. Cancel leaves the boxes enabled, so the user can keep
    ''' editing.
    ''' </summary>
    Private Sub BtnSaveChanges_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSaveChanges.Click
        If SrcCode.Text = "" Then Exit Sub
        'take info from fields and update the row in the DB
        Dim Updated As Customer
        Updated.CustBaseCrncy = SrcFX.Text.ToString
        ' The update is keyed on SrcCode, which must hold an integer. With no client loaded it
        ' is empty, and the click is ignored above.
        Updated.CustCode = CInt(SrcCode.Text.ToString)
        Updated.CustEmail = SrcEmail.Text.ToString
        Updated.CustMobile = SrcMobile.Text.ToString
        Updated.CustName = SrcName.Text.ToString
        Updated.CustPhone = SrcPhone.Text.ToString
        Updated.CustSurname = SrcSurname.Text.ToString
        Updated.RiskProfile = SrcProfile.Text
        ' vbCr splits the summary into one line per field.
        Dim msg As String = "The following client's details will be updated:" + vbCr
        msg = msg + "Client code: " + CStr(Updated.CustCode) + vbCr
        msg = msg + "Client name: " + CStr(Updated.CustName) + vbCr
        msg = msg + "Client surname: " + CStr(Updated.CustSurname) + vbCr

        ' Nothing is written until the user confirms.
        Dim Result As DialogResult = MsgBox(msg, vbOKCancel, "Please confirm")
        If Result = vbOK Then
            UpdateClientInfo(Updated)
        Else
            MessageBox.Show("Client data have not been changed")
            Exit Sub
        End If

        ' Locked again after a confirmed save, so the next change needs BtnEditMode again.
        SrcEmail.Enabled = False
        SrcMobile.Enabled = False
        SrcFX.Enabled = False
        SrcName.Enabled = False
        SrcPhone.Enabled = False
        SrcProfile.Enabled = False
        SrcSurname.Enabled = False
    End Sub
    ''' <summary>
    ''' Deletes the client shown in the Src boxes after an OK/Cancel confirmation. An empty code
    ''' means no client is loaded, and the click is ignored.
    ''' </summary>
    Private Sub btnDeleteClient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteClient.Click
        If SrcCode.Text = "" Then Exit Sub
        ' The whole record is built from the boxes, though the confirmation shows only code, name
        ' and surname.
        Dim ClientToDelete As Customer
        ClientToDelete.CustBaseCrncy = SrcFX.Text.ToString
        ClientToDelete.CustCode = CInt(SrcCode.Text.ToString)
        ClientToDelete.CustEmail = SrcEmail.Text.ToString
        ClientToDelete.CustMobile = SrcMobile.Text.ToString
        ClientToDelete.CustName = SrcName.Text.ToString
        ClientToDelete.CustPhone = SrcPhone.Text.ToString
        ClientToDelete.CustSurname = SrcSurname.Text.ToString
        ClientToDelete.RiskProfile = SrcProfile.Text
        Dim msg As String = "The following client will be deleted:" + vbCr
        msg = msg + "Client code: " + CStr(ClientToDelete.CustCode) + vbCr
        msg = msg + "Client name: " + CStr(ClientToDelete.CustName) + vbCr
        msg = msg + "Client surname: " + CStr(ClientToDelete.CustSurname) + vbCr

        Dim Result As DialogResult = MsgBox(msg, vbOKCancel, "Please confirm")
        If Result = vbOK Then
            ' The deleted client's data stays visible in the Src boxes afterwards, but locked.
            DeleteClientData(ClientToDelete)
        Else
            ' On cancel the boxes are locked as well, so both outcomes leave the detail view
            ' read-only.
            MessageBox.Show("Deletion aborted")
            SrcEmail.Enabled = False
            SrcMobile.Enabled = False
            SrcFX.Enabled = False
            SrcName.Enabled = False
            SrcPhone.Enabled = False
            SrcProfile.Enabled = False
            SrcSurname.Enabled = False
            Exit Sub
        End If
        SrcEmail.Enabled = False
        SrcMobile.Enabled = False
        SrcFX.Enabled = False
        SrcName.Enabled = False
        SrcPhone.Enabled = False
        SrcProfile.Enabled = False
        SrcSurname.Enabled = False
    End Sub


    '-----------------------cockpit
    Private Sub btnCockpit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCockpit.Click
        'clean fields
        CCname.Text = ""
        ' Every cockpit output is blanked before the code check, so a missing code leaves an empty
        ' cockpit and not the previous client's data.
        CCsurname.Text = ""
        CCcrncy.Text = ""
        CCemail.Text = ""
        CCmobile.Text = ""
        CCphone.Text = ""
        CCprofile.Text = ""
        lblLastCrp.Text = ""
        lblTtlScore.Text = ""
        lblCrpCa.Text = ""
        lblCrpCo.Text = ""
        lblCrpTo.Text = ""
        lblScoreCa.Text = ""
        lblScoreCo.Text = ""
        lblScoreTo.Text = ""
        lblDate.Text = ""
        iGridAnswers.Rows.Clear()
        iGridOld.Rows.Clear()
        'Get info from clientsDB
        If txtCurrentCode.Text = "" Then
            MsgBox("Please, enter a valid client code", vbCritical, "Missing code")
            Exit Sub
        End If
        ' Refresh paints the label at once. The rest of the handler runs on the UI thread and
        ' would otherwise block painting until it ends.
        lblLoading.Visible = True
        lblLoading.Refresh()
        ' Unlike BtnCode_Click, the result is not checked for a missing name, so an unknown code
        ' just fills the boxes with blanks.
        Dim R As Customer = ClientDataByCode(txtCurrentCode.Text)
        CCname.Text = R.CustName
        CCsurname.Text = R.CustSurname
        CCcrncy.Text = R.CustBaseCrncy
        CCemail.Text = R.CustEmail
        CCmobile.Text = R.CustMobile
        CCphone.Text = R.CustPhone
        CCprofile.Text = R.RiskProfile
        'get portfolios
        Dim ptf() As SavedPortfolio = LoadPtfList(CInt(txtCurrentCode.Text))
        iGridPortfolios.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.Office2010Blue
        iGridPortfolios.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Office2007GrayFlat
        iGridPortfolios.BorderColor = Color.DarkGray
        iGridPortfolios.BorderWidth = 1

        ' Rows and columns are rebuilt on each click, so repeated loads never stack rows or
        ' columns. The six columns are name, expected return, volatility, review date, value, and
        ' a cell coloured for suitability.
        iGridPortfolios.Rows.Clear()
        iGridPortfolios.Cols.Clear()
        iGridPortfolios.Cols.Count = 6

        iGridPortfolios.Cols(0).Text = "Portfolio name"
        iGridPortfolios.Cols(1).Text = "1yExpRet"
        iGridPortfolios.Cols(2).Text = "ExpVol"
        iGridPortfolios.Cols(3).Text = "Next review"
        iGridPortfolios.Cols(4).Text = "Last ptf value"
        iGridPortfolios.Cols(5).Text = ""


        iGridPortfolios.Cols(0).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
        iGridPortfolios.Cols(1).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        iGridPortfolios.Cols(2).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        iGridPortfolios.Cols(3).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
        iGridPortfolios.Cols(4).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        iGridPortfolios.Cols(5).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter


        iGridPortfolios.Cols(0).Width = 130
        iGridPortfolios.Cols(1).Width = 65
        iGridPortfolios.Cols(2).Width = 65
        iGridPortfolios.Cols(3).Width = 80
        iGridPortfolios.Cols(4).Width = 100
        iGridPortfolios.Cols(5).Width = 20
        iGridPortfolios.GridLines.Mode = EvteRio.Windows.iGridLib.iGGridLinesMode.Both
        iGridPortfolios.GridLines.Horizontal.Color = Color.Beige
        iGridPortfolios.GridLines.Vertical.Color = Color.Beige

        ' A Nothing list skips the loop, leaving the grid with headers only.
        If Not IsNothing(ptf) Then
            ' Settings are read once and give the file path and name used for every portfolio.
            Dim UsrSettings As UserSettings = GetSavedUserSettings()
            Dim MyRow As EvteRio.Windows.iGridLib.iGRow
            Dim RetTrisBaseCrncyLocal() As ClientPortfolio
            Dim GroupedTris() As AssetAllocation
            Dim PtfRiskSources As RiskSources
            For i As Integer = 0 To ptf.GetUpperBound(0)
                ' For each portfolio: load its positions with the chk_m2m setting, group them into
                ' allocations, work out expected return and volatility against the reference
                ' series chosen in ComboPrevisioni, and test suitability against the client's base
                ' currency.
                RetTrisBaseCrncyLocal = LoadPortfolioComposition(UsrSettings.CptfPath, UsrSettings.CptfFile, ptf(i).PtfName, chk_m2m.Checked)
                GroupedTris = GetGroupedPortfolioTris(RetTrisBaseCrncyLocal, chk_m2m.Checked)
                PtfRiskSources = EvaluateRiskSources(GroupedTris, ptf(i).PtfName, GetSelectedRefReturn())
                Dim Suitable As SuitabilityTest = Suitability(GroupedTris, R.CustBaseCrncy, ptf(i).PtfName, GetSelectedRefReturn())
                MyRow = iGridPortfolios.Rows.Add()
                MyRow.Cells(0).Value = ptf(i).PtfName
                MyRow.Cells(1).Value = PtfRiskSources.Ptf12mExpRet
                ' The percent format scales the value, so 0.0523 is shown as 5.23%.
                MyRow.Cells(1).FormatString = "{0:0.00%}"
                MyRow.Cells(2).Value = PtfRiskSources.Ptf12mExpVol
                MyRow.Cells(2).FormatString = "{0:0.00%}"
                ' The next review falls three months after the LastChange of the first position in
                ' the loaded composition.
                Dim NextReviewDate As Date = DateAdd(DateInterval.Month, 3, DateFromString(RetTrisBaseCrncyLocal(0).LastChange))
                MyRow.Cells(3).Value = FormatDateTime(NextReviewDate, DateFormat.ShortDate)
                ' Counts whole days from today to the review date. The result is negative once the
                ' date has passed; for example, three days overdue gives -3, which falls in the
                ' red band.
                Dim diff As Long = (DateDiff(DateInterval.Day, Today(), NextReviewDate))
                ' The colour follows the days left until the review. Under 5 days, including
                ' reviews already overdue, is red. 5 to 10 days is blue-violet. Over 10 days is
                ' black.
                If diff < 5 Then
                    MyRow.Cells(3).ForeColor = Color.Red
                ElseIf 5 <= diff AndAlso diff <= 10 Then
                    MyRow.Cells(3).ForeColor = Color.BlueViolet
                ElseIf diff > 10 Then
                    MyRow.Cells(3).ForeColor = Color.Black
                End If
                ' The value is the sum of quantity times adjusted last price. For example, 100 ×
                ' 12.5 + 50 × 40 = 3250, shown with no decimals and the client's base currency
                ' appended.
                Dim PtfValue As Double = 0
                For x As Integer = 0 To RetTrisBaseCrncyLocal.GetUpperBound(0)
                    PtfValue += RetTrisBaseCrncyLocal(x).Qty * RetTrisBaseCrncyLocal(x).LastPriceAdj
                Next
                MyRow.Cells(4).Value = FormatNumber(PtfValue, 0) + " " + R.CustBaseCrncy
                ' Green when IsCRPsuitable finds the client's stored risk profile fits this
                ' portfolio's test result, red otherwise.
                If IsCRPsuitable(R.RiskProfile, Suitable) Then
                    MyRow.Cells(5).BackColor = Color.Green
                Else
                    MyRow.Cells(5).BackColor = Color.Red
                End If

            Next
        End If

        ' Each saved questionnaire ID is loaded into a record array of the same length, in the
        ' order the IDs come back.
        Dim questionnairesId() As String = LoadClientSavedQuestionnairesIds(R.CustCode)
        If Not IsNothing(questionnairesId) Then
            Dim records(questionnairesId.GetUpperBound(0)) As QuestionnaireResults
            For j As Integer = 0 To questionnairesId.GetUpperBound(0)
                records(j) = GetSavedQuestionnaireByID(questionnairesId(j))
            Next
            'Sort questionnaires descending
            Dim current_index As Integer = records.GetUpperBound(0)
            Dim temp_index As Integer
            For counter As Integer = 0 To current_index
                temp_index = current_index
                For counter1 As Integer = 1 To temp_index
                    ' Compare is below zero when the earlier slot is older, which is the case that
                    ' must move down.
                    If DateTime.Compare(records(counter1 - 1).UserAnswers.DateStamp, records(counter1).UserAnswers.DateStamp) < 0 Then
                        Dim temp As QuestionnaireResults = records(counter1)
                        records(counter1) = records(counter1 - 1)
                        records(counter1 - 1) = temp
                    End If
                Next
            Next

            ' Rebuilt on every load, like the portfolio grid, so no columns from an earlier client
            ' remain.
            iGridAnswers.Rows.Clear()
            iGridAnswers.Cols.Clear()
            iGridAnswers.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.Office2010Blue
            iGridAnswers.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Office2007GrayThin
            iGridAnswers.GridLines.Horizontal.Color = Color.Beige
            iGridAnswers.GridLines.Vertical.Color = Color.Beige

            iGridAnswers.Cols.Count = 3
            iGridAnswers.Cols(0).ColHdrStyle.BackColor = Color.WhiteSmoke
            iGridAnswers.Cols(0).ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            iGridAnswers.Cols(0).Text = "ID"
            iGridAnswers.Cols(0).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
            ' The string width is converted to Integer implicitly.
            iGridAnswers.Cols(0).Width = "35"
            iGridAnswers.Cols(1).ColHdrStyle.BackColor = Color.WhiteSmoke
            iGridAnswers.Cols(1).ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            iGridAnswers.Cols(1).Text = "Category"
            iGridAnswers.Cols(1).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            iGridAnswers.Cols(1).Width = "85"
            iGridAnswers.Cols(2).ColHdrStyle.BackColor = Color.WhiteSmoke
            iGridAnswers.Cols(2).ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            iGridAnswers.Cols(2).Text = "Answ."
            iGridAnswers.Cols(2).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            iGridAnswers.Cols(2).Width = "50"

            ' Only the newest questionnaire's answers are listed, one row per answer.
            For j As Integer = 0 To records(0).UserAnswers.SetOfAnswers.GetUpperBound(0)
                Dim row As EvteRio.Windows.iGridLib.iGRow = iGridAnswers.Rows.Add
                row.Cells(0).Value = records(0).UserAnswers.SetOfAnswers(j).QuestionId
                row.Cells(0).BackColor = Color.WhiteSmoke
                row.Cells(1).Value = records(0).UserAnswers.SetOfAnswers(j).QuestionCategory
                row.Cells(2).Value = records(0).UserAnswers.SetOfAnswers(j).GivenAnswer
            Next

            ' Each label goes through GetProfileFromCode, so a profile number outside 1 to 7 shows
            ' as blank.
            lblLastCrp.Text = GetProfileFromCode(records(0).FinalRiskProfile)
            ' The total adds the three scores after converting each with CInt. For example, 12, 9
            ' and 15 give 36, and any fractional score is rounded before the sum.
            lblTtlScore.Text = CStr(CInt(records(0).CO_score) + CInt(records(0).RC_score) + CInt(records(0).RT_score))
            ' The Ca, Co and To labels take the RC, CO and RT fields of the record.
            lblCrpCa.Text = GetProfileFromCode(records(0).RC_profile)
            lblCrpCo.Text = GetProfileFromCode(records(0).CO_profile)
            lblCrpTo.Text = GetProfileFromCode(records(0).RT_profile)
            lblScoreCa.Text = CStr(CInt(records(0).RC_score))
            lblScoreCo.Text = CStr(CInt(records(0).CO_score))
            lblScoreTo.Text = CStr(CInt(records(0).RT_score))
            lblDate.Text = FormatDateTime(records(0).UserAnswers.DateStamp, DateFormat.ShortDate)

            ' Older questionnaires, from index 1 on, are listed only when there is more than one.
            ' With a single record, iGridOld stays as cleared at the start.
            If records.GetUpperBound(0) > 0 Then
                iGridOld.Rows.Clear()
                iGridOld.Cols.Clear()
                iGridOld.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.Office2010Blue
                iGridOld.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Office2007GrayThin
                iGridOld.GridLines.Horizontal.Color = Color.Beige
                iGridOld.GridLines.Vertical.Color = Color.Beige

                iGridOld.Cols.Count = 2
                iGridOld.Cols(0).ColHdrStyle.BackColor = Color.WhiteSmoke
                iGridOld.Cols(0).ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
                iGridOld.Cols(0).Text = "Date"
                iGridOld.Cols(0).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
                iGridOld.Cols(0).Width = "80"
                iGridOld.Cols(1).ColHdrStyle.BackColor = Color.WhiteSmoke
                iGridOld.Cols(1).ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
                iGridOld.Cols(1).Text = "Risk Profile"
                iGridOld.Cols(1).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
                iGridOld.Cols(1).Width = "100"

                ' Index 0 is left out because it is the newest record, already shown in detail
                ' above.
                For j As Integer = 1 To records.GetUpperBound(0)
                    Dim row As EvteRio.Windows.iGridLib.iGRow = iGridOld.Rows.Add
                    row.Cells(0).Value = FormatDateTime(records(j).UserAnswers.DateStamp, DateFormat.ShortDate)
                    row.Cells(1).Value = GetProfileFromCode(records(j).FinalRiskProfile)
                Next
            End If
        End If
        ' Only reached on a normal finish. The early exit for a missing code happens before the
        ' label is shown.
        lblLoading.Visible = False
    End Sub
    ''' <summary>
    ''' Maps the ComboPrevisioni index to the reference-return key passed to EvaluateRiskSources and
    ''' Suitability.
    ''' </summary>
    Private Function GetSelectedRefReturn() As String
        Dim result As String = "NSF"
        ' Indexes 0 to 4 each pick their own key. No selection (-1) or any other index keeps the
        ' starting value, which is the same key as index 4.
        If ComboPrevisioni.SelectedIndex = 0 Then
            result = "QLYS"
        End If
        If ComboPrevisioni.SelectedIndex = 1 Then
            result = "QLYSadj"
        End If
        If ComboPrevisioni.SelectedIndex = 2 Then
            result = "LT"
        End If
        If ComboPrevisioni.SelectedIndex = 3 Then
            result = "LTadj"
        End If
        If ComboPrevisioni.SelectedIndex = 4 Then
            result = "NSF"
        End If
        Return result
    End Function
    ''' <summary>
    ''' Turns a stored profile number into its display label. Any number outside 1 to 7, including
    ''' 0, gives an empty string.
    ''' </summary>
    Public Function GetProfileFromCode(ByVal Pcode As Integer) As String
        Dim profile As String = ""
        'Risk profile: 1=very low; 2=low; 3=low/med; 4=med; 5=med/high; 6=high; 7=very high
        Select Case Pcode
            Case 1
                profile = "P1 - very low risk"
            Case 2
                profile = "P2 - low risk"
            Case 3
                profile = "P3 - low/medium risk"
            Case 4
                profile = "P4 - medium risk"
            Case 5
                profile = "P5 - medium/high risk"
            Case 6
                profile = "P6 - high risk"
            Case 7
                profile = "P7 - very high risk"
        End Select
        ' Callers put this straight into labels and grid cells, so an unknown code shows as a
        ' blank field and not as an error.
        Return profile
    End Function
End Class
