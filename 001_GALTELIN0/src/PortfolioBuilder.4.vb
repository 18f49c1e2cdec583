' Form code that builds a client portfolio: rows picked in the iGridWeights candidate grid are
' checked, priced in the portfolio currency and appended to GridHoldings, which holds the
' portfolio that is saved and printed. AddHoldingToGrid converts a candidate row into a
' PortfolioHolding, AddFundEtp writes it into twelve fixed GridHoldings columns, and
' GetHoldingFromGrid reads those same columns back, so the three must keep the same column order
' and text formats. The currency selected in CbPtfCrncy, which a client click can set, decides the
' FX rate for every later addition. The remaining handlers drive filtering, deletion, saving,
' printing and preference files.
Imports System.Drawing.Printing

Partial Public Class PortfolioBuilder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows with a non-numeric or zero Qty, a blank Id or a non-numeric Beta return silently
    ''' without a message, which lets btnAddAll pass every row and keep only the complete ones.
    ''' </summary>
    Private Sub AddHoldingToGrid(ByVal RowIndex As Integer)
        Dim tmpHolding As PublicStructures.PortfolioHolding
        Dim activeName As String
        Dim strMessage As String

        If IsNumeric(iGridWeights.Cells(RowIndex, "Qty").Text) = True Then
            If iGridWeights.Cells(RowIndex, "Qty").Text = 0 Then Exit Sub
        Else
            Exit Sub
        End If
        If Not iGridWeights.Cells(RowIndex, "Id").Text = "" Then
            ' Nothing to add
        Else
            Exit Sub
        End If

        If IsNumeric(iGridWeights.Cells(RowIndex, "Beta").Text) = True Then
            ' Nothing to add
        Else
            Exit Sub
        End If
        tmpHolding.AssetType = iGridWeights.Cells(RowIndex, "Type").Text
        tmpHolding.AssetID = UCase(iGridWeights.Cells(RowIndex, "Id").Text)
        tmpHolding.AssetName = iGridWeights.Cells(RowIndex, "Name").Text
        tmpHolding.AssetCrncy = iGridWeights.Cells(RowIndex, "Crncy").Text
        tmpHolding.Beta = iGridWeights.Cells(RowIndex, "Beta").Text
        ' The cross rate depends on the portfolio currency selected at the moment of adding, so a
        ' holding keeps the rate it was added with.
        tmpHolding.FxCrossRate = YahooFunctions.EUR_FX_CrossRate(CbPtfCrncy.SelectedItem, tmpHolding.AssetCrncy)
        tmpHolding.LastPrice = iGridWeights.Cells(RowIndex, "PxLast").Text

        ' Example: PxLast 250 with cross rate 1.25 gives 200 in portfolio currency. A GBp quote is
        ' divided by a further 100, giving 2.
        tmpHolding.LastPriceAdj = tmpHolding.LastPrice / tmpHolding.FxCrossRate
        If tmpHolding.AssetCrncy = "GBp" Then
            tmpHolding.LastPriceAdj = tmpHolding.LastPriceAdj / 100
        End If
        tmpHolding.PtfCrncy = CbPtfCrncy.SelectedItem
        tmpHolding.Qty = iGridWeights.Cells(RowIndex, "Qty").Text
        tmpHolding.RefMarket = iGridWeights.Cells(RowIndex, "MktName").Text
        ' Exposure is quantity times adjusted price times beta. For example, 100 units at 2.00
        ' with beta 0.8 gives 160 in portfolio currency.
        tmpHolding.RefMktAdjExposure = tmpHolding.Qty * tmpHolding.LastPriceAdj * tmpHolding.Beta

        ' Set a Unique ID for this portfolio holding
        tmpHolding.HoldingID = Year(Now).ToString & Month(Now).ToString & DateAndTime.Day(Now).ToString & Hour(Now).ToString & Minute(Now).ToString & Second(Now).ToString

        ' Add This asset to portfolio grid
        AddFundEtp(tmpHolding)
        ' Create the message
        activeName = tmpHolding.AssetName
        strMessage = activeName & " successfully added to current portfolio"
        ' One message is shown per added holding, so btnAddAll shows one for each valid row.
        MsgBox(strMessage, MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Columns 6, 7 and 10 are stored as text with a space and a three-letter currency appended,
    ''' and GetHoldingFromGrid depends on that suffix length.
    ''' </summary>
    Private Sub AddFundEtp(ByVal position As PublicStructures.PortfolioHolding)

        ' gives informations about holdings in current portfolio
        Dim r As Integer

        GridHoldings.Rows.Add()
        ' The new row is always the last one, so its index is Count - 1.
        r = GridHoldings.Rows.Count - 1


        GridHoldings(0, r).Value = position.AssetType
        GridHoldings(1, r).Value = position.AssetName
        GridHoldings(2, r).Value = position.AssetID
        GridHoldings(3, r).Value = position.AssetCrncy
        GridHoldings(4, r).Value = position.FxCrossRate
        GridHoldings(5, r).Value = position.Qty
        GridHoldings(6, r).Value = FormatNumber(position.LastPrice, 4) & " " & position.AssetCrncy
        GridHoldings(7, r).Value = FormatNumber(position.LastPriceAdj, 4) & " " & position.PtfCrncy
        GridHoldings(8, r).Value = position.RefMarket
        GridHoldings(9, r).Value = position.Beta
        GridHoldings(10, r).Value = FormatNumber(position.RefMktAdjExposure, 2) & " " & position.PtfCrncy
        GridHoldings(11, r).Value = position.HoldingID

    End Sub
    ''' <summary>
    ''' Reverses AddFundEtp using the same column indexes, so a change to either column layout must
    ''' be made in both.
    ''' </summary>
    Private Function GetHoldingFromGrid(ByVal RowRef As Integer) As PublicStructures.PortfolioHolding

        ' Read a portfolio holding from European Funds Portfolio Grid
        Dim position As PublicStructures.PortfolioHolding

        position.AssetType = GridHoldings(0, RowRef).Value
        position.AssetName = GridHoldings(1, RowRef).Value
        position.AssetID = GridHoldings(2, RowRef).Value
        position.AssetCrncy = GridHoldings(3, RowRef).Value
        position.FxCrossRate = GridHoldings(4, RowRef).Value
        position.Qty = GridHoldings(5, RowRef).Value
        ' Removes the trailing space and three-letter currency. For example, "12.3456 EUR" (length
        ' 11) keeps its first 7 characters, "12.3456", which is then converted to a number.
        position.LastPrice = Mid(GridHoldings(6, RowRef).Value, 1, Len(GridHoldings(6, RowRef).Value) - 4)
        position.LastPriceAdj = Mid(GridHoldings(7, RowRef).Value, 1, Len(GridHoldings(7, RowRef).Value) - 4)
        position.RefMarket = GridHoldings(8, RowRef).Value
        position.Beta = GridHoldings(9, RowRef).Value
        position.RefMktAdjExposure = Mid(GridHoldings(10, RowRef).Value, 1, Len(GridHoldings(10, RowRef).Value) - 4)
        ' Takes the last three characters of the adjusted-price text. In "12.3456 EUR", it starts
        ' at position 9 and gives "EUR".
        position.PtfCrncy = Mid(GridHoldings(7, RowRef).Value, Len(GridHoldings(7, RowRef).Value) - 2)
        position.HoldingID = GridHoldings(11, RowRef).Value

        Return position
    End Function


    Private Sub btnAddAll_Click(sender As Object, e As EventArgs) Handles btnAddAll.Click
        Dim tmpStr As String
        Dim tmpRes As DialogResult

        ' The market name is used only in the confirmation text.
        tmpStr = CStr(CBmktName.SelectedItem)
        Dim strMessage As String = "Add currently selected financial instruments to" & vbCr
        strMessage = strMessage & tmpStr & " ?"
        tmpRes = MsgBox(strMessage, MsgBoxStyle.OkCancel)

        If tmpRes = DialogResult.Cancel Then
            Exit Sub
        Else
            ' Each candidate row goes through AddHoldingToGrid, which skips incomplete rows, so
            ' only some rows may end up in the portfolio.
            For i = 0 To iGridWeights.Rows.Count - 1
                AddHoldingToGrid(i)
            Next

            strMessage = "Fund And ETP correctly added to portfolio." & vbCr
            strMessage = strMessage & "Please select another market And go on" & vbCr
            strMessage = strMessage & "adding instruments to your portfolio"
            MsgBox(strMessage, MsgBoxStyle.Information)
            ' Both candidate grids are cleared after adding, so the next market starts from empty
            ' grids.
            iGridStrumenti.Rows.Clear()
            iGridWeights.Rows.Clear()
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        ' An empty portfolio never reaches SavePortfolio.
        If GridHoldings.Rows.Count = 0 Then
            MsgBox("Please, add at least 1 portfolio holding", MsgBoxStyle.Critical, "UNABLE TO SAVE")
        Else
            SavePortfolio()
        End If

    End Sub
    Private Sub CbFndUniverse_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CbFndUniverse.SelectedIndexChanged
        ApplyUniverseFilter()
    End Sub

    Private Sub DataGridClients_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridClients.CellClick
        Dim tmpCode As String
        Dim tmpCrncy As String
        Dim idxRow As Integer

        ' Returns when no cell is current. Otherwise column 0 supplies the client code and column
        ' 3 the client's currency.
        If Not IsNothing(DataGridClients.CurrentCell) Then
            idxRow = DataGridClients.CurrentCell.RowIndex
        Else
            Exit Sub
        End If

        tmpCode = DataGridClients(0, idxRow).Value
        tmpCrncy = DataGridClients(3, idxRow).Value

        ptfClientCode.Text = tmpCode
        ' Setting the currency here changes the FX conversion used by later calls to
        ' AddHoldingToGrid.
        CbPtfCrncy.Text = tmpCrncy

    End Sub

    ''' <summary>
    ''' Maps a two-letter exchange code to a display name. Any code not listed, including an empty
    ''' one, returns "unknown exchange".
    ''' </summary>
    Private Function GetEtpExchange(ByVal ExchCode As String) As String
        Dim MktName As String

        MktName = "unknown exchange"

        Select Case ExchCode
            Case Is = "IM"
                MktName = "Borsa Italiana"
            Case Is = "LN"
                MktName = "London Stock Exchange"
            Case Is = "SE"
                MktName = "Swiss Exchange"
            Case Is = "CN"
                MktName = "TMX - Toronto"
            Case Is = "GT"
                MktName = "Xetra"
            Case Is = "FP"
                MktName = "Euronext"
            Case Is = "MM"
                MktName = "Mexico"
            Case Is = "UP"
                MktName = "NYSE Arca"

        End Select

        Return MktName

    End Function
    ''' <summary>
    ''' Inverse of GetEtpExchange. A name that is not listed, including "unknown exchange", leaves
    ''' the String unassigned, so Nothing is returned.
    ''' </summary>
    Private Function ReverseEtpExchange(ByVal ExchName As String) As String
        Dim Exchanges As String

        Select Case ExchName
            Case Is = "Borsa Italiana"
                Exchanges = "IM"
            Case Is = "London Stock Exchange"
                Exchanges = "LN"
            Case Is = "Swiss Exchange"
                Exchanges = "SE"
            Case Is = "TMX - Toronto"
                Exchanges = "CN"
            Case Is = "Xetra"
                Exchanges = "GT"
            Case Is = "Euronext"
                Exchanges = "FP"
            Case Is = "Mexico"
                Exchanges = "MM"
            Case Is = "NYSE Arca"
                Exchanges = "UP"
        End Select

        Return Exchanges
    End Function

    Private Sub CbExchanges_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CbExchanges.SelectedIndexChanged
        ApplyAllFilters()
    End Sub
    ''' <summary>
    ''' Works on the row that holds the current cell and reads the name from column 1 for the
    ''' confirmation prompt. The row is removed only on OK.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim tmpName As String
        Dim tmpRes As DialogResult

        If Not IsNothing(GridHoldings.CurrentCell) Then
            tmpName = GridHoldings(1, GridHoldings.CurrentCell.RowIndex).Value
            tmpRes = MsgBox("Rimuovere " & tmpName & " dal portafoglio?", MsgBoxStyle.OkCancel, "CONFERMI...?")
            If tmpRes = DialogResult.OK Then
                GridHoldings.Rows.RemoveAt(GridHoldings.CurrentCell.RowIndex)
            End If
        Else
            ' Do Nothing
        End If

    End Sub
    Private Sub btnReload_Click(sender As Object, e As EventArgs) Handles btnReload.Click

        LoadListOfPrefFiles()

    End Sub
    Private Sub btnPrefs_Click(sender As Object, e As EventArgs) Handles btnPrefs.Click
        ' A new ManagePreferred window is opened as an MDI child of frmMain each time the button
        ' is clicked.
        Dim ChildForm As New ManagePreferred

        ChildForm.MdiParent = frmMain
        ChildForm.Show()
    End Sub
    Private Sub CbPrefFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbPrefFile.SelectedIndexChanged

        ' The instruments grid is filled only when both a preference file and a market name are
        ' chosen.
        If CbPrefFile.Text = "" Or CBmktName.Text = "" Then
            ' do nothing
        Else
            PopulateInstrumentsGrid()
        End If

    End Sub
    Private Sub BtnFilter_Click(sender As Object, e As EventArgs) Handles BtnFilter.Click

        ApplyAllFilters()

    End Sub
    Private Sub btnUnfilter_Click(sender As Object, e As EventArgs) Handles btnUnfilter.Click

        RemoveFilters()

    End Sub
    Private Sub btnRemoveLine_Click(sender As Object, e As EventArgs) Handles btnRemoveLine.Click

        Dim tmpRow As Integer

        ' Removes only the current candidate row from iGridWeights. Holdings already in
        ' GridHoldings are not affected.
        If Not IsNothing(iGridWeights.CurRow) Then
            tmpRow = iGridWeights.CurRow.Index
            iGridWeights.Rows.RemoveAt(tmpRow)
        Else

        End If

    End Sub

    Private Sub cbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbType.SelectedIndexChanged
        ApplyAllFilters()
    End Sub
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        ' Print current portfolio details 
        ' The report layout is the same as in portfolio builder
        If GridHoldings.Rows.Count < 1 Then
            MsgBox("Empty portfolio. Unable to print any report", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If
        ' Printing is refused for an empty portfolio before any dialog opens.
        PrintDialog1.AllowSomePages = True
        PrintDialog1.ShowHelp = True

        ' Set the Document property to the PrintDocument for which the PrintPage Event 
        ' has been handled. To display the dialog, either this property or the 
        ' PrinterSettings property must be set 
        PrintDialog1.Document = docToPrint
        ' Call the ShowDialog method. This method returns a DialogResult that can 
        ' be evaluated to determine when the user has clicked OK. 
        Dim stDialog As DialogResult = PrintDialog1.ShowDialog()
        ' Print runs only when the user confirms the dialog with OK.
        If stDialog = System.Windows.Forms.DialogResult.OK Then
            docToPrint.Print()
        End If

    End Sub

End Class
