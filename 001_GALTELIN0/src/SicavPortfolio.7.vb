' Drives the look-through form's chart drill-down, chart hover, printing and Excel import.
' Clicking a bar of RatingChart rebuilds iGridDrill2 with each fund's contribution to that rating
' bucket, computed from the LookThrough array and the portfolio-wide figures in Analisi. Hovering
' MaturityChart highlights the bar under the pointer and empties the rows of that same grid. The
' print button hands docToPrint to the dialog, whose PrintPage handler draws a summary page, a
' chart page and then the GridLookThrough tree, paging with a static counter. The Excel import
' fills iGridSicav from four sheet columns, clears the detail and look-through grids and leaves
' the report button disabled.
Imports System.Drawing.Printing
Imports EvteRio.Windows.iGridLib

Partial Public Class SicavPortfolio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the drill-down grid for the rating bar under the mouse. The columns are recreated
    ''' on every click, and the cells below are addressed by the keys set here, so a key renamed
    ''' here must be renamed in every Case branch too.
    ''' </summary>
    Private Sub RatingChart_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RatingChart.MouseDown
        Dim mHit As DataVisualization.Charting.HitTestResult = RatingChart.HitTest(e.X, e.Y)
        ' A click that misses every data point falls back to the AAA bucket, so the grid is never
        ' left with columns only because of a miss.
        Dim mRating As String = "AAA"
        If mHit.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
            ' The bar's axis label is the bucket name that the Select Case below matches. A label
            ' matching none of the cases leaves the grid with columns but no rows and DettagliBond
            ' unchanged.
            mRating = RatingChart.Series("Ratings").Points(mHit.PointIndex).AxisLabel
        End If
        With iGridDrill2
            .Rows.Clear()
            .Cols.Clear()
            Dim mCol As iGCol = .Cols.Add()
            mCol.Width = 47
            mCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
            mCol.CellStyle.BackColor = Color.WhiteSmoke
            ' The percent format multiplies by 100, so a stored 0.1 shows as 10.0%.
            mCol.CellStyle.FormatString = "{0:0.0%}"
            mCol.Key = "FundWgh"
            mCol = .Cols.Add()
            mCol.Width = 85
            mCol.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
            mCol.Key = "FundIsin"
            mCol = .Cols.Add()
            mCol.Width = 200
            mCol.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
            mCol.Key = "FundName"
        End With
        ' Every branch runs the same loop against a different RTG_ALLOCATION member. The label
        ' "<B" maps to B_minus and "NR" maps to NR. Funds with a zero or negative share in the
        ' bucket get no row.
        Select Case mRating
            Case "AAA"
                DettagliBond.Text = "Contribuzione alle posizioni AAA"
                For w As Integer = 0 To LookThrough.Length - 1
                    With LookThrough(w)
                        If .RTG_ALLOCATION.AAA > 0 Then
                            ' The holding's value is the adjusted last price times the quantity
                            ' held.
                            Dim mHeldInPortfolio As Double = .HeldInPortfolio.LastPriceAdj * .HeldInPortfolio.Qty
                            ' The fund's share in the bucket is scaled by its bond weight and its
                            ' holding value, then divided by the portfolio-wide figure for the
                            ' same bucket. For example, 0.4 × 0.5 × 10000 / 20000 gives 0.1, which
                            ' shows as 10.0%. A portfolio figure of zero gives Infinity or NaN
                            ' under Double division.
                            Dim mFundWgh As Double = ((.RTG_ALLOCATION.AAA * .CLASS_ALLOCATION.BondWgh) * (mHeldInPortfolio)) / Analisi.RTG_ALLOCATION.AAA
                            Dim nRow As iGRow = iGridDrill2.Rows.Add
                            With nRow
                                .Cells("FundWgh").Value = mFundWgh
                                .Cells("FundIsin").Value = LookThrough(w).ISIN
                                .Cells("FundName").Value = LookThrough(w).NAME
                            End With
                        End If
                    End With
                Next
            Case "AA"
                DettagliBond.Text = "Contribuzione alle posizioni AA"
                For w As Integer = 0 To LookThrough.Length - 1
                    With LookThrough(w)
                        If .RTG_ALLOCATION.AA > 0 Then
                            Dim mHeldInPortfolio As Double = .HeldInPortfolio.LastPriceAdj * .HeldInPortfolio.Qty
                            Dim mFundWgh As Double = ((.RTG_ALLOCATION.AA * .CLASS_ALLOCATION.BondWgh) * (mHeldInPortfolio)) / Analisi.RTG_ALLOCATION.AA
                            Dim nRow As iGRow = iGridDrill2.Rows.Add
                            With nRow
                                .Cells("FundWgh").Value = mFundWgh
                                .Cells("FundIsin").Value = LookThrough(w).ISIN
                                .Cells("FundName").Value = LookThrough(w).NAME
                            End With
                        End If
                    End With
                Next
            Case "A"
                DettagliBond.Text = "Contribuzione alle posizioni A"
                For w As Integer = 0 To LookThrough.Length - 1
                    With LookThrough(w)
                        If .RTG_ALLOCATION.A > 0 Then
                            Dim mHeldInPortfolio As Double = .HeldInPortfolio.LastPriceAdj * .HeldInPortfolio.Qty
                            Dim mFundWgh As Double = ((.RTG_ALLOCATION.A * .CLASS_ALLOCATION.BondWgh) * (mHeldInPortfolio)) / Analisi.RTG_ALLOCATION.A
                            Dim nRow As iGRow = iGridDrill2.Rows.Add
                            With nRow
                                .Cells("FundWgh").Value = mFundWgh
                                .Cells("FundIsin").Value = LookThrough(w).ISIN
                                .Cells("FundName").Value = LookThrough(w).NAME
                            End With
                        End If
                    End With
                Next
            Case "BBB"
                DettagliBond.Text = "Contribuzione alle posizioni BBB"
                For w As Integer = 0 To LookThrough.Length - 1
                    With LookThrough(w)
                        If .RTG_ALLOCATION.BBB > 0 Then
                            Dim mHeldInPortfolio As Double = .HeldInPortfolio.LastPriceAdj * .HeldInPortfolio.Qty
                            Dim mFundWgh As Double = ((.RTG_ALLOCATION.BBB * .CLASS_ALLOCATION.BondWgh) * (mHeldInPortfolio)) / Analisi.RTG_ALLOCATION.BBB
                            Dim nRow As iGRow = iGridDrill2.Rows.Add
                            With nRow
                                .Cells("FundWgh").Value = mFundWgh
                                .Cells("FundIsin").Value = LookThrough(w).ISIN
                                .Cells("FundName").Value = LookThrough(w).NAME
                            End With
                        End If
                    End With
                Next
            Case "BB"
                DettagliBond.Text = "Contribuzione alle posizioni BB"
                For w As Integer = 0 To LookThrough.Length - 1
                    With LookThrough(w)
                        If .RTG_ALLOCATION.BB > 0 Then
                            Dim mHeldInPortfolio As Double = .HeldInPortfolio.LastPriceAdj * .HeldInPortfolio.Qty
                            Dim mFundWgh As Double = ((.RTG_ALLOCATION.BB * .CLASS_ALLOCATION.BondWgh) * (mHeldInPortfolio)) / Analisi.RTG_ALLOCATION.BB
                            Dim nRow As iGRow = iGridDrill2.Rows.Add
                            With nRow
                                .Cells("FundWgh").Value = mFundWgh
                                .Cells("FundIsin").Value = LookThrough(w).ISIN
                                .Cells("FundName").Value = LookThrough(w).NAME
                            End With
                        End If
                    End With
                Next
            Case "B"
                DettagliBond.Text = "Contribuzione alle posizioni B"
                For w As Integer = 0 To LookThrough.Length - 1
                    With LookThrough(w)
                        If .RTG_ALLOCATION.B > 0 Then
                            Dim mHeldInPortfolio As Double = .HeldInPortfolio.LastPriceAdj * .HeldInPortfolio.Qty
                            ' Same formula as the other branches, written without the inner
                            ' parentheses. Multiplication order does not change the result.
                            Dim mFundWgh As Double = (.RTG_ALLOCATION.B * .CLASS_ALLOCATION.BondWgh * mHeldInPortfolio) / Analisi.RTG_ALLOCATION.B
                            Dim nRow As iGRow = iGridDrill2.Rows.Add
                            With nRow
                                .Cells("FundWgh").Value = mFundWgh
                                .Cells("FundIsin").Value = LookThrough(w).ISIN
                                .Cells("FundName").Value = LookThrough(w).NAME
                            End With
                        End If
                    End With
                Next
            Case "<B"
                DettagliBond.Text = "Contribuzione alle posizioni <B"
                For w As Integer = 0 To LookThrough.Length - 1
                    With LookThrough(w)
                        If .RTG_ALLOCATION.B_minus > 0 Then
                            Dim mHeldInPortfolio As Double = .HeldInPortfolio.LastPriceAdj * .HeldInPortfolio.Qty
                            Dim mFundWgh As Double = ((.RTG_ALLOCATION.B_minus * .CLASS_ALLOCATION.BondWgh) * (mHeldInPortfolio)) / Analisi.RTG_ALLOCATION.B_minus
                            Dim nRow As iGRow = iGridDrill2.Rows.Add
                            With nRow
                                .Cells("FundWgh").Value = mFundWgh
                                .Cells("FundIsin").Value = LookThrough(w).ISIN
                                .Cells("FundName").Value = LookThrough(w).NAME
                            End With
                        End If
                    End With
                Next
            Case "NR"
                DettagliBond.Text = "Contribuzione alla parte senza rating"
                For w As Integer = 0 To LookThrough.Length - 1
                    With LookThrough(w)
                        If .RTG_ALLOCATION.NR > 0 Then
                            Dim mHeldInPortfolio As Double = .HeldInPortfolio.LastPriceAdj * .HeldInPortfolio.Qty
                            Dim mFundWgh As Double = ((.RTG_ALLOCATION.NR * .CLASS_ALLOCATION.BondWgh) * (mHeldInPortfolio)) / Analisi.RTG_ALLOCATION.NR
                            Dim nRow As iGRow = iGridDrill2.Rows.Add
                            With nRow
                                .Cells("FundWgh").Value = mFundWgh
                                .Cells("FundIsin").Value = LookThrough(w).ISIN
                                .Cells("FundName").Value = LookThrough(w).NAME
                            End With
                        End If
                    End With
                Next
        End Select
        ' Sorting runs after all rows are added, so the largest contributor appears first.
        With iGridDrill2
            .SortObject.Clear()
            .SortObject.Add("FundWgh", iGSortOrder.Descending)
            .Sort()
        End With

    End Sub

    ''' <summary>
    ''' Keeps at most one maturity bar outlined. Every border is reset first, then only the bar
    ''' under the pointer gets a white 2-pixel border. Each move also empties iGridDrill2, so any
    ''' rating drill-down disappears as soon as the pointer crosses this chart.
    ''' </summary>
    Private Sub MaturityChart_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MaturityChart.MouseMove
        Dim mHit As DataVisualization.Charting.HitTestResult = MaturityChart.HitTest(e.X, e.Y)
        For Each mPoint As DataVisualization.Charting.DataPoint In MaturityChart.Series("Scadenze").Points
            With mPoint
                .BorderWidth = 0
            End With
        Next
        iGridDrill2.Rows.Clear()
        ' HitTest returns a negative PointIndex when the pointer is over no point, so the index is
        ' checked before it is used to read Points.
        If mHit.PointIndex >= 0 Then
            If mHit.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
                Dim mMyPoint As DataVisualization.Charting.DataPoint = MaturityChart.Series("Scadenze").Points(mHit.PointIndex)
                With mMyPoint
                    .BorderColor = Color.White
                    .BorderWidth = 2
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' The tooltip shows the hovered bar's axis label, which names its maturity bucket.
    ''' </summary>
    Private Sub MaturityChart_GetToolTipText(sender As Object, e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles MaturityChart.GetToolTipText
        If e.HitTestResult.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
            Dim i As Integer = e.HitTestResult.PointIndex
            If i >= 0 Then        ' check if the mouse pointer is really on a bar 
                Dim TextToDisplay As String = MaturityChart.Series("Scadenze").Points(i).AxisLabel
                e.Text = TextToDisplay
            End If
        End If
    End Sub

    ''' <summary>
    ''' Print raises PrintPage once per page until the handler sets HasMorePages to False.
    ''' Cancelling the dialog prints nothing.
    ''' </summary>
    Private Sub btnPrintReport_Click_1(sender As Object, e As System.EventArgs) Handles btnPrintReport.Click
        PrintDialog1.AllowSomePages = True
        PrintDialog1.ShowHelp = True
        PrintDialog1.Document = docToPrint

        Dim DR As DialogResult = PrintDialog1.ShowDialog()
        If (DR = System.Windows.Forms.DialogResult.OK) Then
            docToPrint.Print()
        End If
    End Sub

    ''' <summary>
    ''' Draws one page of the look-through report per call. Page 0 holds the totals, the averages and
    ''' the funds listed in iGridSicav; page 1 the six charts; the next pages the look-through tree of
    ''' GridLookThrough down to the asset-class rows, 45 rows a page.
    ''' </summary>
    Private Sub document_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles docToPrint.PrintPage

        Dim newFont2 As Font = New Font("Century Gothic", 20, FontStyle.Regular)
        Dim newFont3 As Font = New Font("Century Gothic", 12, FontStyle.Regular)
        Dim newFont4 As Font = New Font("Tahoma", 10, FontStyle.Regular)
        Dim newFont43 As Font = New Font("Tahoma", 8, FontStyle.Underline)
        Dim newFont5 As Font = New Font("Arial", 8, FontStyle.Regular)
        Dim pn As New Pen(Brushes.DarkBlue)
        pn.Width = 1
        pn.DashStyle = Drawing2D.DashStyle.Solid
        Dim rightAligned As New StringFormat
        rightAligned.Alignment = StringAlignment.Far

        ' Static keeps the page number across the successive PrintPage calls of one job. It is
        ' reset to 0 on the last page so the next job starts from the summary.
        Static currentPage As Integer = 0
        ' Tree rows per page after the first two pages. The row range for each tree page is
        ' derived from this value.
        Dim pageBreak As Integer = 45
        ' Vertical cursor. Each page starts at 120 and every drawn line moves it down.
        Dim x As Integer = 120
        Dim start As Integer = 90
        Dim rightMargin As Integer = 760

        ' Only the fund rows (level 1) and their asset-class rows (levels 2 and 3) of the tree are
        ' printed.
        Dim treeRows As New List(Of Integer)
        For r As Integer = 0 To GridLookThrough.Rows.Count - 1
            If GridLookThrough.Rows(r).Level <= 3 Then treeRows.Add(r)
        Next
        ' Pages 0 and 1 come first, then one page per 45 tree rows.
        Dim totPage As Integer = 1 + RoundUp(treeRows.Count / pageBreak)

        ' Summary page: the header figures are copied from the form's labels and text boxes as
        ' they are currently displayed.
        If currentPage = 0 Then
            e.Graphics.DrawString("Portafoglio in SICAV - analisi look-through", newFont2, Brushes.DarkBlue, start - 5, x)
            x = x + 35
            e.Graphics.DrawString(FormatDateTime(Today, DateFormat.ShortDate), newFont4, Brushes.DarkBlue, start, x)
            x = x + 25
            e.Graphics.DrawLine(pn, start, x, rightMargin, x)
            x = x + 15
            e.Graphics.DrawString("Valuta di base: " & lblBaseCrncy.Text, newFont4, Brushes.DarkBlue, start, x)
            x = x + 20
            e.Graphics.DrawString("Controvalore totale: " & lblM2M_totale.Text, newFont4, Brushes.DarkBlue, start, x)
            x = x + 20
            e.Graphics.DrawString("Totale analizzato: " & lblM2M_analizzato.Text & "   (" & lblCopertura.Text & ")", newFont4, Brushes.DarkBlue, start, x)
            x = x + 20
            e.Graphics.DrawString("Non analizzato: " & lblM2M_escluso.Text, newFont4, Brushes.DarkBlue, start, x)
            x = x + 30
            e.Graphics.DrawString("Stima Duration: " & txtAvgDuration.Text & "    Rating medio: " & txtAvgRtg.Text & "    Cedola media: " & txtAvgYield.Text, newFont4, Brushes.DarkBlue, start, x)
            x = x + 45

            ' Column positions are 90, 190, 490, 620 and 750. QUOTE and ANALISI are right-aligned
            ' on 620 and 750.
            Dim col1 As Integer = start
            Dim col2 As Integer = col1 + 100
            Dim col3 As Integer = col2 + 300
            Dim col4 As Integer = col3 + 130
            Dim col5 As Integer = col4 + 130
            e.Graphics.DrawString("ISIN", newFont43, Brushes.DarkBlue, col1, x)
            e.Graphics.DrawString("NOME SICAV", newFont43, Brushes.DarkBlue, col2, x)
            e.Graphics.DrawString("VALUTA", newFont43, Brushes.DarkBlue, col3, x)
            e.Graphics.DrawString("QUOTE", newFont43, Brushes.DarkBlue, col4, x, rightAligned)
            e.Graphics.DrawString("ANALISI", newFont43, Brushes.DarkBlue, col5, x, rightAligned)
            x = x + 5
            For j As Integer = 0 To iGridSicav.Rows.Count - 1
                x = x + 18
                ' The page holds about 35 funds below the figures; the rest is left off.
                If x > 1050 Then Exit For
                Dim res As String = iGridSicav.Cells(j, "FundName").Text
                ' Names longer than 45 characters are cut to 42 plus "...", which keeps them at 45
                ' characters and inside the 300-point name column.
                If Len(res) > 45 Then res = Mid(res, 1, 42) & "..."
                e.Graphics.DrawString(iGridSicav.Cells(j, "FundIsin").Text, newFont5, Brushes.DarkBlue, col1, x)
                e.Graphics.DrawString(res, newFont5, Brushes.DarkBlue, col2, x)
                e.Graphics.DrawString(iGridSicav.Cells(j, "FundCrncy").Text, newFont5, Brushes.DarkBlue, col3 + 3, x)
                e.Graphics.DrawString(iGridSicav.Cells(j, "Shares").Text, newFont5, Brushes.DarkBlue, col4, x, rightAligned)
                ' LookThrough(j) describes grid row j after ANALISI; a fund without analytic data is
                ' the one listed in iGridEscluse.
                If Not IsNothing(LookThrough) AndAlso j <= LookThrough.GetUpperBound(0) Then
                    ' Funds whose GenericError is exactly "No SicavOnline" print as esclusa, and
                    ' every other fund prints as analizzata. Before any analysis has run,
                    ' LookThrough is Nothing and this column stays blank.
                    e.Graphics.DrawString(If(LookThrough(j).GenericError = "No SicavOnline", "esclusa", "analizzata"), newFont5, Brushes.DarkBlue, col5, x, rightAligned)
                End If
            Next
        End If

        ' The chart page uses the same starting cursor, 120, as the summary page.
        If currentPage = 1 Then
            ' Six charts, two a row, each under its title.
            Dim charts() As DataVisualization.Charting.Chart = {ClassChart, GeoChart, SectorChart, ChartStyle, RatingChart, MaturityChart}
            Dim titles() As String = {"Asset allocation complessiva", "Esposizione per area geografica", "Esposizione per settore",
                                      "Stile azionario", "Rating", "Composizione per scadenze"}
            For k As Integer = 0 To charts.GetUpperBound(0)
                ' k Mod 2 picks the column (x 90 or 430) and k \ 2 picks the row (y 120, 440 or
                ' 760). The last row ends at 760 + 25 + 270 = 1055.
                Dim cx As Integer = start + (k Mod 2) * 340
                Dim cy As Integer = x + (k \ 2) * 320
                e.Graphics.DrawString(titles(k), newFont3, Brushes.DarkBlue, cx, cy)
                Dim rect As New Rectangle(cx, cy + 25, 320, 270)
                ' The chart renders itself into the rectangle, scaled to 320 × 270 below its
                ' title.
                charts(k).Printing.PrintPaint(e.Graphics, rect)
            Next
        End If

        If currentPage > 1 Then
            e.Graphics.DrawString("Composizione look-through dei fondi", newFont3, Brushes.DarkBlue, start, x)
            x = x + 40
            ' Tree page p prints treeRows indices from (p−2)×45 up to (p−1)×45−1, stopping at the
            ' last tree row. For example, page 2 prints 0–44 and page 3 prints 45–89.
            For j As Integer = (currentPage - 2) * pageBreak To Math.Min((currentPage - 1) * pageBreak - 1, treeRows.Count - 1)
                ' j indexes the filtered list, while r is the matching row number in
                ' GridLookThrough, whose cells are read below.
                Dim r As Integer = treeRows(j)
                x = x + 18
                ' A fund row gets 6 extra points of spacing and a rule 3 points above its text, so
                ' each fund's block is visually separated.
                If GridLookThrough.Rows(r).Level = 1 Then
                    ' A fund row: ISIN, name and currency, with a rule above it.
                    x = x + 6
                    e.Graphics.DrawLine(pn, start, x - 3, rightMargin, x - 3)
                    e.Graphics.DrawString(GridLookThrough.Cells(r, "isin").Text & "  " & GridLookThrough.Cells(r, "name").Text & "  " &
                                          GridLookThrough.Cells(r, "crncy").Text & "  " & GridLookThrough.Cells(r, "free1").Text, newFont4, Brushes.DarkBlue, start, x)
                Else
                    ' Asset-class rows are indented 40 points per level below the fund, so level 2
                    ' starts at 130 and level 3 at 170.
                    e.Graphics.DrawString(GridLookThrough.Cells(r, "name").Text, newFont5, Brushes.DarkBlue, start + 40 * (GridLookThrough.Rows(r).Level - 1), x)
                    ' free1 is right-aligned on x 570 and free2 starts just right of it at 590, so
                    ' the two values sit side by side around a fixed gap.
                    e.Graphics.DrawString(GridLookThrough.Cells(r, "free1").Text, newFont5, Brushes.DarkBlue, start + 480, x, rightAligned)
                    e.Graphics.DrawString(GridLookThrough.Cells(r, "free2").Text, newFont5, Brushes.DarkBlue, start + 500, x)
                End If
            Next
        End If

        'condizioni multi pagina
        If currentPage < totPage Then
            e.HasMorePages = True
            currentPage += 1
        Else
            e.HasMorePages = False
            ' Resetting here, not at the start of the job, is what lets the Static counter begin
            ' at the summary page on the next print.
            currentPage = 0
        End If

    End Sub

    ''' <summary>
    ''' Makes the Classes series of ClassChart show in its legend.
    ''' </summary>
    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs)
        ClassChart.Series("Classes").IsVisibleInLegend = True
    End Sub

    ''' <summary>
    ''' Maps an Italian area name to an image in GeoImages by position. The order of the branches
    ''' must match the order of the images in the list. A name with no exact match returns Nothing,
    ''' which callers have to accept.
    ''' </summary>
    Private Function GetGeoImage(Area As String) As Image
        If Area = "Africa" Then
            Return GeoImages.Images(0)
        ElseIf Area = "Asia Sviluppata" Then
            Return GeoImages.Images(1)
        ElseIf Area = "Asia Emergente" Then
            Return GeoImages.Images(2)
        ElseIf Area = "Australasia" Then
            Return GeoImages.Images(3)
        ElseIf Area = "Canada" Then
            Return GeoImages.Images(4)
        ElseIf Area = "Eurozona" Then
            Return GeoImages.Images(5)
        ElseIf Area = "Europa Emergente" Then
            Return GeoImages.Images(6)
        ElseIf Area = "Europa ex-Eur" Then
            Return GeoImages.Images(7)
        ElseIf Area = "Giappone" Then
            Return GeoImages.Images(8)
        ElseIf Area = "America Latina" Then
            Return GeoImages.Images(9)
        ElseIf Area = "Medio Oriente" Then
            Return GeoImages.Images(10)
        ElseIf Area = "Regno Unito" Then
            Return GeoImages.Images(11)
        ElseIf Area = "Stati Uniti" Then
            Return GeoImages.Images(12)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Maps an Italian sector name to an image in SectorImages by position, in the list's order. A
    ''' name with no exact match returns Nothing.
    ''' </summary>
    Private Function GetSectorImage(Industry As String) As Image
        If Industry = "Ciclici" Then
            Return SectorImages.Images(0)
        ElseIf Industry = "Difensivi" Then
            Return SectorImages.Images(1)
        ElseIf Industry = "Energia" Then
            Return SectorImages.Images(2)
        ElseIf Industry = "Servizi finanziari" Then
            Return SectorImages.Images(3)
        ElseIf Industry = "Immobiliare" Then
            Return SectorImages.Images(4)
        ElseIf Industry = "Beni Industriali" Then
            Return SectorImages.Images(5)
        ElseIf Industry = "Materiali di base" Then
            Return SectorImages.Images(6)
        ElseIf Industry = "Sanità e salute" Then
            Return SectorImages.Images(7)
        ElseIf Industry = "Tecnologia" Then
            Return SectorImages.Images(8)
        ElseIf Industry = "Telecomunicazioni" Then
            Return SectorImages.Images(9)
        ElseIf Industry = "Utilities" Then
            Return SectorImages.Images(10)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Reads fund positions from the first sheet of an Excel file into iGridSicav. It can either
    ''' append to the grid or replace it, then clears the grids derived from the previous list.
    ''' </summary>
    Private Sub btnXlsFree_Click(sender As Object, e As System.EventArgs) Handles btnXlsFree.Click
        'Carica elenco posizioni in portafoglio e crea la lista in comparto.
        'Il file deve essere formattato così:

        '------------------------------------------------
        '|      FUND NAME     |  ISIN   |  Curr. |  Quantity  |
        '------------------------------------------------
        Dim LoadedPortfolio(0) As ElmeliaSicavHoldings
        ' A cancelled dialog or an empty file name ends the import before Excel is started.
        If OpenPortfolio.ShowDialog() <> DialogResult.OK Then Exit Sub        'Find file
        If OpenPortfolio.FileName = "" Then Exit Sub
        Dim FileToOpen As String = GetRightTxt(OpenPortfolio.FileName, Len(OpenPortfolio.FileName) - 2)
        Dim FileToOpen2 As String = GetRightTxt(OpenPortfolio.FileName, Len(OpenPortfolio.FileName) - 3)
        ' The file is accepted when either derived text equals its extension. Any other file shows
        ' the message and returns before Excel is started.
        If FileToOpen <> "xls" And FileToOpen2 <> "xlsx" Then
            MsgBox("E' possibile caricare solo file con estensione .xls o .xlsx")
            Exit Sub
        End If
        'Inizializza classi per gestione EXCEL
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlRange As Microsoft.Office.Interop.Excel.Range
        Dim i As Integer
        Dim nowValue As Object
        'create a new instance of excel
        xlApp = New Microsoft.Office.Interop.Excel.Application
        Try
        xlWorkBook = xlApp.Workbooks.Open(OpenPortfolio.FileName)
        xlWorkSheet = xlWorkBook.Worksheets(1)
        xlRange = xlWorkSheet.UsedRange
        ' The array has one slot per used row. Data rows 2 to N fill slots 1 to N−1, and a sheet
        ' holding only the header yields no positions.
        ReDim LoadedPortfolio(xlRange.Rows.Count - 1)
        ' Cells(i, n) counts from the top-left of UsedRange, not from A1, so the four columns are
        ' taken relative to the used area. Row 1 is the header: slot 0 stays empty and is skipped below.
        For i = 2 To xlRange.Rows.Count
            nowValue = xlRange.Cells(i, 1)
            ' An empty cell yields Nothing. In VB string comparison Nothing equals "", so the
            ' filter below treats such a row as having no ISIN.
            LoadedPortfolio(i - 1).FndName = nowValue.value
            nowValue = xlRange.Cells(i, 2)
            LoadedPortfolio(i - 1).ISIN = nowValue.value
            nowValue = xlRange.Cells(i, 3)
            LoadedPortfolio(i - 1).FndCrncy = nowValue.value
            nowValue = xlRange.Cells(i, 4)
            ' CDbl turns an empty cell into 0 but throws on non-numeric text, so every data row
            ' needs a number or a blank in column 4.
            LoadedPortfolio(i - 1).FndQty = CDbl(nowValue.value)
        Next
        ' The question is asked only when the grid already has funds. Yes keeps the existing rows
        ' and appends, and No clears them first.
        If iGridSicav.Rows.Count > 0 Then
            'Accoda alle posizioni gia presenti o sovrascrive
            Dim mMsg As String = ("Scegliere 'SI' se si desidera ACCODARE queste posizioni a quelle già presenti nella lista" & vbNewLine)
            mMsg += "Scegliere 'NO' se queste posizioni devono SOVRASCRIVERE quelle già caricate"
            Dim mOverwrite As DialogResult = MsgBox(mMsg, MsgBoxStyle.YesNo, "Accodare i dati?")
            If mOverwrite = DialogResult.No Then iGridSicav.Rows.Clear()
        End If
        For w As Integer = 0 To LoadedPortfolio.GetUpperBound(0)
            ' A row is added only with a non-empty ISIN, a non-empty currency and a quantity
            ' greater than 1. Header slot 0 and rows holding 1 or fewer shares are therefore
            ' dropped.
            If LoadedPortfolio(w).ISIN <> "" And LoadedPortfolio(w).FndCrncy <> "" And LoadedPortfolio(w).FndQty > 1 Then
                With iGridSicav.Rows.Add
                    ' The quantity is stored as text with two decimals, which is what the summary
                    ' page later prints under QUOTE.
                    .Cells("Shares").Value = FormatNumber(LoadedPortfolio(w).FndQty, 2)
                    .Cells("FundName").Value = LoadedPortfolio(w).FndName
                    .Cells("FundIsin").Value = LoadedPortfolio(w).ISIN
                    .Cells("FundCrncy").Value = LoadedPortfolio(w).FndCrncy
                End With
            End If
        Next
        ' The detail grid and the look-through tree described the previous fund list, so they are
        ' emptied to avoid mixing them with the new one.
        iGridDettaglio.Rows.Clear()
        GridLookThrough.Rows.Clear()
        Finally
            'release the objects
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close()
            xlApp.Quit()
        End Try
        ' Printing is turned off after an import because the look-through tree it prints has just
        ' been cleared.
        btnPrintReport.Enabled = False

    End Sub
End Class
