' Handles the holdings grid and the single-value input boxes on the portfolio analyser form. A
' click on a button column in a grid row removes the holding, unlocks its reference market, or
' recalculates its beta from a regression. An edit to a holding's cross rate, price or beta is
' checked and then reprices the AdjPrice and Exposure cells. In those cells an asset-currency
' price is divided by the FX rate, and pence quotes are scaled. The text boxes rewrite their
' contents as clean numbers when they lose focus, and some then call the Update…Amounts routines.
' The fund currency box fetches an FX rate and refreshes the fund amounts.
Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    Private Sub iGholdings_CellClick(sender As Object, e As EvteRio.Windows.iGridLib.iGCellClickEventArgs) Handles iGholdings.CellClick
        ' Test for EmptyCell or HeaderCell
        If IsNothing(iGholdings.CurCell) Then Exit Sub
        Dim colKey As String = iGholdings.CurCell.ColKey
        Dim RowID As Integer = iGholdings.CurRow.Index

        ' BUTTON => Delete a portfolio holding
        If colKey = "Remove" Then
            Dim msg As String
            Dim response As DialogResult
            ' The asset name shown in the prompt is read from the row that was clicked.
            msg = iGholdings.Cells(RowID, "AssetName").Value
            msg = "Rimuovere " & msg & " dalla lista?"
            response = MsgBox(msg, MsgBoxStyle.OkCancel, "Si prega di confermare")
            If response = DialogResult.OK Then
                iGholdings.Rows.RemoveAt(RowID)
            End If
            ' After a removal, the next row moves up into index RowID. The bound check skips
            ' selection when the last row was removed: for example, RowID 4 in a five-row grid
            ' leaves indices 0 to 3. If the user cancelled, the same row still exists and its name
            ' cell is selected again.
            If RowID < iGholdings.Rows.Count Then
                iGholdings.Cells(RowID, "AssetName").Selected = True
            End If
        End If

        ' BUTTON => Change the reference market
        If colKey = "EditMkt" Then
            Dim msg As String
            Dim response As DialogResult
            msg = iGholdings.Cells(RowID, "AssetName").Value
            msg = "Cambiare il mercato di riferimento per " & Chr(13) & msg & " ?"
            response = MsgBox(msg, MsgBoxStyle.OkCancel, "Please confirm")
            If response = DialogResult.OK Then
                ' Making the RefMkt cell selectable is what allows the user to pick a new
                ' reference market in it. Nothing else in the row changes until they do.
                iGholdings.Cells(RowID, "RefMkt").Selectable = EvteRio.Windows.iGridLib.iGBool.True
                MsgBox("Ora è possibile cambiare il mercato di riferimento", MsgBoxStyle.Information, "Modifica possibile")
            End If
            ' The name cell is selected whatever the answer, which moves the current cell off the
            ' button column.
            iGholdings.Cells(RowID, "AssetName").Selected = True
        End If

        ' BUTTON => Refresh single-stock BETA
        If colKey = "RefreshBeta" Then
            ' Beta is recalculated only when Type is exactly "Single stock". Any other type gets
            ' an error box, and the handler exits before asking for confirmation.
            If iGholdings.Cells(RowID, "Type").Value <> "Single stock" Then
                MsgBox("Funzione disponibile solo per posizioni su singole azioni", MsgBoxStyle.Critical, "Funzione non disponibile")
                iGholdings.Cells(RowID, "AssetName").Selected = True
                Exit Sub
            End If
            Dim msg As String
            Dim response As DialogResult
            msg = iGholdings.Cells(RowID, "AssetName").Value
            msg = "Ricalcolo del Beta per " & iGholdings.Cells(RowID, "AssetName").Value & "?"
            response = MsgBox(msg, MsgBoxStyle.OkCancel, "Please confirm")
            If response = DialogResult.OK Then
                Dim RegResults As PublicStructures.CandidateBenchmark
                Dim RefMktCode As String
                Dim ISIN As String = iGholdings.Cells(RowID, "ID").Value
                ' The RefMkt cell holds a market's display text, and GetMktCode turns it into the
                ' code passed to GetRegressionResults together with the ID cell.
                RefMktCode = PublicFunctions.GetMktCode(iGholdings.Cells(RowID, "RefMkt").Value)

                ' The placeholder is painted at once by Refresh, so it stays visible while
                ' GetRegressionResults runs on the UI thread.
                iGholdings.Cells(RowID, "Beta").Value = "attendi..."
                iGholdings.Refresh()
                RegResults = GetRegressionResults(RefMktCode, ISIN)
                ' Only the adjusted beta of the regression result is kept, written with five
                ' decimals.
                iGholdings.Cells(RowID, "Beta").Value = FormatNumber(RegResults.AdjBeta, 5)

                ' Fix exposure
                Dim LastPrice As String = iGholdings.Cells(e.RowIndex, "LastPrice").Value
                ' Exposure is rebuilt with the new beta. It is quantity × (last price ÷ FX) ×
                ' beta, for example 200 × (110 ÷ 1.1) × 1.2 = 24000.00, followed by the portfolio
                ' currency code. These reads use e.RowIndex from the click event.
                Dim CrossRate As Double
                Dim ValueInFundCrncy As Double
                Dim ValueInPtfCrncy As Double
                Dim qty As Double = iGholdings.Cells(e.RowIndex, "Qty").Value
                ' Beta is read back from the cell just written, so the five-decimal value is the
                ' one that enters the exposure.
                Dim Beta As Double = iGholdings.Cells(e.RowIndex, "Beta").Value
                ' The last-price text passes through CleanNonNumeric and then FixDecimalPoint
                ' before CDbl. CDbl throws if the resulting text is not a number.
                LastPrice = PublicFunctions.CleanNonNumeric(LastPrice)
                LastPrice = PublicFunctions.FixDecimalPoint(LastPrice)
                ValueInFundCrncy = CDbl(LastPrice)
                CrossRate = PublicFunctions.FixDecimalPoint(iGholdings.Cells(e.RowIndex, "FX").Value)
                ValueInPtfCrncy = ValueInFundCrncy / CrossRate
                ' Prices quoted in GBp are divided by a further 100. For example, 250 ÷ 0.85 =
                ' 294.1176, which becomes 2.9412 in the portfolio currency.
                If iGholdings.Cells(e.RowIndex, "Crncy").Value = "GBp" Then
                    ValueInPtfCrncy = ValueInPtfCrncy / 100
                End If
                iGholdings.Cells(e.RowIndex, "Exposure").Value = FormatNumber(qty * ValueInPtfCrncy * Beta, 2) & " " & PtfCrncy.Text


            Else
                ' When the user cancels, the beta is left untouched and the name cell takes the
                ' selection.
                iGholdings.Cells(RowID, "AssetName").Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Supplies tooltip text on demand for the button and editable columns of the holdings grid.
    ''' </summary>
    Private Sub iGholdings_RequestCellToolTipText(sender As Object, e As EvteRio.Windows.iGridLib.iGRequestCellToolTipTextEventArgs) Handles iGholdings.RequestCellToolTipText
        ' Columns are tested by position, not key, so these indices must follow the grid's column
        ' order. Column 0 gets the remove text, which names the row's asset.
        If e.ColIndex = 0 Then
            e.Text = "Rimuovere " & iGholdings.Cells(e.RowIndex, "AssetName").Value
        End If

        If e.ColIndex = 5 Then
            e.Text = "Tasso di cambio fra valuta del portafoglio e valuta dell'asset"
        End If

        If e.ColIndex = 6 Then
            e.Text = "Per cambiare la quantità occorre cancellare la posizione e inserirne una nuova"
        End If

        If e.ColIndex = 10 Then
            e.Text = "Cambiare il mercato di riferimento"
        End If

        If e.ColIndex = 12 Then
            ' The column 12 tooltip follows the same "Single stock" test that the beta refresh in
            ' CellClick applies.
            If iGholdings.Cells(e.RowIndex, "Type").Value = "Single stock" Then
                e.Text = "Ricalcolo del Beta per " & iGholdings.Cells(e.RowIndex, "AssetName").Value
            Else
                e.Text = "Disponibile solo per posizioni su singole azioni"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs before an edited cell is committed. Setting e.NewValue to the cell's current value
    ''' rejects the edit, while a valid edit also rewrites the row's AdjPrice and Exposure cells.
    ''' </summary>
    Private Sub iGholdings_BeforeCommitEdit(sender As Object, e As EvteRio.Windows.iGridLib.iGBeforeCommitEditEventArgs) Handles iGholdings.BeforeCommitEdit
        ' Crncy is used only as a text buffer for the numbers being parsed, not for a currency
        ' code.
        Dim Crncy As String
        Dim CrossRate As Double
        Dim LastPrice As Double
        Dim PMprice As Double
        Dim qty As Double
        Dim Beta As Double
        ' Edited: cross rate
        If e.ColIndex = 5 Then
            ' Column 5 is the FX cross rate between the portfolio and asset currencies. The typed
            ' text is cleaned and given a standard decimal mark before the IsNumeric check.
            Crncy = e.NewText
            Crncy = PublicFunctions.CleanNonNumeric(Crncy)
            Crncy = PublicFunctions.FixDecimalPoint(Crncy)
            ' Text that is not numeric is refused: the old value is committed again, and AdjPrice
            ' and Exposure stay as they were.
            If Not IsNumeric(Crncy) Then
                e.NewValue = iGholdings.Cells(e.RowIndex, e.ColIndex).Value
                Exit Sub
            End If
            ' The committed rate is the formatted string with eight decimals, and that same string
            ' is converted with CDbl below.
            e.NewValue = FormatNumber(Crncy, 8)
            ' Recalc 'adjusted price'
            Crncy = iGholdings.Cells(e.RowIndex, "LastPrice").Value
            Crncy = PublicFunctions.CleanNonNumeric(Crncy)
            Crncy = PublicFunctions.FixDecimalPoint(Crncy)
            CrossRate = e.NewValue
            ' AdjPrice is the last price divided by the new rate, for example 110 ÷ 1.1 =
            ' 100.0000. GBp prices are then divided by 100.
            PMprice = CDbl(Crncy) / CDbl(e.NewValue)
            If iGholdings.Cells(e.RowIndex, "Crncy").Value = "GBp" Then
                PMprice = PMprice / 100
            End If
            iGholdings.Cells(e.RowIndex, "AdjPrice").Value = FormatNumber(PMprice, 4) & " " & PtfCrncy.Text
            ' Recalc the Exposure in PtfCrncy
            qty = iGholdings.Cells(e.RowIndex, "Qty").Value
            ' Bond quantities are divided by 100. For example, quantity 10000 at 98 with FX 1 and
            ' beta 0.3 gives 100 × 98 × 0.3 = 2940.00.
            If iGholdings.Cells(e.RowIndex, "Type").Value = "Bond" Then qty = qty / 100
            Beta = iGholdings.Cells(e.RowIndex, "Beta").Value
            iGholdings.Cells(e.RowIndex, "Exposure").Value = FormatNumber(qty * PMprice * Beta, 2) & " " & PtfCrncy.Text
        End If
        ' Edited: purchase price
        If e.ColIndex = 7 Then
            ' Column 7 takes a new price in the asset currency, and it is checked and cleaned the
            ' same way as the FX edit.
            Crncy = e.NewText
            Crncy = PublicFunctions.CleanNonNumeric(Crncy)
            Crncy = PublicFunctions.FixDecimalPoint(Crncy)
            If Not IsNumeric(Crncy) Then
                e.NewValue = iGholdings.Cells(e.RowIndex, e.ColIndex).Value
                Exit Sub
            End If
            CrossRate = PublicFunctions.FixDecimalPoint(iGholdings.Cells(e.RowIndex, "FX").Value)
            ' AdjPrice here comes from the typed price, not the LastPrice cell: it is that price
            ' divided by the row's FX, and by 100 more for GBp.
            PMprice = CDbl(Crncy) / CrossRate
            If iGholdings.Cells(e.RowIndex, "Crncy").Value = "GBp" Then
                PMprice = PMprice / 100
            End If
            ' The edited cell keeps the price in the asset currency with that currency's code
            ' appended, while AdjPrice shows the portfolio currency.
            e.NewValue = FormatNumber(Crncy, 4) & " " & iGholdings.Cells(e.RowIndex, "Crncy").Value
            iGholdings.Cells(e.RowIndex, "AdjPrice").Value = FormatNumber(PMprice, 4) & " " & PtfCrncy.Text
            ' Recalc the Exposure in PtfCrncy
            qty = iGholdings.Cells(e.RowIndex, "Qty").Value
            If iGholdings.Cells(e.RowIndex, "Type").Value = "Bond" Then qty = qty / 100
            Beta = iGholdings.Cells(e.RowIndex, "Beta").Value
            iGholdings.Cells(e.RowIndex, "Exposure").Value = FormatNumber(qty * PMprice * Beta, 2) & " " & PtfCrncy.Text
        End If
        ' Edited: OverrideBeta
        If e.ColIndex = 11 Then
            ' Column 11 is a beta override. Exposure is rebuilt from the LastPrice cell, the FX
            ' cell and the typed beta, and the beta itself is stored by the normal commit.
            Crncy = iGholdings.Cells(e.RowIndex, "LastPrice").Value
            Crncy = PublicFunctions.CleanNonNumeric(Crncy)
            Crncy = PublicFunctions.FixDecimalPoint(Crncy)
            LastPrice = CDbl(Crncy)
            qty = iGholdings.Cells(e.RowIndex, "Qty").Value
            If iGholdings.Cells(e.RowIndex, "Type").Value = "Bond" Then qty = qty / 100
            ' Only the decimal mark is normalised here, so text that is not a plain number
            ' is refused and the cell keeps its old value.
            If Not IsNumeric(PublicFunctions.FixDecimalPoint(e.NewText)) Then
                e.NewValue = iGholdings.Cells(e.RowIndex, e.ColIndex).Value
                Exit Sub
            End If
            Beta = CDbl(PublicFunctions.FixDecimalPoint(e.NewText))
            ' For GBp rows, the last price divided by FX is divided again by 100, matching the
            ' other two edit branches.
            CrossRate = CDbl(PublicFunctions.FixDecimalPoint(iGholdings.Cells(e.RowIndex, "FX").Value))
            PMprice = LastPrice / CrossRate
            If iGholdings.Cells(e.RowIndex, "Crncy").Value = "GBp" Then
                PMprice = PMprice / 100
            End If
            ' Recalc the Exposure in PtfCrncy
            iGholdings.Cells(e.RowIndex, "Exposure").Value = FormatNumber(qty * PMprice * Beta, 2) & " " & PtfCrncy.Text
        End If

    End Sub

    ''' <summary>
    ''' When a box loses focus, its text is cleaned and given a standard decimal mark. If it is
    ''' still not numeric, a message is shown and the typed text is left as it was. Otherwise the
    ''' box takes the cleaned text and the ETP amounts are recomputed. e.Cancel is never set, so
    ''' focus moves on in both cases.
    ''' </summary>
    Private Sub EtpUnits_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles EtpUnits.Validating
        Dim Units As String
        Units = EtpUnits.Text
        Units = PublicFunctions.CleanNonNumeric(Units)
        Units = PublicFunctions.FixDecimalPoint(Units)
        If IsNumeric(Units) = False Then
            MsgBox("Inserire una quantità valida", MsgBoxStyle.Information)
            Exit Sub
        Else
            EtpUnits.Text = Units
            UpdateEtpAmounts()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for the ETP price box, which also triggers UpdateEtpAmounts once accepted.
    ''' </summary>
    Private Sub txtEtpPrice_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtEtpPrice.Validating
        Dim Price As String
        Price = txtEtpPrice.Text
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un prezzo valido", MsgBoxStyle.Information)
            Exit Sub
        Else
            txtEtpPrice.Text = Price
            UpdateEtpAmounts()
        End If

    End Sub

    ''' <summary>
    ''' An accepted share count replaces the box text and recomputes the equity amounts through
    ''' UpdateEqtyAmounts.
    ''' </summary>
    Private Sub NumOfShares_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles NumOfShares.Validating
        Dim Units As String
        Units = NumOfShares.Text
        Units = PublicFunctions.CleanNonNumeric(Units)
        Units = PublicFunctions.FixDecimalPoint(Units)
        If IsNumeric(Units) = False Then
            MsgBox("Inserire una quantità valida", MsgBoxStyle.Information)
            Exit Sub
        Else
            NumOfShares.Text = Units
            UpdateEqtyAmounts()
        End If
    End Sub

    ''' <summary>
    ''' The last price and cross rate boxes are only normalised. No amounts are recomputed from this
    ''' handler.
    ''' </summary>
    Private Sub lblLastPrice_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles lblLastPrice.Validating
        Dim Price As String
        Price = lblLastPrice.Text
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un prezzo valido", MsgBoxStyle.Information)
            Exit Sub
        Else
            lblLastPrice.Text = Price
        End If
    End Sub

    Private Sub lblCrossRate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles lblCrossRate.Validating
        Dim Price As String
        Price = lblCrossRate.Text
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un cambio valido", MsgBoxStyle.Information)
            Exit Sub
        Else
            lblCrossRate.Text = Price
        End If
    End Sub

    ''' <summary>
    ''' The bond price, bond beta, notional and beta boxes below follow the same clean-and-check
    ''' pattern, without a recompute call.
    ''' </summary>
    Private Sub txtBondPrice_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtBondPrice.Validating
        Dim Price As String
        Price = txtBondPrice.Text
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un prezzo valido", MsgBoxStyle.Information)
            Exit Sub
        Else
            txtBondPrice.Text = Price
        End If
    End Sub

    Private Sub txtBondBeta_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtBondBeta.Validating
        Dim Price As String
        Price = txtBondBeta.Text
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un numero valido", MsgBoxStyle.Information)
            Exit Sub
        Else
            txtBondBeta.Text = Price
        End If
    End Sub

    Private Sub txtNotional_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNotional.Validating
        Dim Price As String
        Price = txtNotional.Text
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un numero valido", MsgBoxStyle.Information)
            Exit Sub
        Else
            txtNotional.Text = Price
        End If
    End Sub

    Private Sub txtManualBeta2_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtManualBeta2.Validating
        Dim Price As String
        Price = txtManualBeta2.Text
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un numero valido", MsgBoxStyle.Information)
            Exit Sub
        Else
            txtManualBeta2.Text = Price
        End If
    End Sub

    Private Sub txtStockBeta_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtStockBeta.Validating
        Dim Price As String
        Price = txtStockBeta.Text
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un numero valido", MsgBoxStyle.Information)
            Exit Sub
        Else
            txtStockBeta.Text = Price
        End If
    End Sub

    ''' <summary>
    ''' For the fund price and units boxes, rewriting Text here raises their TextChanged handlers,
    ''' which recompute the fund amounts.
    ''' </summary>
    Private Sub txtFndPrice_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtFndPrice.Validating
        Dim Price As String
        Price = txtFndPrice.Text
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un numero valido", MsgBoxStyle.Information)
            Exit Sub
        Else
            txtFndPrice.Text = Price
        End If
    End Sub

    Private Sub fndUnits_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles fndUnits.Validating
        Dim Price As String
        Price = fndUnits.Text
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un numero valido", MsgBoxStyle.Information)
            Exit Sub
        Else
            fndUnits.Text = Price
        End If
    End Sub

    Private Sub txtManualBeta_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Dim Price As String
        Price = PublicFunctions.CleanNonNumeric(Price)
        Price = PublicFunctions.FixDecimalPoint(Price)
        If IsNumeric(Price) = False Then
            MsgBox("Inserire un numero valido", MsgBoxStyle.Information)
            Exit Sub
        Else
        End If
    End Sub

    ''' <summary>
    ''' Fund amounts are recomputed on every change to the units text, including each keystroke and
    ''' the rewrite done by its Validating handler.
    ''' </summary>
    Private Sub fndUnits_TextChanged(sender As Object, e As System.EventArgs) Handles fndUnits.TextChanged
        UpdateFndAmounts()
    End Sub

    Private Sub txtFndPrice_TextChanged(sender As Object, e As System.EventArgs) Handles txtFndPrice.TextChanged
        UpdateFndAmounts()
    End Sub

    ''' <summary>
    ''' Fetches the rate between the portfolio currency and the fund currency, then shows it in
    ''' lblFndFx and recomputes the fund amounts.
    ''' </summary>
    Private Sub UpdateFndFx()
        ' Only a three-character currency text triggers a lookup, so partial typing does not start
        ' one.
        If Len(lblFndCrncy.Text) = 3 Then
            ' A red waiting caption is shown and lblFndFx is hidden, and both are repainted at
            ' once because the rate lookup that follows blocks the UI thread.
            Label81.Text = "attendere"
            Label81.ForeColor = Color.Red
            lblFndFx.Visible = False
            lblFndFx.Refresh()
            Label81.Refresh()
            ' EUR_FX_CrossRate receives the portfolio currency first and the fund currency second,
            ' and the result is shown with four decimals.
            lblFndFx.Text = FormatNumber(YahooFunctions.EUR_FX_CrossRate(PtfCrncy.Text, lblFndCrncy.Text), 4)
            Label81.Text = "Fx"
            Label81.ForeColor = Color.Black
            lblFndFx.Visible = True
            lblFndFx.Refresh()
            Label81.Refresh()
            ' The fund amounts are recomputed only after lblFndFx holds the new rate.
            UpdateFndAmounts()
        End If
    End Sub

    ''' <summary>
    ''' UpdateFndFx already ends by calling UpdateFndAmounts, so a valid currency change computes
    ''' the fund amounts twice.
    ''' </summary>
    Private Sub lblFndCrncy_TextChanged(sender As Object, e As System.EventArgs) Handles lblFndCrncy.TextChanged
        If Len(lblFndCrncy.Text) = 3 Then
            UpdateFndFx()
            UpdateFndAmounts()
        End If
    End Sub

    ''' <summary>
    ''' Returns a new drop-down list of reference-market names on each call. Items appear in the
    ''' order they are added, and the item text is the value a cell receives when an item is chosen.
    ''' </summary>
    Private Function BuildMktsList() As EvteRio.Windows.iGridLib.iGDropDownList
        Dim lst As New EvteRio.Windows.iGridLib.iGDropDownList

        lst.Items.Add("Equity EU - Large cap")
        lst.Items.Add("Equity EU - Mid cap")
        lst.Items.Add("Equity EU - Austria")
        lst.Items.Add("Equity EU - Belgium")
        lst.Items.Add("Equity EU - Denmark")
        lst.Items.Add("Equity EU - France")
        lst.Items.Add("Equity EU - Germany")
        lst.Items.Add("Equity EU - Italy")
        lst.Items.Add("Equity EU - Netherland")
        lst.Items.Add("Equity EU - Norway")
        lst.Items.Add("Equity EU - Spain")
        lst.Items.Add("Equity EU - Sweden")
        lst.Items.Add("Equity EU - Swizerland")
        lst.Items.Add("Equity EU - UK")
        lst.Items.Add("Equity EUR - Automobiles & Parts")
        lst.Items.Add("Equity EUR - Banks")
        lst.Items.Add("Equity EUR - Basic Resources")
        lst.Items.Add("Equity EUR - Chemicals")
        lst.Items.Add("Equity EUR - Construction and Materials")
        lst.Items.Add("Equity EUR - Financial Services")
        lst.Items.Add("Equity EUR - Food and Bev")
        lst.Items.Add("Equity EUR - Health Care")
        lst.Items.Add("Equity EUR - Industrial Goods and Serv")
        lst.Items.Add("Equity EUR - Insurance")
        lst.Items.Add("Equity EUR - Media")
        lst.Items.Add("Equity EUR - Oil and Gas")
        lst.Items.Add("Equity EUR - Pers. And Houshold Goods")
        lst.Items.Add("Equity EUR - Retail")
        lst.Items.Add("Equity EUR - Technology")
        lst.Items.Add("Equity EUR - Telecom")
        lst.Items.Add("Equity EUR - Travel and Leisure")
        lst.Items.Add("Equity EUR - Utilities")
        lst.Items.Add("Equity - Canada")
        lst.Items.Add("Equity USA - Large cap")
        lst.Items.Add("Equity USA - Mid cap")
        lst.Items.Add("Equity USA - Small cap")
        lst.Items.Add("Equity USA - Consumer")
        lst.Items.Add("Equity USA - Financial Services")
        lst.Items.Add("Equity USA - Health/Biotechnology")
        lst.Items.Add("Equity USA - Industrials")
        lst.Items.Add("Equity USA - Technology")
        lst.Items.Add("Equity USA - Utilities")
        lst.Items.Add("Real Estate - Global")
        lst.Items.Add("Real Estate - EuroZone")
        lst.Items.Add("Real Estate - USA")
        lst.Items.Add("Real Estate - Asia")
        lst.Items.Add("Real Estate - UK")
        lst.Items.Add("EUR Money Market")
        lst.Items.Add("AUD Money Market")
        lst.Items.Add("CAD Money Market")
        lst.Items.Add("CHF Money Market")
        lst.Items.Add("GBP Money Market")
        lst.Items.Add("SEK Money Market")
        lst.Items.Add("USD Money Market")
        lst.Items.Add("Commodities - All")
        lst.Items.Add("Commodities - Energy")
        lst.Items.Add("Commodities - Precious Metals")
        lst.Items.Add("Commodities - Industrial Metals")
        lst.Items.Add("Commodities - Agriculture")
        lst.Items.Add("Commodities - Livestock")
        lst.Items.Add("Bond EUR - Global")
        lst.Items.Add("Bond EUR - Corporates")
        lst.Items.Add("Bond EUR - High Yield")
        lst.Items.Add("Bond USD - High Yield")
        lst.Items.Add("Bond - Emerging Markets")
        lst.Items.Add("Bond EUR - Gov. 1-5")
        lst.Items.Add("Bond EUR - Gov 1-3")
        lst.Items.Add("Bond EUR - Gov 3-5")
        lst.Items.Add("Bond EUR - Gov. 5-10")
        lst.Items.Add("Bond EUR - Gov 5-7")
        lst.Items.Add("Bond EUR - Gov 7-10")
        lst.Items.Add("Bond EUR - Gov >10")
        lst.Items.Add("Bond EUR - corporate AAA 1-3")
        lst.Items.Add("Bond EUR - corporate AAA 3-5")
        lst.Items.Add("Bond EUR - corporate AAA 5-7")
        lst.Items.Add("Bond EUR - corporate AAA 7-10")
        lst.Items.Add("Bond EUR - corporate AA 1-3")
        lst.Items.Add("Bond EUR - corporate AA 3-5")
        lst.Items.Add("Bond EUR - corporate AA 5-7")
        lst.Items.Add("Bond EUR - corporate AA 7-10")
        lst.Items.Add("Bond EUR - corporate A 1-3")
        lst.Items.Add("Bond EUR - corporate A 3-5")
        lst.Items.Add("Bond EUR - corporate A 5-7")
        lst.Items.Add("Bond EUR - corporate A 7-10")
        lst.Items.Add("Bond EUR - corporate BBB 1-3")
        lst.Items.Add("Bond EUR - corporate BBB 3-5")
        lst.Items.Add("Bond EUR - corporate BBB 5-7")
        lst.Items.Add("Bond EUR - corporate BBB 7-10")
        lst.Items.Add("Bond EUR - Convertibles")
        lst.Items.Add("Bond USD - Gov. 1-3")
        lst.Items.Add("Bond USD - Gov. 7-10")
        lst.Items.Add("Bond USD - Corporates")
        lst.Items.Add("Bond USD - Convertibles")
        lst.Items.Add("Bond USD - Gov. 3-7")
        lst.Items.Add("Bond GBP - Corp 1-3")
        lst.Items.Add("Bond GBP - Corp 3-5")
        lst.Items.Add("Bond GBP - Corp 5-7")
        lst.Items.Add("Bond GBP - Corp 7-10")
        lst.Items.Add("Equity Asia Pacific ex Japan")
        lst.Items.Add("Equity Asia - Japan")
        lst.Items.Add("Equity Asia - Australia")
        lst.Items.Add("Equity Asia - Hong Kong")
        lst.Items.Add("Equity Asia - Singapore")
        lst.Items.Add("Equity Em. Mkts - Global")
        lst.Items.Add("Equity Em. Mkts - Eastern Europe")
        lst.Items.Add("Equity Em. Mkts - Middle East")
        lst.Items.Add("Equity Em. Mkts - Latin America")
        lst.Items.Add("Equity Em. Mkts - Brazil")
        lst.Items.Add("Equity Em. Mkts - China")
        lst.Items.Add("Equity Em. Mkts - India")
        lst.Items.Add("Equity Em. Mkts - Korea")
        lst.Items.Add("Equity Em. Mkts - Russia")
        lst.Items.Add("Equity Em. Mkts - South Africa")
        lst.Items.Add("Equity Em. Mkts - Taiwan")
        lst.Items.Add("Equity Em. Mkts - Thailand")
        lst.Items.Add("Equity Em. Mkts - Turkey")
        lst.Items.Add("Private Equity")
        lst.Items.Add("Equity Global - Cons. Discret.")
        lst.Items.Add("Equity Global - Consumer Staples")
        lst.Items.Add("Equity Global - Energy")
        lst.Items.Add("Equity Global - Financial")
        lst.Items.Add("Equity Global - Helathcare")
        lst.Items.Add("Equity Global - Industrial Goods")
        lst.Items.Add("Equity Global - Infrastructure")
        lst.Items.Add("Equity Global - Technology")
        lst.Items.Add("Equity Global - Telecom")
        lst.Items.Add("Equity Global - Utilities")
        lst.Items.Add("Equity Global World Index")
        lst.Items.Add("Equity Theme - Ageing Population")
        lst.Items.Add("Equity Theme - AI, Robotics")
        lst.Items.Add("Equity Theme - Clean Energy")
        lst.Items.Add("Equity Theme - Digital Security")
        lst.Items.Add("Equity Theme - Healthcare Innovation")
        lst.Items.Add("Equity Theme - Smart Mobility")
        lst.Items.Add("Equity Theme - Water")

        Return lst
    End Function
End Class
