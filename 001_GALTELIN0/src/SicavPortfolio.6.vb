' Turns clicks and hovers on the sector, style and rating charts into feedback on the form.
' Hovering outlines the point under the cursor, and clicking a sector or style slice fills the
' drill-down grid with the funds that make up that slice. Both click handlers share iGridDrill1
' and rebuild its columns and rows from scratch on every click, so the most recent click decides
' what the grid shows. Row values come from the LookThrough array of held funds: each fund's
' market value, equity share and sector or style data are combined and divided by the matching
' portfolio-wide total read from Analisi. The handlers only read LookThrough and those totals, so
' both must be filled before the user clicks, and each filled grid is sorted so the biggest
' contributor comes first.
Partial Public Class SicavPortfolio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hit-tests the click position to find which sector slice was hit, then lists each fund with
    ''' exposure to that sector and the fraction of the portfolio's whole sector amount that the
    ''' fund supplies.
    ''' </summary>
    Private Sub SectorChart_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles SectorChart.MouseDown

        Dim results As DataVisualization.Charting.HitTestResult = SectorChart.HitTest(e.X, e.Y)
        ' The default "Azioni" matches none of the Case labels below. A click that misses every
        ' data point therefore still clears and rebuilds the grid columns, but adds no rows and
        ' leaves GroupBox4's caption untouched, with myPerc staying 0.
        Dim mySect As String = "Azioni"
        Dim myPerc As Double
        ' Only a hit on a data point replaces the defaults; hits on the legend, axes or empty plot
        ' area keep them.
        If results.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
            ' The axis label is what the Select Case below matches on, so each slice label must
            ' equal one of the Case strings exactly, or that slice produces an empty grid.
            mySect = SectorChart.Series("Sectors").Points(results.PointIndex).AxisLabel
            ' First Y value of the slice, used only for the caption percentage; for example 0.1234
            ' becomes "12.34%" through FormatPercent with two decimals.
            myPerc = SectorChart.Series("Sectors").Points(results.PointIndex).YValues(0)
        End If

        With iGridDrill1

            ' Columns are removed as well as rows because the style handler rebuilds this same
            ' grid. Re-adding them here keeps the cell keys used below valid whichever handler ran
            ' last.
            .Rows.Clear()
            .Cols.Clear()
            Dim col As EvteRio.Windows.iGridLib.iGCol
            col = .Cols.Add()
            col.Width = 47
            col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
            col.CellStyle.BackColor = Color.WhiteSmoke
            ' The percent format multiplies by 100, so a raw fraction of 0.4 stored in the cell
            ' displays as 40.0%.
            col.CellStyle.FormatString = "{0:0.0%}"
            ' Keys let each row address its cells by name, and the sort at the end of the handler
            ' also refers to "FundWgh".
            col.Key = "FundWgh"

            col = .Cols.Add()
            col.Width = 85
            col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            col.Key = "FundIsin"

            col = .Cols.Add()
            col.Width = 190
            col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            col.Key = "FundName"

        End With
        Dim gRow As EvteRio.Windows.iGridLib.iGRow

        ' Scratch values shared by every branch; each is overwritten for every fund before it is
        ' read.
        Dim mySectWgh As Double, portWgh As Double

        ' Every branch follows the same pattern with a different sector field and total; for
        ' instance "Salute" reads the SANITA fields and "Materie prime" reads the
        ' MATERIALI_DI_BASE fields. A new sector needs its own branch with a matching label,
        ' weight field and amount field.
        Select Case mySect
            Case "Ciclici"
                GroupBox4.Text = "Posizioni sul settore dei CICLICI [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    ' Funds with no positive weight in this sector are skipped, so only funds that
                    ' contribute get a row.
                    If LookThrough(i).SECTOR_ALLOCATION.CICLICI_WGH > 0 Then
                        ' Market value of the holding: adjusted last price times quantity held.
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        ' Fund's amount in the sector divided by the portfolio's total amount for
                        ' that sector. Example: sector weight 0.2, equity weight 0.8, holding
                        ' value 10,000 and sector total 4,000 give 0.2 × 0.8 × 10,000 / 4,000 =
                        ' 0.4, shown as 40.0%.
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.CICLICI_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.CICLICI_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Difensivi"
                GroupBox4.Text = "Posizioni sul settore dei DIFENSIVI [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).SECTOR_ALLOCATION.DIFENSIVI_WGH > 0 Then
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.DIFENSIVI_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.DIFENSIVI_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Energia"
                GroupBox4.Text = "Posizioni sul settore ENERGIA [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).SECTOR_ALLOCATION.ENERGIA_WGH > 0 Then
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.ENERGIA_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.ENERGIA_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Finanziari"
                GroupBox4.Text = "Posizioni sul settore dei SERVIZI FINANZIARI [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).SECTOR_ALLOCATION.FINANZIARI_WGH > 0 Then
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.FINANZIARI_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.FINANZIARI_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Immobiliare"
                GroupBox4.Text = "Posizioni sul settore IMMOBILIARE [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).SECTOR_ALLOCATION.IMMOBILIARI_WGH > 0 Then
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.IMMOBILIARI_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.IMMOBILIARI_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Industriali"
                GroupBox4.Text = "Posizioni sul settore INDUSTRIALE [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).SECTOR_ALLOCATION.INDUSTRIALI_WGH > 0 Then
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.INDUSTRIALI_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.INDUSTRIALI_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Materie prime"
                GroupBox4.Text = "Posizioni sul settore MATERIALI DI BASE [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH > 0 Then
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.MATERIALI_DI_BASE_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Salute"
                GroupBox4.Text = "Posizioni sul settore SALUTE [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).SECTOR_ALLOCATION.SANITA_WGH > 0 Then
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.SANITA_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.SANITA_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Tecnologia"
                GroupBox4.Text = "Posizioni sulla TECNOLOGIA [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).SECTOR_ALLOCATION.TECNOLOGICI_WGH > 0 Then
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.TECNOLOGICI_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.TECNOLOGICI_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Telecom"
                GroupBox4.Text = "Posizioni sul settore TELECOMUNICAZIONI [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).SECTOR_ALLOCATION.TELCOM_WGH > 0 Then
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.TELCOM_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.TELCOM_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Utilities"
                GroupBox4.Text = "Posizioni sul settore delle UTILITIES [" & FormatPercent(myPerc, 2) & "]"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).SECTOR_ALLOCATION.UTILITIES_WGH > 0 Then
                        portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        mySectWgh = LookThrough(i).SECTOR_ALLOCATION.UTILITIES_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.SECTOR_ALLOCATION_AMT.UTILITIES_AMT
                        gRow = iGridDrill1.Rows.Add
                        gRow.Cells("FundWgh").Value = mySectWgh
                        gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                        gRow.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
        End Select

        ' A descending sort on the fraction column puts the largest contributor on top; it also
        ' runs when no case matched and the grid is empty.
        With iGridDrill1
            .SortObject.Clear()
            .SortObject.Add("FundWgh", EvteRio.Windows.iGridLib.iGSortOrder.Descending)
            .Sort()
        End With
    End Sub

    ''' <summary>
    ''' Hover feedback: resets the border on every point of the first series, then gives only the
    ''' point under the cursor a white 2-pixel outline, so at most one point is highlighted at a
    ''' time.
    ''' </summary>
    Private Sub ChartStyle_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ChartStyle.MouseMove
        Dim results As DataVisualization.Charting.HitTestResult = ChartStyle.HitTest(e.X, e.Y)
        ' Resetting before the hit check means that moving off every point clears the previous
        ' highlight.
        For Each pt As DataVisualization.Charting.DataPoint In ChartStyle.Series(0).Points
            pt.BorderWidth = 0
        Next
        ' A negative PointIndex means the cursor is over no data point; leaving here after the
        ' reset keeps the chart free of outlines.
        If results.PointIndex < 0 Then Exit Sub  '# see if a DataPoint was clicked

        If results.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
            With ChartStyle.Series(0).Points(results.PointIndex)
                .BorderColor = Drawing.Color.White
                .BorderWidth = 2
            End With
        End If

    End Sub

    ''' <summary>
    ''' Same drill-down as the sector chart, but by investment style. Each fund belongs to a single
    ''' style through its STYLE field, so no sector weight enters the formula, and the caption goes
    ''' to ClassiDettaglio instead of GroupBox4.
    ''' </summary>
    Private Sub ChartStyle_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ChartStyle.MouseDown

        Dim results As DataVisualization.Charting.HitTestResult = ChartStyle.HitTest(e.X, e.Y)
        ' Stays unassigned when the click misses a data point; Nothing then matches no Case
        ' string, so the grid ends up with its columns but no rows.
        Dim myCateg As String
        If results.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
            ' The clicked point's axis label must read exactly "Value", "Growth" or "Blend" to
            ' select a branch below.
            myCateg = ChartStyle.Series("Stili").Points(results.PointIndex).AxisLabel
        End If

        ' Rebuilds the same three keyed columns as the sector handler, so rows written below find
        ' the same cell keys whichever chart was clicked first.
        With iGridDrill1

            .Rows.Clear()
            .Cols.Clear()
            Dim col As EvteRio.Windows.iGridLib.iGCol
            col = .Cols.Add()
            col.Width = 47
            col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
            col.CellStyle.BackColor = Color.WhiteSmoke
            col.CellStyle.FormatString = "{0:0.0%}"
            col.Key = "FundWgh"

            col = .Cols.Add()
            col.Width = 85
            col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            col.Key = "FundIsin"

            col = .Cols.Add()
            col.Width = 190
            col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            col.Key = "FundName"

        End With
        Dim gRow As EvteRio.Windows.iGridLib.iGRow

        Dim mySectWgh As Double, portWgh As Double

        Select Case myCateg
            Case "Value"
                ClassiDettaglio.Text = "Contributo di ogni Sicav allo stile VALUE"
                For i As Integer = 0 To LookThrough.Length - 1
                    ' Only funds whose STYLE string equals the clicked label exactly are listed;
                    ' all others are skipped.
                    If LookThrough(i).STYLE <> "Value" Then Continue For
                    portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                    ' Fraction of the style total that this fund supplies: the equity share of the
                    ' holding's market value over Analisi.STYLE_VALUE_AMT. Example: equity weight
                    ' 0.5 on a 20,000 holding against a style total of 50,000 gives 0.5 × 20,000 /
                    ' 50,000 = 0.2, shown as 20.0%.
                    mySectWgh = LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.STYLE_VALUE_AMT
                    gRow = iGridDrill1.Rows.Add
                    gRow.Cells("FundWgh").Value = mySectWgh
                    gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                    gRow.Cells("FundName").Value = LookThrough(i).NAME
                Next
            ' Growth and Blend repeat the Value branch; only the label compared with STYLE and the
            ' total divided by (STYLE_GROWTH_AMT or STYLE_BLEND_AMT) change.
            Case "Growth"
                ClassiDettaglio.Text = "Contributo di ogni Sicav allo stile GROWTH"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).STYLE <> "Growth" Then Continue For
                    portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                    mySectWgh = LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.STYLE_GROWTH_AMT
                    gRow = iGridDrill1.Rows.Add
                    gRow.Cells("FundWgh").Value = mySectWgh
                    gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                    gRow.Cells("FundName").Value = LookThrough(i).NAME
                Next
            Case "Blend"
                ClassiDettaglio.Text = "Contributo di ogni Sicav allo stile BLEND"
                For i As Integer = 0 To LookThrough.Length - 1
                    If LookThrough(i).STYLE <> "Blend" Then Continue For
                    portWgh = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                    mySectWgh = LookThrough(i).CLASS_ALLOCATION.EquityWgh * portWgh / Analisi.STYLE_BLEND_AMT
                    gRow = iGridDrill1.Rows.Add
                    gRow.Cells("FundWgh").Value = mySectWgh
                    gRow.Cells("FundIsin").Value = LookThrough(i).ISIN
                    gRow.Cells("FundName").Value = LookThrough(i).NAME
                Next

        End Select

        ' Same descending sort as the sector drill-down, so the fund contributing most to the
        ' style is listed first.
        With iGridDrill1
            .SortObject.Clear()
            .SortObject.Add("FundWgh", EvteRio.Windows.iGridLib.iGSortOrder.Descending)
            .Sort()
        End With

    End Sub

    ''' <summary>
    ''' Applies the same hover outline logic as the style chart to the rating chart's first series,
    ''' clearing all borders before highlighting the hovered point.
    ''' </summary>
    Private Sub RatingChart_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RatingChart.MouseMove
        Dim results As DataVisualization.Charting.HitTestResult = RatingChart.HitTest(e.X, e.Y)
        For Each pt As DataVisualization.Charting.DataPoint In RatingChart.Series(0).Points
            pt.BorderWidth = 0
        Next
        ' No point under the cursor: the borders were already reset above, so nothing stays
        ' highlighted.
        If results.PointIndex < 0 Then Exit Sub  '# see if a DataPoint was clicked

        If results.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
            With RatingChart.Series(0).Points(results.PointIndex)
                .BorderColor = Drawing.Color.White
                .BorderWidth = 2
            End With
        End If

    End Sub

    ''' <summary>
    ''' Supplies the rating chart's tooltip. Over a data point, the tooltip shows that point's axis
    ''' label from the series named "Ratings"; over any other chart element, e.Text is left as
    ''' received.
    ''' </summary>
    Private Sub RatingChart_GetToolTipText(sender As Object, e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles RatingChart.GetToolTipText
        Select Case e.HitTestResult.ChartElementType

            Case DataVisualization.Charting.ChartElementType.DataPoint
                ' A negative index addresses no point in the collection, so the handler returns
                ' before the lookup below.
                If e.HitTestResult.PointIndex < 0 Then Exit Sub  '# see if a DataPoint was clicked
                Dim myRating As String = Me.RatingChart.Series("Ratings").Points(e.HitTestResult.PointIndex).AxisLabel
                e.Text = myRating
        End Select
    End Sub

End Class
