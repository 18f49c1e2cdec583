' Sets up the SICAV portfolio form's grids when the form loads and handles mouse interaction on
' two charts. On load, columns are built for the holdings grid and the look-through grid. Other
' code addresses cells by the string keys set on these columns. On either chart, hovering outlines
' the point under the cursor, and the tooltip shows that point's axis label. Clicking the class
' chart rebuilds the detail grid. The grid lists each fund's share of the chosen asset class,
' computed from the LookThrough array and the class totals in Analisi, so both must be filled
' before the first click.
Imports System.Windows.Forms.DataVisualization.Charting
Imports EvteRio.Windows.iGridLib

Partial Public Class SicavPortfolio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns and rows are cleared and re-added, so the grid always starts empty with this exact
    ''' column order. Cells are read and written through each column's Key rather than its header
    ''' text.
    ''' </summary>
    Private Sub SicavPortfolio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me.iGridSicav
            .Header.Visible = True
            .RowHeader.Visible = False
            .Cols.Clear()
            .Rows.Clear()
            .BorderStyle = CType(BorderStyle.Fixed3D, iGBorderStyle)
            .GridLines.Horizontal.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            .GridLines.Horizontal.Width = 1
            .GridLines.Horizontal.Color = Color.LightGray
            .GridLines.Vertical.Width = 1
            .GridLines.Vertical.Color = Color.LightGray
            .BackColor = Color.WhiteSmoke
            Dim col As iGCol
            ' The header reads "Quote", but the key is "Shares", so code that fills or reads this
            ' column must use "Shares".
            col = .Cols.Add
            With col
                .Width = 65
                .CellStyle.SingleClickEdit = iGBool.True
                ' The format "#.##" shows at most two decimals and drops trailing zeros and a
                ' leading zero. For example, 12.50 shows as "12.5" and 0.25 as ".25".
                .CellStyle.FormatString = "{0:#.##}"
                .CellStyle.Type = iGCellType.Text
                .CellStyle.TextAlign = iGContentAlignment.MiddleRight
                .Text = "Quote"
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .Key = "Shares"
            End With
            col = .Cols.Add
            With col
                .Width = 280
                .CellStyle.SingleClickEdit = iGBool.True
                .CellStyle.Type = iGCellType.Text
                .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                .Text = "Nome SICAV"
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .Key = "FundName"
            End With
            col = .Cols.Add
            With col
                .Width = 85
                .CellStyle.SingleClickEdit = iGBool.True
                .CellStyle.Type = iGCellType.Text
                .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                .Text = "ISIN"
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .Key = "FundIsin"
            End With
            col = .Cols.Add
            With col
                .Width = 50
                .CellStyle.SingleClickEdit = iGBool.True
                .CellStyle.Type = iGCellType.Text
                .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                .Text = "Valuta"
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .Key = "FundCrncy"
            End With
            col = .Cols.Add
            With col
                .Width = 55
                .CellStyle.SingleClickEdit = iGBool.True
                .CellStyle.FormatString = "{0:#.##}"
                .CellStyle.Type = iGCellType.Text
                .CellStyle.TextAlign = iGContentAlignment.MiddleRight
                .Text = "Carico"
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .Key = "AvgCost"
            End With
            col = .Cols.Add
            With col
                .Width = 55
                .CellStyle.SingleClickEdit = iGBool.True
                .CellStyle.FormatString = "{0:#.##}"
                .CellStyle.Type = iGCellType.Text
                .CellStyle.TextAlign = iGContentAlignment.MiddleRight
                .Text = "last NAV"
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .Key = "LastNAV"
            End With
            col = .Cols.Add
            With col
                .Width = 55
                .CellStyle.SingleClickEdit = iGBool.True
                ' Unlike the other numeric columns, this one groups thousands and always shows two
                ' decimals. For example, 1234.5 shows as "1,234.50".
                .CellStyle.FormatString = "{0:#,##.00}"
                .CellStyle.Type = iGCellType.Text
                .CellStyle.TextAlign = iGContentAlignment.MiddleRight
                .Text = "Ammontare"
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .Key = "Amount"
            End With

        End With
        ' The look-through grid has three read-only text columns on a linen background with
        ' word-wrapped headers. Two more columns follow with no header text, keyed "free1" and
        ' "free2", and they keep the grid's default cell style.
        With Me.GridLookThrough
            ' Set the border
            .BorderStyle = CType(BorderStyle.Fixed3D, iGBorderStyle)
            .BorderWidth = 1
            .BorderColor = Color.DarkGray
            .Cols.Clear()
            .Rows.Clear()
            Dim col As iGCol
            .RowHeader.Visible = False
            .GridLines.Horizontal.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            .GridLines.Horizontal.Width = 1
            .GridLines.Horizontal.Color = Color.Beige
            .GridLines.Vertical.Width = 1
            .GridLines.Vertical.Color = Color.Beige
            col = .Cols.Add
            col.Text = "ISIN"
            col.Width = 130
            ' Single-click editing is off and the cells are read-only, so users cannot change the
            ' ISIN, name or currency shown here.
            col.CellStyle.SingleClickEdit = iGBool.False
            col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
            col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            col.CellStyle.Type = iGCellType.Text
            col.CellStyle.TextAlign = iGContentAlignment.TopLeft
            col.CellStyle.ReadOnly = iGBool.True
            col.CellStyle.BackColor = Color.Linen
            col.Key = "isin"
            col = .Cols.Add
            col.Text = "Nome fondo"
            col.Width = 200
            col.CellStyle.SingleClickEdit = iGBool.False
            col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
            col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            col.CellStyle.Type = iGCellType.Text
            col.CellStyle.TextAlign = iGContentAlignment.TopLeft
            col.CellStyle.ReadOnly = iGBool.True
            col.CellStyle.BackColor = Color.Linen
            col.Key = "name"
            col = .Cols.Add
            col.Text = "Crncy"
            col.Width = 65
            col.CellStyle.SingleClickEdit = iGBool.False
            col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
            col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            col.CellStyle.Type = iGCellType.Text
            col.CellStyle.TextAlign = iGContentAlignment.TopLeft
            col.CellStyle.ReadOnly = iGBool.True
            col.CellStyle.BackColor = Color.Linen
            col.Key = "crncy"
            col = .Cols.Add
            ' No header text, cell type or read-only flag is set here, so these two columns take
            ' the grid defaults.
            col.Width = 50
            col.Key = "free1"

            col = .Cols.Add
            col.Width = 160
            col.Key = "free2"
        End With
    End Sub

    ''' <summary>
    ''' Every mouse move first clears the border on all points of the first series, then outlines
    ''' only the point under the cursor. Because of that reset, at most one point is highlighted at
    ''' a time.
    ''' </summary>
    Private Sub ClassChart_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ClassChart.MouseMove
        Dim result As HitTestResult = ClassChart.HitTest(e.X, e.Y)
        ' Reset data point attributes
        For Each point As DataPoint In ClassChart.Series(0).Points
            point.BorderWidth = 0
        Next

        ' If mouse is over a data point 
        If result.PointIndex >= 0 Then
            If result.ChartElementType = ChartElementType.DataPoint Then

                ' Get reference to the data point and set it's attributes
                Dim dp As DataPoint = ClassChart.Series(0).Points(result.PointIndex)
                dp.BorderColor = Color.White
                dp.BorderWidth = 2
            End If
        End If
    End Sub

    ''' <summary>
    ''' The tooltip text is the hovered point's axis label from the "Classes" series. Other chart
    ''' elements get no tooltip text from this handler.
    ''' </summary>
    Private Sub ClassChart_GetToolTipText(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles ClassChart.GetToolTipText
        Select Case e.HitTestResult.ChartElementType

            ' Check for a data point
            Case ChartElementType.DataPoint
                ' Check if the index is valid
                If e.HitTestResult.PointIndex >= 0 Then

                    ' Get the label of the data point
                    Dim Classe As String = ClassChart.Series("Classes").Points(e.HitTestResult.PointIndex).AxisLabel

                    ' Display chart element info in the ToolTip
                    e.Text = Classe
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the detail grid to show how much each fund contributes to the asset class that was
    ''' clicked. The grid is then sorted so the largest contributors come first.
    ''' </summary>
    Private Sub ClassChart_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ClassChart.MouseDown
        Dim result As HitTestResult = ClassChart.HitTest(e.X, e.Y)
        ' The default makes a click that misses every data point show the equity breakdown.
        Dim classeNAME As String = "Azioni"

        ' If mouse is over a data point 
        If result.ChartElementType = ChartElementType.DataPoint Then
            classeNAME = ClassChart.Series("Classes").Points(result.PointIndex).AxisLabel
        End If

        ' Rows are cleared before columns, and the columns are re-added on every click, so no rows
        ' from an earlier click remain.
        With Me.iGridDettaglio
            .Rows.Clear()
            .Cols.Clear()

            Dim col As iGCol

            col = .Cols.Add
            col.Width = 47
            col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
            col.CellStyle.BackColor = Color.WhiteSmoke
            ' The percent format multiplies by 100. For example, a weight of 0.123 shows as
            ' "12.3%".
            col.CellStyle.FormatString = "{0:0.0%}"
            col.Key = "FundWgh"

            col = .Cols.Add
            col.Width = 85
            col.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
            col.Key = "FundIsin"

            col = .Cols.Add
            col.Width = 190
            col.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
            col.Key = "FundName"

        End With

        Dim classiRow As iGRow
        Dim classWgh, classMV As Double
        ' The clicked label is matched against four fixed Italian class names. For any other
        ' label, no rows are added and the ClassiDettaglio caption keeps its previous text.
        Select Case classeNAME
            Case "Azioni"
                ClassiDettaglio.Text = "Contributo di ogni Sicav alla PARTE AZIONARIA"

                For j As Integer = 0 To LookThrough.Length - 1
                    ' Funds with any non-zero equity weight are listed, as in the bond, cash
                    ' and other branches below, so negative weights are listed too.
                    If Not LookThrough(j).CLASS_ALLOCATION.EquityWgh = 0 Then
                        ' The fund's market value is its adjusted last price times the quantity
                        ' held in the portfolio.
                        classMV = LookThrough(j).HeldInPortfolio.LastPriceAdj * LookThrough(j).HeldInPortfolio.Qty
                        ' The fund's weight in the class is its equity fraction times its market
                        ' value, divided by the portfolio's total equity amount. For example,
                        ' EquityWgh 0.6 with price 10 and quantity 1000 gives MV 10000 and 6000 in
                        ' equities. Against an EquityAmt of 20000 that is 0.3, shown as "30.0%".
                        ' If EquityAmt is 0, the Double division gives Infinity or NaN and does
                        ' not raise.
                        classWgh = LookThrough(j).CLASS_ALLOCATION.EquityWgh * classMV / Analisi.CLASS_ALLOCATION_AMT.EquityAmt
                        classiRow = iGridDettaglio.Rows.Add
                        classiRow.Cells("FundWgh").Value = classWgh
                        classiRow.Cells("FundIsin").Value = LookThrough(j).ISIN
                        classiRow.Cells("FundName").Value = LookThrough(j).NAME
                    End If
                Next
            ' This branch uses the same calculation as the equity branch, but with the fund's
            ' BondWgh and the portfolio-wide BondAmt.
            Case "Obbligazioni"
                ClassiDettaglio.Text = "Contributo di ogni Sicav alla PARTE OBBLIGAZIONARIA"

                For j As Integer = 0 To LookThrough.Length - 1
                    If Not LookThrough(j).CLASS_ALLOCATION.BondWgh = 0 Then
                        classMV = LookThrough(j).HeldInPortfolio.LastPriceAdj * LookThrough(j).HeldInPortfolio.Qty
                        ' For example, BondWgh 0.5 with MV 8000 against a BondAmt of 16000 gives
                        ' 0.25.
                        classWgh = LookThrough(j).CLASS_ALLOCATION.BondWgh * classMV / Analisi.CLASS_ALLOCATION_AMT.BondAmt
                        classiRow = iGridDettaglio.Rows.Add
                        classiRow.Cells("FundWgh").Value = classWgh
                        classiRow.Cells("FundIsin").Value = LookThrough(j).ISIN
                        classiRow.Cells("FundName").Value = LookThrough(j).NAME
                    End If
                Next
            ' This branch uses the same calculation with CashWgh and CashAmt, listing only funds
            ' whose cash weight is non-zero.
            Case "Liquidità"
                ClassiDettaglio.Text = "Contributo di ogni Sicav alla LIQUIDITA'"

                For j As Integer = 0 To LookThrough.Length - 1
                    If Not LookThrough(j).CLASS_ALLOCATION.CashWgh = 0 Then
                        classMV = LookThrough(j).HeldInPortfolio.LastPriceAdj * LookThrough(j).HeldInPortfolio.Qty
                        classWgh = LookThrough(j).CLASS_ALLOCATION.CashWgh * classMV / Analisi.CLASS_ALLOCATION_AMT.CashAmt
                        classiRow = iGridDettaglio.Rows.Add
                        classiRow.Cells("FundWgh").Value = classWgh
                        classiRow.Cells("FundIsin").Value = LookThrough(j).ISIN
                        classiRow.Cells("FundName").Value = LookThrough(j).NAME
                    End If
                Next
            ' This branch uses the same calculation with OtherWgh and OtherAmt for assets outside
            ' equity, bonds and cash.
            Case "Altro"
                ClassiDettaglio.Text = "Contributo di ogni Sicav su altri attivi'"

                For j As Integer = 0 To LookThrough.Length - 1
                    If Not LookThrough(j).CLASS_ALLOCATION.OtherWgh = 0 Then

                        classMV = LookThrough(j).HeldInPortfolio.LastPriceAdj * LookThrough(j).HeldInPortfolio.Qty

                        classWgh = LookThrough(j).CLASS_ALLOCATION.OtherWgh * classMV / Analisi.CLASS_ALLOCATION_AMT.OtherAmt

                        classiRow = iGridDettaglio.Rows.Add
                        classiRow.Cells("FundWgh").Value = classWgh
                        classiRow.Cells("FundIsin").Value = LookThrough(j).ISIN
                        classiRow.Cells("FundName").Value = LookThrough(j).NAME
                    End If
                Next
        End Select
        ' Sorting happens only after every row is added. Because the sort key is FundWgh, the
        ' weights must be stored as numbers for a numeric descending order.
        With Me.iGridDettaglio
            .SortObject.Clear()
            .SortObject.Add("FundWgh", iGSortOrder.Descending)
            .Sort()
        End With
    End Sub

    ''' <summary>
    ''' Hover highlighting for the geographic chart works the same way as for the class chart. It
    ''' resets every point of the first series, then outlines the hovered point with a 2-pixel white
    ''' border.
    ''' </summary>
    Private Sub GeoChart_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GeoChart.MouseMove
        Dim result As HitTestResult = GeoChart.HitTest(e.X, e.Y)

        ' Reset data point attributes
        For Each point As DataPoint In GeoChart.Series(0).Points
            point.BorderWidth = 0
        Next

        ' If mouse is over a data point 
        If result.PointIndex >= 0 Then
            If result.ChartElementType = ChartElementType.DataPoint Then

                ' Get reference to the data point and set it's attributes
                Dim dp As DataPoint = GeoChart.Series(0).Points(result.PointIndex)
                dp.BorderColor = Color.White
                dp.BorderWidth = 2
            End If
        End If


    End Sub

    ''' <summary>
    ''' The tooltip shows the hovered point's axis label from the "Geo" series. It is set only for
    ''' data points with a valid index.
    ''' </summary>
    Private Sub GeoChart_GetToolTipText(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles GeoChart.GetToolTipText
        Select Case e.HitTestResult.ChartElementType
            ' Check for a data point
            Case ChartElementType.DataPoint
                ' Check if the index is valid
                If e.HitTestResult.PointIndex >= 0 Then

                    ' Get the label of the data point
                    Dim GeoArea As String = GeoChart.Series("Geo").Points(e.HitTestResult.PointIndex).AxisLabel

                    ' Display chart element info in the ToolTip
                    e.Text = GeoArea
                End If
        End Select
    End Sub

End Class
