Imports EvteRio.Windows.iGridLib
Imports EvteRio.Windows.iGridLib.Filtering

' The auto-filter add-on (002) on a grid of funds: Fund (text), Units (whole numbers).
' Criteria are set through the add-on's Friend types (InternalsVisibleTo GALTELIN0.Tests).
Public Class AutoFilterTests
    ''' <summary>
    ''' Index into SelectedItems for the text-value list.
    ''' </summary>
    Private Const TextItems As Integer = 1 ' iGAFMValueType.Text

    Private ReadOnly grid As New iGrid()
    Private ReadOnly afm As New iGAutoFilterManager()
    ''' <summary>
    ''' Args of the last FilterApplied event, for the count checks.
    ''' </summary>
    Private lastApplied As iGFilterAppliedEventArgs

    ''' <summary>
    ''' Four funds; rows 1 and 3 share 45 units, so filters that split equal values are visible.
    ''' </summary>
    Public Sub New()
        grid.Cols.Add().Text = "Fund"
        grid.Cols.Add().Text = "Units"
        For Each r In {New Object() {"Global Bond", 120}, New Object() {"Euro Equity", 45},
                       New Object() {"Money Market", 300}, New Object() {"US Equity", 45}}
            Dim row = grid.Rows.Add()
            row.Cells(0).Value = r(0)
            row.Cells(1).Value = r(1)
        Next
        ' Handler is attached before the grid so the first application is also seen.
        AddHandler afm.FilterApplied, Sub(s, e) lastApplied = e
        afm.Grid = grid
    End Sub

    Private Function VisibleRows() As Integer()
        Return Enumerable.Range(0, grid.Rows.Count).Where(Function(i) grid.Rows(i).Visible).ToArray()
    End Function

    ''' <summary>
    ''' Clearing SelectAllItems makes only the items or conditions added afterwards pass the column.
    ''' </summary>
    Private Function Criteria(col As Integer) As iGAutoFilterManager.iGFilterCriteria
        Dim c = afm.GetColFilterCriteria(col)
        c.SelectAllItems = False
        Return c
    End Function

    ''' <summary>
    ''' Numeric comparisons need FilterParmAsLong; "50" parses to 50, while text such as "equity"
    ''' leaves it unset.
    ''' </summary>
    Private Shared Function Condition(op As iGAutoFilterManager.iGCustomFilterOperator, parm As String) As iGAutoFilterManager.iGCustomFilterCondition
        Dim c As New iGAutoFilterManager.iGCustomFilterCondition With {.FilterOp = op, .FilterParm = parm}
        Dim n As Long
        If Long.TryParse(parm, n) Then c.FilterParmAsLong = n
        Return c
    End Function

    <Fact>
    Public Sub CheckedItems_HideOtherRows_AndReportCounts()
        Dim c = Criteria(0)
        c.SelectedItems(TextItems).Add("Euro Equity", "Euro Equity")
        c.SelectedItems(TextItems).Add("US Equity", "US Equity")
        afm.ReapplyFilter()
        ' Only the two checked names remain visible.
        Assert.Equal({1, 3}, VisibleRows())
        Assert.Equal(2, lastApplied.FilteredRowCount)
        ' Two of four rows passed; all four were examined.
        Assert.Equal(4, lastApplied.ProcessedRowCount)
    End Sub

    <Fact>
    Public Sub CustomConditions_JoinWithAndOr()
        Dim units = Criteria(1)
        ' And: over 50 and under 200 keeps only 120 (row 0); 45 and 300 fail.
        units.CustomFilterConditions.Add(Condition(iGAutoFilterManager.iGCustomFilterOperator.GreaterThan, "50"))
        units.CustomFilterConditions.Add(Condition(iGAutoFilterManager.iGCustomFilterOperator.LessThan, "200"))
        units.CustomFilterOperator = iGAutoFilterManager.iGRuleUnionOperator.And
        afm.ReapplyFilter()
        Assert.Equal({0}, VisibleRows())

        ' Or: every unit count is over 50 or under 200, so the fund conditions decide.
        units.CustomFilterOperator = iGAutoFilterManager.iGRuleUnionOperator.Or
        Dim fund = Criteria(0)
        ' Contains ignores case here: "equity" matches "Euro Equity" and "US Equity".
        fund.CustomFilterConditions.Add(Condition(iGAutoFilterManager.iGCustomFilterOperator.Contains, "equity"))
        fund.CustomFilterConditions.Add(Condition(iGAutoFilterManager.iGCustomFilterOperator.Contains, "bond"))
        fund.CustomFilterOperator = iGAutoFilterManager.iGRuleUnionOperator.Or
        afm.ReapplyFilter()
        ' Money Market matches neither, so row 2 is hidden.
        Assert.Equal({0, 1, 3}, VisibleRows())
    End Sub

    <Fact>
    Public Sub FilterSavedToFile_RestoresSameRows_ClearFilterShowsAll()
        Criteria(0).SelectedItems(TextItems).Add("Money Market", "Money Market")
        ' Only Money Market (300) is both checked and over 100.
        Criteria(1).CustomFilterConditions.Add(Condition(iGAutoFilterManager.iGCustomFilterOperator.GreaterThan, "100"))
        afm.ReapplyFilter()
        Dim filtered = VisibleRows()
        Assert.Equal({2}, filtered)

        Dim file = Path.GetTempFileName()
        Try
            afm.SaveFilterToFile(file)
            ' Clearing shows all four rows and reports four filtered.
            afm.ClearFilter()
            Assert.Equal({0, 1, 2, 3}, VisibleRows())
            Assert.Equal(4, lastApplied.FilteredRowCount)
            ' Restoring from the file brings back the same visible rows.
            afm.RestoreFilterFromFile(file)
            Assert.Equal(filtered, VisibleRows())
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub CreateColAutoFilter_DoDefaultFalse_LeavesColumnWithoutFilter()
        Dim other As New iGAutoFilterManager()
        ' DoDefault is False only for column 1, so no filter is built there.
        AddHandler other.CreateColAutoFilter, Sub(s, e) e.DoDefault = e.ColIndex <> 1
        ' Detaching the first manager leaves the grid to the new one alone.
        afm.Grid = Nothing
        other.Grid = grid
        Assert.True(other.ColAutoFilter(0).Created)
        Assert.False(other.ColAutoFilter(1).Created)
        ' Column 1's header cell gets no drop-down.
        Assert.Null(grid.Header.Cells(0, 1).DropDownControl)
    End Sub
End Class
