Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class SicavPortfolio
    Inherits System.Windows.Forms.Form

#Region "Geo Chart"
    ''' <summary>
    ''' Runs on every mouse press on the geographic chart. It hit-tests the click position, rebuilds
    ''' iGridDrill1 from scratch, and fills it with the look-through funds that hold the region
    ''' under the cursor, one row per fund. Each row carries that fund's share of the portfolio's
    ''' total amount in the region. The rows are then sorted so the largest contributor is on top.
    ''' The grid is cleared even when the click misses every slice.
    ''' </summary>
    Private Sub GeoChart_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GeoChart.MouseDown
        ' Stays at its default of 0 when the click is not on a data point; it is read only inside
        ' the matched Case branches to build the GroupBox4 caption.
        Dim SelectedGeoValue As Double
        Dim result As HitTestResult = GeoChart.HitTest(e.X, e.Y)
        ' The default label matches none of the Case strings below. A click outside any data point
        ' therefore falls through to Case Else, leaving the grid with columns but no rows and the
        ' GroupBox4 caption unchanged.
        Dim SelectedGeo As String = "Azioni"
        ' Check selected chart element
        If result.ChartElementType = ChartElementType.DataPoint Then
            ' The slice's AxisLabel is what selects the branch below, so the labels put on the
            ' "Geo" series must match the Case strings character for character.
            SelectedGeo = GeoChart.Series("Geo").Points(result.PointIndex).AxisLabel
            ' The first Y value of the slice is shown through FormatPercent with two decimals, so
            ' a value of 0.1234 appears as 12.34% in the caption (separator per current culture).
            SelectedGeoValue = GeoChart.Series("Geo").Points(result.PointIndex).YValues(0)
        End If

        ' Scratch values reused by every Case branch and overwritten for each fund before use, so
        ' nothing carries over between funds.
        Dim lkTroughAddWgh As Double, lkThroughFundValue As Double

        'Sezione che carica il foglio dirilli down
        '***********************************************************
        Dim c1 As iGCol, rr As iGRow
        ' Rows and columns are both cleared and re-added on each click, so column settings always
        ' come from this block and never from a previous drill-down.
        With iGridDrill1
            .Rows.Clear()
            .Cols.Clear()

            c1 = .Cols.Add()
            With c1
                ' The FormatString multiplies the stored fraction by 100, so a cell value of 0.256
                ' displays as 25.6%.
                .Width = 47
                .CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
                .CellStyle.BackColor = Color.WhiteSmoke
                .CellStyle.FormatString = "{0:0.0%}"
                ' These keys are used both for cell access in every Case branch and for the sort
                ' at the end; renaming one means changing all of those references together.
                .Key = "FundWgh"

            End With
            c1 = .Cols.Add()
            With c1
                .Width = 85
                .CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
                .Key = "FundIsin"
            End With
            c1 = .Cols.Add()
            With c1
                .Width = 230
                .CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
                .Key = "FundName"
            End With
        End With
        '***********************************************************

        Select Case SelectedGeo
            ' Every branch follows the same pattern, differing only in the caption text, the
            ' per-fund region weight field and the portfolio region amount field. A new region
            ' needs its own branch, with a Case string equal to the chart's axis label.
            Case "Africa"
                GroupBox4.Text = "Contributori alla posizione su AFRICA [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    ' Funds with zero or negative weight in the region are skipped, so only funds
                    ' with positive exposure appear in the drill-down.
                    If LookThrough(i).GEO_ALLOCATION.AFRICA_WGH > 0 Then
                        ' Market value of the fund position: adjusted last price times quantity
                        ' held.
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        ' Contribution equals region weight times equity weight times position
                        ' value, divided by the portfolio's amount in Africa. Example: 0.30 × 0.80
                        ' × 100,000 / 480,000 = 0.05, shown as 5.0%. If the region amount were 0,
                        ' Double division would give Infinity or NaN rather than raise an error.
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.AFRICA_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.AFRICA_AMT
                        ' Rows are appended in LookThrough order; the final sort reorders them.
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Asia sviluppata"
                GroupBox4.Text = "Contributori alla posizione su ASIA SVILUPPATA [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.ASIA_DM_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.ASIA_DM_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.ASIA_DM_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Asia emergente"
                GroupBox4.Text = "Contributori alla posizione su ASIA EMERGENTE [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.ASIA_EM_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.ASIA_EM_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.ASIA_EM_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Australasia"
                GroupBox4.Text = "Contributori alla posizione su AUSTRALASIA [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.AUSTRALASIA_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.AUSTRALASIA_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.AUSTRALASIA_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Canada"
                GroupBox4.Text = "Contributori alla posizione su CANADA [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.CANADA_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.CANADA_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.CANADA_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            ' Same calculation as the other regions, using the Eurozone weight and amount fields.
            Case "Eurozona"
                GroupBox4.Text = "Contributori alla posizione su EUROZONA [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.EUROZONA_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.EUROZONA_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.EUROZONA_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Europa emergente"
                GroupBox4.Text = "Contributori alla posizione su EUROPA EMERGENTE [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.EU_EM_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.EU_EM_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.EU_EM_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Europa ex-EUR"
                GroupBox4.Text = "Contributori alla posizione su EUROPA ex-EUR [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.EU_ExEUR_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.EU_ExEUR_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.EU_ExEUR_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Giappone"
                GroupBox4.Text = "Contributori alla posizione su GIAPPONE [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.JAPAN_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.JAPAN_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.JAPAN_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "America latina"
                GroupBox4.Text = "Contributori alla posizione su AMERICA LATINA [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.LATAM_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.LATAM_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.LATAM_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "Medio oriente"
                GroupBox4.Text = "Contributori alla posizione su MEDIO ORIENTE [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.MIDDLE_EAST_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.MIDDLE_EAST_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.MIDDLE_EAST_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            Case "UK"
                GroupBox4.Text = "Contributori alla posizione su UK [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.UK_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.UK_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.UK_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            ' Last listed region; any label not covered by a Case, including the default, goes to
            ' Case Else.
            Case "USA"
                GroupBox4.Text = "Contributori alla posizione su USA [" & FormatPercent(SelectedGeoValue, 2) & "]"
                For i = 0 To LookThrough.Length - 1
                    If LookThrough(i).GEO_ALLOCATION.USA_WGH > 0 Then
                        lkThroughFundValue = LookThrough(i).HeldInPortfolio.LastPriceAdj * LookThrough(i).HeldInPortfolio.Qty
                        lkTroughAddWgh = LookThrough(i).GEO_ALLOCATION.USA_WGH * LookThrough(i).CLASS_ALLOCATION.EquityWgh * lkThroughFundValue / Analisi.GEO_ALLOCATION_AMT.USA_AMT
                        rr = iGridDrill1.Rows.Add()
                        rr.Cells("FundWgh").Value = lkTroughAddWgh
                        rr.Cells("FundIsin").Value = LookThrough(i).ISIN
                        rr.Cells("FundName").Value = LookThrough(i).NAME
                    End If
                Next
            ' Reached for clicks off the data points and for unlisted labels; the grid stays empty
            ' and the caption keeps its previous text.
            Case Else
                'do nothing
        End Select
        ' Sorting on the FundWgh key puts the highest contribution first. It also runs on an empty
        ' grid, where it has no visible effect.
        With iGridDrill1
            .SortObject.Clear()
            .SortObject.Add("FundWgh", iGSortOrder.Descending)
            .Sort()
        End With
    End Sub

    Private u() As AreeGeografiche

#End Region

#Region "SectorChart"
    ''' <summary>
    ''' Supplies the tooltip for the sector chart: hovering a data point shows its axis label. For
    ''' any other element type e.Text is left as the chart set it.
    ''' </summary>
    Private Sub SectorChart_GetToolTipText(sender As Object, e As ToolTipEventArgs) Handles SectorChart.GetToolTipText
        Select Case e.HitTestResult.ChartElementType
            Case ChartElementType.DataPoint
                ' A negative PointIndex means no point was hit, so the check avoids indexing the
                ' Points collection out of range.
                If e.HitTestResult.PointIndex >= 0 Then
                    ' Reads from the series named "Sectors", while the hover highlight below uses
                    ' Series(0). Tooltip and highlight refer to the same slice only while
                    ' "Sectors" is the first series.
                    Dim label As String = SectorChart.Series("Sectors").Points(e.HitTestResult.PointIndex).AxisLabel
                    e.Text = label
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Highlights the sector slice under the mouse with a white border on every mouse move, so
    ''' exactly one slice (or none) is outlined at a time.
    ''' </summary>
    Private Sub SectorChart_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles SectorChart.MouseMove
        Dim result As HitTestResult = SectorChart.HitTest(e.X, e.Y)

        ' Reset data point attributes
        For Each point As DataPoint In SectorChart.Series(0).Points
            ' Clearing every border first removes the outline from the previously hovered slice.
            ' Without this loop, slices passed over earlier would stay outlined. Only the width is
            ' reset; the white color stays but is invisible at width 0.
            point.BorderWidth = 0
        Next
        ' If data point found change the border parameters
        If result.PointIndex >= 0 Then
            If result.ChartElementType = ChartElementType.DataPoint Then
                Dim point As DataPoint = SectorChart.Series(0).Points(result.PointIndex)
                point.BorderColor = Color.White
                ' A width of 2 on the hovered point makes it stand out against the reset borders
                ' of the others until the next mouse move clears it again.
                point.BorderWidth = 2
            End If
        End If


    End Sub
#End Region


End Class
