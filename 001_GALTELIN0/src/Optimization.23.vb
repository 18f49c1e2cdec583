' Hands the chosen portfolio to a child allocation window, maintains the list of markets the user
' can lock, and shows alternative markets suggested for that list. SubAssetAllocation builds a
' six-column string table either from the optimizer's portfolio or from the user-averaged tree,
' then opens an OptimChild as an MDI child of frmMain. The lblFixed and lblVariable labels act as
' shared counters: CheckMktsState writes them, and GetFixedMktCodes and the ItemCheck handler read
' lblFixed back as a number. Button1 fills the alternatives grid and rebuilds the three filter
' lists from the same result.
Imports EvteRio.Windows.iGridLib
Imports GALTELIN._0.PublicFunctions

Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------
    Private Sub GridAverage_RowsAdded(sender As System.Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles GridAverage.RowsAdded
        ' Row counts are never negative, so GetAvgPtf recomputes the average portfolio after every
        ' row added.
        If GridAverage.Rows.Count >= 0 Then
            GetAvgPtf()
        End If
    End Sub
    Private Sub GridAverage_RowsRemoved(sender As System.Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles GridAverage.RowsRemoved
        ' Same as on add: every removal triggers GetAvgPtf.
        If GridAverage.Rows.Count >= 0 Then
            GetAvgPtf()
        End If
    End Sub
    '----------------------------------------------
    Public Sub SubAssetAllocation()
        Dim source(,) As String
        ' Index 0 takes the portfolio from the optimizer grid, index 1 takes the user-averaged
        ' weights from TreeAvgWghts.
        Dim PtfItemChosen As Integer = ComboMainPtf.SelectedIndex
        Dim weights(,) As String
        Dim AllPtfs As PublicStructures.OptimalPortfolios
        Dim VolVal1 As Double
        Dim RetVal1 As Double
        Dim numOfAssets As Integer

        Dim i As Integer
        Dim posIndex As Integer
        Dim strLabel, mktCode As String
        Dim weight1 As Double
        Dim direction As Integer
        Dim Leverage As Double
        Dim j As Integer
        Dim h As Integer

        ' Both branches fill source with one row per market: 0 code, 1 weight, 2 sign, 3 leverage,
        ' 4 portfolio return, 5 portfolio volatility. Columns 4 and 5 repeat the same portfolio
        ' figures on every row.
        Select Case PtfItemChosen
            Case 0 'Use portfolios calculated by the optimizer 
                '--------------------            
                If Not GridDetails.Rows.Count > 0 Then Exit Sub
                '--------------------
                VolVal1 = Replace(GridDetails.Item(1, 0).Value, "%", "") 'Recupera le coordinate desiderate : Expected Return
                RetVal1 = Replace(GridDetails.Item(1, 1).Value, "%", "") 'Recupera le coordinate desiderate : Expected Return
                '----------------------------
                AllPtfs = GetPortfolio(VolVal1, RetVal1) 'Get the desired portfolio weights
                '----------------------------
                'Write portfolios in a definitive array
                '-----------------------------------
                numOfAssets = AllPtfs.NumOfAssets
                ' Rows are sized by NumOfAssets; any row left unwritten keeps an empty code and is
                ' dropped by the compaction step further down.
                ReDim source(numOfAssets - 1, 5)
                posIndex = 0
                '----------------------
                If AllPtfs.Code1 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh1 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code1
                    source(posIndex, 1) = AllPtfs.Wgh1
                    source(posIndex, 2) = AllPtfs.Sign1
                    source(posIndex, 3) = AllPtfs.Lev1
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code2 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh2 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code2
                    source(posIndex, 1) = AllPtfs.Wgh2
                    source(posIndex, 2) = AllPtfs.Sign2
                    source(posIndex, 3) = AllPtfs.Lev2
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code3 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh3 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code3
                    source(posIndex, 1) = AllPtfs.Wgh3
                    source(posIndex, 2) = AllPtfs.Sign3
                    source(posIndex, 3) = AllPtfs.Lev3
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code4 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh4 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code4
                    source(posIndex, 1) = AllPtfs.Wgh4
                    source(posIndex, 2) = AllPtfs.Sign4
                    source(posIndex, 3) = AllPtfs.Lev4
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code5 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh5 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code5
                    source(posIndex, 1) = AllPtfs.Wgh5
                    source(posIndex, 2) = AllPtfs.Sign5
                    source(posIndex, 3) = AllPtfs.Lev5
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code6 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh6 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code6
                    source(posIndex, 1) = AllPtfs.Wgh6
                    source(posIndex, 2) = AllPtfs.Sign6
                    source(posIndex, 3) = AllPtfs.Lev6
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code7 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh7 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code7
                    source(posIndex, 1) = AllPtfs.Wgh7
                    source(posIndex, 2) = AllPtfs.Sign7
                    source(posIndex, 3) = AllPtfs.Lev7
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code8 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh8 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code8
                    source(posIndex, 1) = AllPtfs.Wgh8
                    source(posIndex, 2) = AllPtfs.Sign8
                    source(posIndex, 3) = AllPtfs.Lev8
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code9 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh9 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code9
                    source(posIndex, 1) = AllPtfs.Wgh9
                    source(posIndex, 2) = AllPtfs.Sign9
                    source(posIndex, 3) = AllPtfs.Lev9
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code10 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh10 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code10
                    source(posIndex, 1) = AllPtfs.Wgh10
                    source(posIndex, 2) = AllPtfs.Sign10
                    source(posIndex, 3) = AllPtfs.Lev10
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code11 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh11 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code11
                    source(posIndex, 1) = AllPtfs.Wgh11
                    source(posIndex, 2) = AllPtfs.Sign11
                    source(posIndex, 3) = AllPtfs.Lev11
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '--
                If AllPtfs.Code12 <> "" And posIndex <= numOfAssets - 1 And AllPtfs.Wgh12 > 0 Then
                    source(posIndex, 0) = AllPtfs.Code12
                    source(posIndex, 1) = AllPtfs.Wgh12
                    source(posIndex, 2) = AllPtfs.Sign12
                    source(posIndex, 3) = AllPtfs.Lev12
                    source(posIndex, 4) = VolVal1 / 100
                    source(posIndex, 5) = RetVal1 / 100
                    posIndex = posIndex + 1
                End If
                '-----------------------------------
                'End portfolios in original array
            Case 1 'Use portfolios taken by the users
                '-------------------------------
                If GridAverage.Rows.Count = 0 Then Exit Sub
                '-------------------------   
                VolVal1 = Replace(TxtAvgRet.Text, "%", "") 'Recupera le coordinate desiderate : Expected Return
                ' TxtAvgRet feeds VolVal1 and TxtAvgVol feeds RetVal1, so columns 4 and 5 receive
                ' these two boxes in that order.
                RetVal1 = Replace(TxtAvgVol.Text, "%", "") 'Recupera le coordinate desiderate : Volatility
                '-------------------------------
                'Get the number of markets in Treeview
                'Write portfolios in a definitive array
                '-----------------------------------
                numOfAssets = 0
                ' Only top-level nodes count as markets; their children hold the position and
                ' leverage lines read below.
                For i = 0 To TreeAvgWghts.Nodes.Count - 1
                    If TreeAvgWghts.Nodes.Item(i).Parent Is Nothing Then
                        numOfAssets = numOfAssets + 1
                    End If
                Next
                '----------
                'Pass the treeview to the array
                '-----
                ReDim source(numOfAssets - 1, 5)
                '----------------------
                For j = 0 To numOfAssets - 1
                    ' Top-level nodes are read by index 0 to numOfAssets - 1, so the markets are
                    ' assumed to come first in the Nodes collection.
                    strLabel = TreeAvgWghts.Nodes.Item(j).Text
                    ' The weight is the text before the first "%", divided by 100: a label
                    ' starting "30%" gives 0.3.
                    weight1 = CDbl(Mid(strLabel, 1, InStr(strLabel, "%") - 1)) / 100
                    ' The market name starts four characters after the "%", skipping the sign and
                    ' the three characters that follow it, and is mapped to its code by
                    ' GetMktCode.
                    mktCode = GetMktCode(Mid(strLabel, InStr(strLabel, "%") + 4))
                    '--
                    If (TreeAvgWghts.Nodes.Item(j).Nodes.Item(0).Text = "Position: Long") Then
                        direction = 1
                    End If
                    If (TreeAvgWghts.Nodes.Item(j).Nodes.Item(0).Text = "Position: Short") Then
                        direction = -1
                    End If
                    ' Child 1's text from its tenth character on is parsed as the leverage number.
                    Leverage = CDbl(Mid(TreeAvgWghts.Nodes.Item(j).Nodes.Item(1).Text, 10))
                    '---------------------------------------
                    'Write results in the definitive array
                    source(j, 0) = mktCode
                    source(j, 1) = weight1
                    source(j, 2) = direction
                    source(j, 3) = Leverage
                    source(j, 4) = VolVal1 / 100
                    source(j, 5) = RetVal1 / 100
                Next j

        End Select
        '------------------------------------
        'Eliminate last row from weights array if it is an "ESPOSIZIONE AZZERATA" message 
        '----------------------
        numOfAssets = 0
        For i = 0 To source.GetUpperBound(0)
            If source(i, 0) <> "" Then
                numOfAssets = numOfAssets + 1
            End If
        Next
        '-----------
        ReDim weights(numOfAssets - 1, 5)
        h = 0
        For i = 0 To source.GetUpperBound(0)
            If source(i, 0) <> "" Then
                weights(h, 0) = source(i, 0)
                weights(h, 1) = source(i, 1)
                weights(h, 2) = source(i, 2)
                weights(h, 3) = source(i, 3)
                weights(h, 4) = source(i, 4)
                weights(h, 5) = source(i, 5)
                h += 1
            End If
        Next
        '----------------------------------
        'End of eliminating last row... 
        '----------

        Dim mySource = weights.Clone
        EFChildForm = New OptimChild(CType(mySource, String(,)))
        EFChildForm.MdiParent = frmMain
        EFChildForm.Show()
        '------------------
    End Sub
    '-
    Private Sub UpdateSelectedMktsList()
        ' The list is rebuilt from the twelve checkbox and combo pairs in their numbered order, so
        ' earlier lock marks are lost.
        UserSelectedMkts.Items.Clear()
        If Check1.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset1.Text)
        If Check2.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset2.Text)
        If Check3.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset3.Text)
        If Check4.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset4.Text)
        If Check5.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset5.Text)
        If Check6.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset6.Text)
        If Check7.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset7.Text)
        If Check8.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset8.Text)
        If Check9.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset9.Text)
        If Check10.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset10.Text)
        If Check11.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset11.Text)
        If Check12.Checked = True Then UserSelectedMkts.Items.Add(ComboAsset12.Text)

        Dim totMktSelected As Integer = UserSelectedMkts.Items.Count
        ' Newly added items start unchecked, so all selected markets count as variable and none as
        ' fixed.
        lblFixed.Text = 0
        lblVariable.Text = totMktSelected
    End Sub

    ''' <summary>
    ''' Counts locked (checked) and unlocked items in UserSelectedMkts and writes the counts into
    ''' the two labels as text.
    ''' </summary>
    Private Sub CheckMktsState()
        Dim i As Integer
        Dim checkedMkts As Integer = 0
        Dim UncheckedMkts As Integer = 0
        For i = 0 To UserSelectedMkts.Items.Count - 1
            If UserSelectedMkts.GetItemCheckState(i) = CheckState.Checked Then checkedMkts += 1 Else UncheckedMkts += 1
        Next
        lblFixed.Text = checkedMkts
        lblVariable.Text = UncheckedMkts
    End Sub
    '----
    Public Function GetFixedMktCodes() As String()
        Dim posIndex As Integer = 0
        ' The label must be refreshed first, because the array size is read back from
        ' lblFixed.Text.
        CheckMktsState()
        ' With no locked markets this declares an array with no elements and the function returns
        ' it empty.
        Dim fixedMktsItems(CInt(lblFixed.Text) - 1) As String
        For i = 0 To UserSelectedMkts.Items.Count - 1
            If UserSelectedMkts.GetItemCheckState(i) = CheckState.Checked Then
                ' Codes are returned in list order, converted from display names by GetMktCode.
                fixedMktsItems(posIndex) = GetMktCode(CStr(UserSelectedMkts.Items.Item(i)))
                posIndex += 1
            End If
        Next
        Return fixedMktsItems
    End Function
    '---
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim mktAlternatives As PublicStructures.AlternativeMkt()
        ' SmartAssetAdvise supplies the suggestions; each element carries power, name, expected
        ' return, currency, area and asset class.
        mktAlternatives = SmartAssetAdvise()

        ' These two AltMktName values mean no alternatives were produced. The grid and filters are
        ' then left as they were. An empty result, with no pairs stored for the first locked
        ' market, clears the grid.
        If mktAlternatives.Length > 0 AndAlso (mktAlternatives(0).AltMktName = "meno di 1" Or mktAlternatives(0).AltMktName = "più di 11") Then Exit Sub

        GridAlternatives.Rows.Clear()
        ' Clearing first means each press replaces the grid's content instead of appending to it.
        GridAlternatives.RowTemplate.Height = 18

        Dim numbOfRows As Integer
        For i = 0 To mktAlternatives.GetUpperBound(0)
            GridAlternatives.Rows.Add()
            numbOfRows = GridAlternatives.Rows.Count - 1
            ' Column 0 gets an indicator: "max possible" and "good" share HiPower, "poor" and
            ' "very poor" share LowPower; any other Power text leaves the cell unset.
            If mktAlternatives(i).Power = "max possible" Then GridAlternatives.Item(0, numbOfRows).Value = HiPower
            If mktAlternatives(i).Power = "good" Then GridAlternatives.Item(0, numbOfRows).Value = HiPower
            If mktAlternatives(i).Power = "medium" Then GridAlternatives.Item(0, numbOfRows).Value = MediumPower
            If mktAlternatives(i).Power = "poor" Then GridAlternatives.Item(0, numbOfRows).Value = LowPower
            If mktAlternatives(i).Power = "very poor" Then GridAlternatives.Item(0, numbOfRows).Value = LowPower
            GridAlternatives.Item(1, numbOfRows).Value = mktAlternatives(i).AltMktName
            GridAlternatives.Item(2, numbOfRows).Value = mktAlternatives(i).Power
            ' ExpRet12m is in percent units, so it is divided by 100 before formatting: 7.5 shows
            ' as 7.50% with two decimals.
            GridAlternatives.Item(3, numbOfRows).Value = FormatPercent(mktAlternatives(i).ExpRet12m / 100, 2)
            GridAlternatives.Item(4, numbOfRows).Value = mktAlternatives(i).AltCrncy
            GridAlternatives.Item(5, numbOfRows).Value = mktAlternatives(i).AltGeoArea
            GridAlternatives.Item(6, numbOfRows).Value = mktAlternatives(i).AltAssetClass
        Next

        'Apply filters
        '-----------
        Dim crncies(0), geoAreas(0), classes(0) As String
        Dim tempCrncy, tempGeoArea, tempClass As String
        Dim checkCount As Double
        crncies(0) = "no filter"
        geoAreas(0) = "no filter"
        classes(0) = "no filter"
        For i = 0 To mktAlternatives.GetUpperBound(0)
            tempCrncy = mktAlternatives(i).AltCrncy
            tempGeoArea = mktAlternatives(i).AltGeoArea
            tempClass = mktAlternatives(i).AltAssetClass

            ' checkCount becomes -1 when the value is already listed; Not applied to 0 gives -1
            ' (True) and to -1 gives 0 (False), so only unseen values are appended.
            checkCount = 0
            For j = 0 To crncies.GetUpperBound(0)
                If crncies(j) = tempCrncy Then checkCount = -1 : Exit For
            Next
            ' In a single-line If both statements after Then are conditional, so the array grows
            ' by one slot only when the value is new.
            If Not checkCount Then ReDim Preserve crncies(crncies.GetUpperBound(0) + 1) : crncies(crncies.GetUpperBound(0)) = tempCrncy

            '--
            checkCount = 0
            For j = 0 To geoAreas.GetUpperBound(0)
                If geoAreas(j) = tempGeoArea Then checkCount = -1 : Exit For
            Next
            If Not checkCount Then ReDim Preserve geoAreas(geoAreas.GetUpperBound(0) + 1) : geoAreas(geoAreas.GetUpperBound(0)) = tempGeoArea

            '--
            checkCount = 0
            For j = 0 To classes.GetUpperBound(0)
                If classes(j) = tempClass Then checkCount = -1 : Exit For
            Next
            If Not checkCount Then ReDim Preserve classes(classes.GetUpperBound(0) + 1) : classes(classes.GetUpperBound(0)) = tempClass
        Next

        ' Each filter combo is emptied and refilled from its distinct list, so stale values from
        ' an earlier result disappear.
        FilterCrncy.Items.Clear()
        For i = 0 To crncies.GetUpperBound(0)
            FilterCrncy.Items.Add(crncies(i))
        Next
        FilterRegion.Items.Clear()
        For i = 0 To geoAreas.GetUpperBound(0)
            FilterRegion.Items.Add(geoAreas(i))
        Next
        FilterClass.Items.Clear()
        For i = 0 To classes.GetUpperBound(0)
            FilterClass.Items.Add(classes(i))
        Next

    End Sub
    '---
    Private Sub UserSelectedMkts_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles UserSelectedMkts.SelectedIndexChanged
        ' Any change of selection recounts the locks and empties the alternatives grid; Button1
        ' must be pressed again to refill it.
        CheckMktsState()
        GridAlternatives.Rows.Clear()
    End Sub

    Private Sub UserSelectedMkts_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles UserSelectedMkts.ItemCheck
        '-------------
        CheckMktsState()
        ' ItemCheck fires before the item's state changes, so CheckMktsState counts the old state;
        ' this line adds the pending change. Locking a twelfth market with 11 locked gives 11 - 0
        ' + 1 = 12, while unlocking one of 11 gives 11 - 1 + 0 = 10.
        Dim fixedCount As Integer = CInt(lblFixed.Text) - If(e.CurrentValue = CheckState.Checked, 1, 0) + If(e.NewValue = CheckState.Checked, 1, 0)
        ' A count above 11 shows the message and resets the item being checked to unchecked.
        If fixedCount > 11 Then
            Dim msg As String = "Non si possono bloccare più di 11 mercati"
            Dim ans As DialogResult
            ans = MsgBox(msg, vbInformation, "")
            ' Changing NewValue inside ItemCheck decides the state the item takes once the event
            ' ends, so the lock does not apply.
            e.NewValue = CheckState.Unchecked
        Else
        End If
    End Sub
End Class
