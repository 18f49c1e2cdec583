' Lets the user build a portfolio by picking markets, entering a weight, a long or short position
' and a leverage, and then shows the portfolio's expected 12‑month return and volatility. Each row
' added to the holdings grid holds its values as formatted text, and the totals, the calculation
' and saving all read those values back out of the grid cells. The grid is the only store of the
' current allocation, and the row count and weight total shown on labels are kept in step by hand
' after every add, remove, load or clear. Saved allocations are listed by name and can be reloaded
' into the grid, which also recalculates the result.
Imports EvteRio.Windows.iGridLib

Public Class PortfolioCalculator

    Private Sub PortfolioCalculator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim allMarkets As PublicStructures.Market()
        allMarkets = GetMarketList()
        CB_mkt.Items.Clear()
        ' GetUpperBound returns -1 for an empty market array, so the loop then adds nothing.
        Dim MktLoopCount As Integer = allMarkets.GetUpperBound(0)
        For i = 0 To MktLoopCount
            CB_mkt.Items.Add(allMarkets(i).Des)
        Next

        ' The grid's columns are created here, after the saved list is filled, and they must exist
        ' before any AddMktToGrid call because rows are filled by column key.
        RefreshAaList()
        InitializeGrid()
    End Sub

    Private Sub CB_mkt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_mkt.SelectedIndexChanged
        Dim selectedMktName As String = CB_mkt.Text
        ' The variable holds the return, not a volatility, and it feeds lblRet. The 9‑month
        ' expected return in percent is annualised linearly: 6 becomes 0.06 / 9 * 12 = 0.08, shown
        ' as 8.00%.
        Dim expSigma As Double = GetMktExpRetVol(selectedMktName, GetSelectedRefReturn).ExpRet9m / 100 / 9 * 12
        ' The weekly volatility is turned from percent into a fraction before SigmaBasedChangedIID
        ' restates it from the "1w" horizon to "1y".
        Dim selectedMktExpVol As Double = SigmaBasedChangedIID(GetMktExpRetVol(selectedMktName, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
        lblRet.Text = FormatPercent(expSigma, 2)
        lblVol.Text = FormatPercent(selectedMktExpVol, 2)
        ' Each change of market resets the position choice to long.
        CBisShort.Text = "long"
    End Sub

    Private Sub InitializeGrid()
        iGholdings.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.None

        ' Columns are added by position, so their order fixes the numeric cell indexes other
        ' methods use: 0 Remove, 1 Weight, 2 MktDes, 3 Position, 4 Leverage.
        iGholdings.Cols.Clear()
        iGholdings.Rows.Clear()

        Dim dropDownList As New EvteRio.Windows.iGridLib.iGDropDownList
        dropDownList.Items.Add("long")
        dropDownList.Items.Add("short")

        Dim col As iGCol = iGholdings.Cols.Add
        col.CellStyle.ImageList = ImageList1
        col.CellStyle.BackColor = Color.White
        col.Width = 20
        col.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.Key = "Remove"

        col = iGholdings.Cols.Add()
        col.Text = "Weight"
        col.CellStyle.SingleClickEdit = iGBool.True
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.Type = iGCellType.Text
        col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        col.CellStyle.ReadOnly = iGBool.True
        col.CellStyle.BackColor = Color.White
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.Key = "Weight"

        col = iGholdings.Cols.Add()
        col.Text = "Market description"
        col.Width = 190
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.Type = iGCellType.Text
        col.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        col.CellStyle.ReadOnly = iGBool.True
        col.CellStyle.BackColor = Color.White
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.Key = "MktDes"

        col = iGholdings.Cols.Add()
        col.Text = "Position"
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        ' Position is the only column left editable, through the long/short drop‑down, so a change
        ' made in the grid is picked up at the next calculation or save.
        col.CellStyle.DropDownControl = dropDownList
        col.CellStyle.ReadOnly = iGBool.False
        col.CellStyle.SingleClickEdit = iGBool.True
        col.CellStyle.BackColor = Color.White
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleLeft
        col.Key = "Position"

        col = iGholdings.Cols.Add
        col.Text = "Leverage"
        col.CellStyle.SingleClickEdit = iGBool.True
        col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
        col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        col.CellStyle.Type = iGCellType.Text
        col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        col.CellStyle.ReadOnly = iGBool.True
        col.CellStyle.BackColor = Color.White
        col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        col.Key = "Leverage"

        iGholdings.GridLines.Horizontal.DashStyle = Drawing2D.DashStyle.Solid
        iGholdings.GridLines.Horizontal.Width = 1
        iGholdings.GridLines.Horizontal.Color = Color.Beige
        iGholdings.GridLines.Vertical.Width = 0
    End Sub

    Private Sub AddMktToGrid(MktName As String, Wgh As Double, Lev As Double, ShortPos As Boolean)
        Dim curRow As iGRow
        curRow = iGholdings.Rows.Add
        ' The remove icon comes from the image list assigned to the Remove column at position 3; a
        ' click on this column is handled in iGholdings_CellClick.
        curRow.Cells("Remove").ImageIndex = 3
        ' The weight is stored as text rounded to two percent decimals, so 0.123456 becomes
        ' "12.35%" and is later parsed back as 0.1235.
        curRow.Cells("Weight").Value = FormatPercent(Wgh, 2)
        curRow.Cells("MktDes").Value = MktName
        If Not ShortPos Then
            curRow.Cells("Position").Value = "long"
        Else
            curRow.Cells("Position").Value = "short"
        End If
        curRow.Cells("Leverage").Value = FormatNumber(Lev, 2)
    End Sub

    Private Sub txtWgh_Leave(sender As Object, e As EventArgs) Handles txtWgh.Leave
        txtWgh.Text = FormatPct(txtWgh.Text)
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim MktName As String = CB_mkt.Text
        ' The percent sign is stripped, so "25%" and "25" both become 25 and then a weight of
        ' 0.25.
        Dim wghText As String = Replace(FixDecimalPoint(txtWgh.Text), "%", "")
        If Not IsNumeric(wghText) Then
            MsgBox("Please enter a valid weight", MsgBoxStyle.Exclamation)
            Return
        End If
        Dim Wgh As Double = CDbl(wghText) / 100
        Dim Leverage As Double = txtLeverage.Value
        Dim ShortPos As Boolean = False
        ' Any text other than "short" counts as a long position.
        If CBisShort.Text = "short" Then ShortPos = True
        For i = 0 To iGholdings.Rows.Count - 1
            ' Duplicates are found by exact match on the market description in column index 2.
            If iGholdings.Rows(i).Cells(2).Value = MktName Then
                MsgBox("this market has already been added", MsgBoxStyle.Exclamation)
                Return
            End If
        Next
        ' Weights above 0 up to 1 pass: "100" gives 1 and is accepted, 0 is rejected.
        If Wgh > 0 And Wgh <= 1 Then
            AddMktToGrid(MktName, Wgh, Leverage, ShortPos)
            UpdateTtlWgh()
            IncreaseNumOfMkts()
        Else
            MsgBox("Please enter a valid weight", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub UpdateTtlWgh()
        Dim TtlWgh As Double = 0
        For i = 0 To iGholdings.Rows.Count - 1
            ' Each weight is parsed back from its percent text, so the total carries the
            ' two‑decimal rounding used when the rows were written.
            TtlWgh = TtlWgh + CDbl(Replace(FixDecimalPoint(iGholdings.Rows(i).Cells(1).Value), "%", "")) / 100
        Next
        lblTtlWgh.Text = FormatPercent(TtlWgh, 2)
    End Sub

    Private Sub IncreaseNumOfMkts()
        ' Label text is the running count, so it has to hold an integer string; btnClear and
        ' ListOfAA set it to 0 for this reason.
        lblNumOfMkts.Text = CInt(lblNumOfMkts.Text) + 1
    End Sub

    Private Sub DecreaseNumOfMkts()
        ' The count is floored at zero so that a removal never shows a negative number.
        lblNumOfMkts.Text = Math.Max(CInt(lblNumOfMkts.Text) - 1, 0)
    End Sub

    Private Function GetSelectedRefReturn() As String
        'Select the adopted set of expected returns
        Dim RefReturns As String = "NSF"
        ' A SelectedIndex of -1 or above 4 leaves the default "NSF" in place.
        If ComboPrevisioni.SelectedIndex = 0 Then RefReturns = "QLYS" 'only quantalys long term ER
        If ComboPrevisioni.SelectedIndex = 1 Then RefReturns = "QLYSadj" ' quantalys with consensus override
        If ComboPrevisioni.SelectedIndex = 2 Then RefReturns = "LT" 'long term expected returns
        If ComboPrevisioni.SelectedIndex = 3 Then RefReturns = "LTadj" 'long term ER with consensus override
        If ComboPrevisioni.SelectedIndex = 4 Then RefReturns = "NSF"
        Return RefReturns
    End Function

    Private Function GetUserAllocation() As PublicStructures.AssetAllocation()
        ' With an empty grid the upper bound is -1, which gives an empty array and skips the loop.
        Dim numOfAAs As Integer = iGholdings.Rows.Count - 1
        Dim userAssetAllocation(numOfAAs) As PublicStructures.AssetAllocation
        For i = 0 To numOfAAs
            userAssetAllocation(i).MktName = iGholdings.Rows(i).Cells(2).Value
            userAssetAllocation(i).MktCodes = GetMktCode(userAssetAllocation(i).MktName)
            userAssetAllocation(i).GeoArea = GetMktArea(userAssetAllocation(i).MktName)
            userAssetAllocation(i).Curncy = GetMktCrncy(userAssetAllocation(i).MktName)
            userAssetAllocation(i).WghValues = CDbl(Replace(FixDecimalPoint(iGholdings.Rows(i).Cells(1).Value), "%", "")) / 100
            ' Only the exact text "long" maps to sign 1; every other value becomes -1.
            If iGholdings.Rows(i).Cells(3).Value = "long" Then
                userAssetAllocation(i).WghSigns = 1
            Else
                userAssetAllocation(i).WghSigns = -1
            End If
            userAssetAllocation(i).Leverage = FixDecimalPoint(iGholdings.Rows(i).Cells(4).Value)
            Dim RetVol As PublicStructures.SavedRetsAndVols = GetMktExpRetVol(userAssetAllocation(i).MktName, GetSelectedRefReturn)
            ' The same linear 9‑to‑12‑month scaling and weekly‑to‑yearly volatility change as in
            ' CB_mkt_SelectedIndexChanged are applied for each holding.
            userAssetAllocation(i).ExpRet12m = RetVol.ExpRet9m / 100 / 9 * 12
            userAssetAllocation(i).ExpSigma12m = SigmaBasedChangedIID(RetVol.ExpVol1w / 100, "1w", "1y")
        Next
        Return userAssetAllocation
    End Function

    Private Sub CalcPortfolio()
        Dim UserAssetAllocation As PublicStructures.AssetAllocation() = GetUserAllocation()
        Dim PortfolioRetVol As PublicStructures.MarkowOpt = GetPortfolioRetVol(UserAssetAllocation, GetSelectedRefReturn)
        lblPtfRet.Text = FormatPercent(PortfolioRetVol.ExpRet12m, 2)
        lblPtfVol.Text = FormatPercent(PortfolioRetVol.ExpVol12m, 2)
    End Sub

    Private Sub btnCalc_Click(sender As Object, e As EventArgs) Handles btnCalc.Click
        ' The test is for exact equality with 1, so a total of "99.99%" raises the notice, but the
        ' calculation still goes ahead.
        If CDbl(FixDecimalPoint(Replace(lblTtlWgh.Text, "%", ""))) / 100 <> 1 Then _
            MsgBox("Attention: sum of all weights is not 100%", MsgBoxStyle.Information)
        CalcPortfolio()
    End Sub

    Private Sub iGholdings_CellClick(sender As Object, e As EvteRio.Windows.iGridLib.iGCellClickEventArgs) Handles iGholdings.CellClick
        ' CurCell is Nothing when the click does not land on a current cell, and then nothing is
        ' done.
        If IsNothing(iGholdings.CurCell) Then Exit Sub
        Dim curColKey As String = iGholdings.CurCell.ColKey
        Dim curRowIndex As Integer = iGholdings.CurRow.Index
        If curColKey = "Remove" Then
            Dim MktName As String = iGholdings.Cells(curRowIndex, "MktDes").Value
            MktName = "Do you wish to remove " & MktName & " from the list?"
            Dim response As DialogResult
            response = MsgBox(MktName, MsgBoxStyle.OkCancel, "Please confirm")
            If response = DialogResult.OK Then
                ' After the row is removed, the count and the weight total are updated so the
                ' labels match the remaining rows.
                iGholdings.Rows.RemoveAt(curRowIndex)
                DecreaseNumOfMkts()
                UpdateTtlWgh()
            End If
        End If
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' The allocation is read from the grid before the name is asked for, so it reflects the
        ' grid at the moment Save is clicked.
        Dim userAssetAllocation As PublicStructures.AssetAllocation() = GetUserAllocation()
        Dim aaName As String
        Do
            ' The loop repeats until the name is non‑empty and not yet in use. Cancel at either
            ' warning ends the save, and an empty reply, which InputBox also gives when it is
            ' cancelled, goes to the "no name" prompt.
            aaName = InputBox("Choose a name for current Asset Allocation", "Choose a name", "")
            If ExistingAAname(aaName) Then
                Dim response As DialogResult
                response = MsgBox("This name is already in use," & Chr(13) & "please choose another name", MsgBoxStyle.OkCancel, "Unable to save")
                If response = DialogResult.Cancel Then
                    MsgBox("This allocation has not been saved", MsgBoxStyle.Information)
                    Exit Sub
                End If
            Else
                If Not aaName = "" Then
                    Exit Do
                Else
                    Dim response As DialogResult
                    response = MsgBox("Please enter a valid name", MsgBoxStyle.OkCancel, "No name entered")
                    If response = DialogResult.Cancel Then
                        MsgBox("This allocation has not been saved", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                End If
            End If
        Loop

        ' The saved array has one entry per holding. For an empty grid the bound is -1 and nothing
        ' is written into it.
        Dim savedAa(userAssetAllocation.GetUpperBound(0)) As PublicStructures.SavedAssetAllocation

        For i = 0 To savedAa.GetUpperBound(0)
            savedAa(i).AA_date = Today
            savedAa(i).AA_name = aaName
            savedAa(i).AssetClass = GetMktClass(userAssetAllocation(i).MktName)
            savedAa(i).Curncy = userAssetAllocation(i).Curncy
            savedAa(i).ExpRet12m = userAssetAllocation(i).ExpRet12m
            savedAa(i).ExpSigma12m = userAssetAllocation(i).ExpSigma12m
            savedAa(i).GeoArea = userAssetAllocation(i).GeoArea
            savedAa(i).Leverage = userAssetAllocation(i).Leverage
            savedAa(i).MktCode = userAssetAllocation(i).MktCodes
            savedAa(i).MktName = userAssetAllocation(i).MktName
            ' PosNum is 1‑based and TtlPos is the holding count, so a three‑row allocation saves
            ' positions 1, 2 and 3, each with a TtlPos of 3.
            savedAa(i).PosNum = i + 1
            savedAa(i).TtlPos = userAssetAllocation.GetUpperBound(0) + 1
            savedAa(i).WghSign = userAssetAllocation(i).WghSigns
            savedAa(i).WghValue = userAssetAllocation(i).WghValues
        Next

        SaveAssetAllocation(aaName, savedAa)
        ' The name list is rebuilt so that the newly saved allocation appears in it.
        RefreshAaList()
    End Sub

    Private Sub RefreshAaList()
        ListOfAA.Items.Clear()
        Dim userSettings As PublicStructures.UserSettings = GetSavedUserSettings()

        Dim listaAA As PublicStructures.SavedAAnames() = GetListOfAAnames(userSettings.EfaaPath, userSettings.EfaaFile)
        ' When no saved names are returned, the list stays empty after the Clear above.
        If IsNothing(listaAA) Then Exit Sub
        Dim collectionLoopCount As Integer = listaAA.GetUpperBound(0)
        For i = 0 To collectionLoopCount
            ListOfAA.Items.Add(listaAA(i).AAname)
        Next
    End Sub

    Private Sub ListOfAA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListOfAA.SelectedIndexChanged
        Dim selectedAAname As String = ListOfAA.Text

        If selectedAAname = "" Then
            MsgBox("Select an asset allocation to open", MsgBoxStyle.Critical, "No asset allocation")
            Exit Sub
        End If

        Dim userSettings As PublicStructures.UserSettings = GetSavedUserSettings()
        Dim savedAssetAllocation As PublicStructures.SavedAssetAllocation() = GetSelectedAA(selectedAAname, userSettings.EfaaPath, userSettings.EfaaFile)

        ' The grid and both labels are reset before the rows are loaded, so the count starts from
        ' 0. UpdateTtlWgh later replaces the plain 0 in the weight label.
        iGholdings.Rows.Clear()
        lblNumOfMkts.Text = 0
        lblTtlWgh.Text = 0

        Dim shortPos As Boolean
        For i = 0 To savedAssetAllocation.GetUpperBound(0)
            ' Only a saved sign of exactly 1 loads as long; any other sign loads as short.
            If savedAssetAllocation(i).WghSign = 1 Then
                shortPos = False
            Else
                shortPos = True
            End If
            AddMktToGrid(savedAssetAllocation(i).MktName, savedAssetAllocation(i).WghValue,
                         savedAssetAllocation(i).Leverage, shortPos)
            IncreaseNumOfMkts()
        Next

        UpdateTtlWgh()
        ' A loaded allocation is recalculated at once, so its return and volatility appear without
        ' pressing Calc.
        CalcPortfolio()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        iGholdings.Rows.Clear()
        lblNumOfMkts.Text = 0
        ' Clearing the grid does not reset the portfolio return and volatility labels, which keep
        ' their last values.
        lblTtlWgh.Text = "0%"
    End Sub
End Class
