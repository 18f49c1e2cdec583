Imports EvteRio.Windows.iGridLib

' The grid stand-in (stubs/iGridLib): the rules the forms rest on. Tree rows come from row order and Level and
' open and close with the tree button; Group() inserts group rows (Level 0, group value in Cells(-1)); Sort()
' compares numbers as numbers and keeps children under their parents; Text applies FormatString; a user edit
' goes through BeforeCommitEdit, whose NewValue the cell takes.
Public Class GridTests

    ' Clicks as the mouse does: MouseDown, MouseUp, Click.
    Private Class TestGrid
        Inherits iGrid
        ''' <summary>
        ''' Raises the three protected mouse handlers in the order a real left click would, all with
        ''' the same arguments (one click, no wheel delta). A test can then hit a point inside a
        ''' cell or its tree button without a visible window or a real mouse.
        ''' </summary>
        Public Sub ClickAt(p As Point)
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
            OnMouseDown(e) : OnMouseUp(e) : OnClick(e)
        End Sub
    End Class

    Private Shared Function NewGrid(ParamArray keys As String()) As TestGrid
        ' The fixed 400x300 size gives CellsAreaBounds room for several rows, which FromPoint in
        ' ShownAt needs. Each key becomes a column in order, so AddRow's value i lands in the
        ' column of the i-th key.
        Dim g As New TestGrid With {.Size = New Size(400, 300)}
        For Each k In keys
            g.Cols.Add().Key = k
        Next
        Return g
    End Function

    Private Shared Function AddRow(g As iGrid, level As Integer, ParamArray values As Object()) As iGRow
        ' Level is set before any value, and values fill the cells from column 0 to the right. Any
        ' columns past the values given are left unset.
        Dim r = g.Rows.Add()
        r.Level = level
        For i As Integer = 0 To values.Length - 1
            r.Cells(i).Value = values(i)
        Next
        Return r
    End Function

    ' The row shown at display position n (0 = first under the header).
    Private Shared Function ShownAt(g As iGrid, n As Integer) As Object
        Dim a = g.CellsAreaBounds
        ' Probes 60 pixels into the cells area, at the vertical middle of the n-th row band. With
        ' a 20-pixel default row, n = 2 probes Top + 50. Returns column 0 of the row found there,
        ' or Nothing when no row is shown at that height.
        Dim c = g.Cells.FromPoint(a.Left + 60, a.Top + g.DefaultRow.Height * n + g.DefaultRow.Height \ 2)
        Return If(c Is Nothing, Nothing, g.Rows(c.RowIndex).Cells(0).Value)
    End Function

    <Fact>
    Public Sub TreeButtonHidesAndShowsChildRows()
        Dim g = NewGrid("name")
        Dim parent = AddRow(g, 0, "Fund")
        parent.TreeButton = iGTreeButtonState.Visible
        parent.Expanded = False
        AddRow(g, 1, "Equity").TreeButton = iGTreeButtonState.Visible
        AddRow(g, 2, "Italy")
        AddRow(g, 0, "Next fund")

        ' With the top row collapsed, the grandchild Italy is hidden too. Collapsed rows take no
        ' display slot, so Next fund is shown at position 1.
        Assert.False(g.Rows(2).VisibleParentExpanded)
        Assert.Equal("Next fund", ShownAt(g, 1))

        Dim b = g.Cells(0, 0).Bounds
        ' Six pixels from the left edge of a level-0 cell is where its tree button sits. The click
        ' flips Expanded, and all three hidden rows take display slots again.
        g.ClickAt(New Point(b.X + 6, b.Y + b.Height \ 2))
        Assert.True(parent.Expanded)
        Assert.Equal("Equity", ShownAt(g, 1))
        Assert.Equal("Italy", ShownAt(g, 2))
        Assert.Equal("Next fund", ShownAt(g, 3))

        ' Collapsing the middle row hides only its own child, so Next fund moves up from slot 3 to
        ' slot 2.
        g.Rows(1).Expanded = False
        Assert.False(g.Rows(2).VisibleParentExpanded)
        Assert.Equal("Next fund", ShownAt(g, 2))
    End Sub

    <Fact>
    Public Sub GroupInsertsGroupRowsWithTheGroupValueInCellMinusOne()
        Dim g = NewGrid("AssetClass", "Name")
        AddRow(g, 0, "Bond", "b1")
        AddRow(g, 0, "Equity", "e1")
        AddRow(g, 0, "Bond", "b2")
        g.GroupObject.Add("AssetClass")
        g.Group()
        ' The row is inserted between the Bond group row and b1. The second Group() moves it under
        ' Equity ahead of e1: rows keep their order inside a group, and the old group rows are
        ' replaced, not duplicated.
        g.Rows.Insert(1).Cells("AssetClass").Value = "Equity"
        g.Group()

        Dim shape = g.Rows.Select(Function(r) r.Level & ":" & If(r.Level = 0, CStr(r.Cells(-1).Value), CStr(r.Cells("Name").Value))).ToArray()
        Assert.Equal({"0:Bond", "1:b1", "1:b2", "0:Equity", "1:", "1:e1"}, shape)
        ' A group row's ordinary cells show empty text. Its group value is only in Cells(-1).
        Assert.Equal("", g.Rows(0).Cells("Name").Text)
        Assert.Equal(iGRowType.Normal, g.Rows(1).Type)
    End Sub

    <Fact>
    Public Sub SortComparesNumbersAndKeepsChildrenUnderParents()
        Dim g = NewGrid("name", "FundWgh")
        ' With SortByLevels, each level is sorted on its own. The parents go 100, 10, 9 by number
        ' (as text, "9" would come first), and c70 and c5 stay under P9, sorted among themselves.
        g.SortByLevels = True
        AddRow(g, 0, "P9", 9.0)
        AddRow(g, 1, "c5", 5.0)
        AddRow(g, 1, "c70", 70.0)
        AddRow(g, 0, "P100", 100.0)
        AddRow(g, 0, "P10", 10.0)
        g.SortObject.Clear()
        g.SortObject.Add("FundWgh", iGSortOrder.Descending)
        g.Sort()
        Assert.Equal({"P100", "P10", "P9", "c70", "c5"}, g.Rows.Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub TextAppliesFormatString()
        Dim g = NewGrid("pct", "amount")
        ' The column's FormatString applies to every cell of column 1. The cell FormatString set
        ' below overrides it for that one cell.
        g.Cols(1).CellStyle.FormatString = "{0:n}"
        Dim r = AddRow(g, 0, 0.1234, 1234.5)
        r.Cells(0).FormatString = "{0:0.00%}"
        Assert.Equal(0.1234.ToString("0.00%"), r.Cells(0).Text)
        Assert.Equal(1234.5.ToString("n"), r.Cells(1).Text)
        ' A new row's empty cell gives empty text, not a formatted zero.
        Assert.Equal("", g.Rows.Add().Cells(1).Text)
    End Sub

    <Fact>
    Public Sub UserEditCommitsTheValueSetInBeforeCommitEdit()
        Dim g = NewGrid("Crncy", "FX")
        ' SingleClickEdit lets the first click on an FX cell open the editor, with no double
        ' click.
        g.Cols("FX").CellStyle.SingleClickEdit = iGBool.True
        AddRow(g, 0, "USD", "1")
        Dim seen As New List(Of String)
        AddHandler g.CellClick, Sub(s, e) seen.Add("click " & g.CurCell.ColKey & e.RowIndex)
        AddHandler g.BeforeCommitEdit, Sub(s, e)
                                           ' During BeforeCommitEdit the cell still holds its old
                                           ' value "1", while the typed text is in NewText.
                                           seen.Add("before " & e.NewText & " old " & g.Cells(e.RowIndex, "FX").Value)
                                           ' The cell takes NewValue rather than the typed text.
                                           ' For "1.5" this becomes FormatNumber(3, 2) followed by
                                           ' " USD", with the decimal separator of the current
                                           ' culture.
                                           e.NewValue = FormatNumber(CDbl(e.NewText) * 2, 2) & " " & g.Cells(e.RowIndex, "Crncy").Value
                                       End Sub
        AddHandler g.AfterCommitEdit, Sub(s, e) seen.Add("after " & g.CurCell.ColKey)

        Dim b = g.Cells(0, "FX").Bounds
        g.ClickAt(New Point(b.X + 5, b.Y + 5))
        Assert.True(g.IsEditing)
        ' The editor is the grid's only TextBox child, and Single fails if there is none or more
        ' than one.
        g.Controls.OfType(Of TextBox)().Single().Text = "1.5"
        g.CommitEditCurCell()

        Assert.False(g.IsEditing)
        Assert.Equal(FormatNumber(CDbl("1.5") * 2, 2) & " USD", g.Cells(0, "FX").Value)
        Assert.Equal({"click FX0", "before 1.5 old 1", "after FX"}, seen.ToArray())
    End Sub

End Class
