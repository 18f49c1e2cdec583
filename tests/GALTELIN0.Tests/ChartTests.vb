Imports System.Windows.Forms.DataVisualization.Charting

' The chart stand-in (stubs/Charting): points are kept as the forms add them, HitTest answers with the point
' painted under the mouse (the drill-downs of SicavPortfolio, Portfolio_analyser and Optimization rest on it),
' and Printing.PrintPaint draws the picture shown on screen.
Public Class ChartTests

    ''' <summary>
    ''' One series "S" of points labelled P0, P1..., each painted its own colour so a pixel's colour
    ''' names its point: point 0 is (40,200,0), point 1 (80,160,30), point 2 (120,120,60).
    ''' </summary>
    Private Shared Function NewChart(type As SeriesChartType, ParamArray values As Double()) As Chart
        Dim ch As New Chart With {.Size = New Size(300, 240)}
        ch.ChartAreas.Add(New ChartArea With {.Name = "ChartArea1"})
        With ch.Series.Add("S")
            .ChartType = type
            For i As Integer = 0 To values.Length - 1
                .Points.AddXY("P" & i, values(i))
                .Points(i).Color = Color.FromArgb(255, 40 * (i + 1), 200 - 40 * i, 30 * i)
            Next
        End With
        Return ch
    End Function

    ' Every pixel painted in a point's colour is answered with that point; the background with no point.
    Private Shared Sub AssertHitsMatchPaint(ch As Chart)
        ' The chart is drawn to a bitmap to see what is actually painted where.
        Dim bmp As New Bitmap(ch.Width, ch.Height)
        ch.DrawToBitmap(bmp, New Rectangle(0, 0, ch.Width, ch.Height))
        Dim s = ch.Series(0)
        Dim checkedPoints As New HashSet(Of Integer)
        ' Every third pixel, two in from each border.
        For x As Integer = 2 To ch.Width - 3 Step 3
            For y As Integer = 2 To ch.Height - 3 Step 3
                Dim px = bmp.GetPixel(x, y).ToArgb()
                Dim idx = -1
                For i As Integer = 0 To s.Points.Count - 1
                    ' The colours are distinct, so at most one point matches.
                    If s.Points(i).Color.ToArgb() = px Then idx = i
                Next
                ' Pixels of no point's colour are skipped, as are those where the hits 2 pixels
                ' left and right differ, that is on a border between two points.
                If idx < 0 OrElse Not ch.HitTest(x - 2, y).PointIndex = ch.HitTest(x + 2, y).PointIndex Then Continue For
                Dim hit = ch.HitTest(x, y)
                Assert.Equal(ChartElementType.DataPoint, hit.ChartElementType)
                Assert.Same(s, hit.Series)
                Assert.Equal(idx, hit.PointIndex)
                checkedPoints.Add(idx)
            Next
        Next
        ' Every point must be hit at least once, so none is too small to be found.
        Assert.Equal(s.Points.Count, checkedPoints.Count)
        ' The corner (1,1) is background: no element and index -1.
        Assert.Equal(ChartElementType.Nothing, ch.HitTest(1, 1).ChartElementType)
        Assert.Equal(-1, ch.HitTest(1, 1).PointIndex)
    End Sub

    <Fact>
    Public Sub HitTestAnswersThePointPaintedThere()
        AssertHitsMatchPaint(NewChart(SeriesChartType.Doughnut, 0.5, 0.3, 0.15, 0.05))
        AssertHitsMatchPaint(NewChart(SeriesChartType.Column, 0.2, 0.07, 0.13))
        AssertHitsMatchPaint(NewChart(SeriesChartType.Bar, 0.4, 0.25, 0.1))
    End Sub

    <Fact>
    Public Sub HitTestFindsAFrontierMarker()
        ' No starting values: the ten points added below are the only ones, x from 0.03 to 0.12
        ' and y from 0.02 to 0.056.
        Dim ch = NewChart(SeriesChartType.Point)
        Dim s = ch.Series(0)
        For i As Integer = 0 To 9
            s.Points.AddXY(0.03 + i * 0.01, 0.02 + i * 0.004)
        Next
        s.MarkerSize = 7
        s.MarkerColor = Color.SteelBlue
        Dim bmp As New Bitmap(ch.Width, ch.Height)
        ch.DrawToBitmap(bmp, New Rectangle(0, 0, ch.Width, ch.Height))
        Dim blue = Color.SteelBlue.ToArgb()
        Dim found As Point = Nothing
        ' Columns are scanned from the right and only the first blue pixel kept, so found is the
        ' topmost blue pixel of the rightmost column that has one.
        For x As Integer = ch.Width - 1 To 0 Step -1
            For y As Integer = 0 To ch.Height - 1
                If found.IsEmpty AndAlso bmp.GetPixel(x, y).ToArgb() = blue Then found = New Point(x, y)
            Next
        Next
        ' The rightmost marker painted is the last point (highest volatility).
        Assert.False(found.IsEmpty)
        ' The probe sits 2 pixels in from that edge pixel, inside the 7-pixel marker.
        Assert.Equal(9, ch.HitTest(found.X - 2, found.Y + 2).PointIndex)
    End Sub

    <Fact>
    Public Sub PrintPaintDrawsTheScreenPicture()
        Dim ch = NewChart(SeriesChartType.Doughnut, 0.6, 0.4)
        Dim screen As New Bitmap(ch.Width, ch.Height)
        ch.DrawToBitmap(screen, New Rectangle(0, 0, ch.Width, ch.Height))
        Dim page As New Bitmap(ch.Width, ch.Height)
        Using g = Graphics.FromImage(page)
            ch.Printing.PrintPaint(g, New Rectangle(0, 0, ch.Width, ch.Height))
        End Using
        ' Every seventh pixel in both directions must match exactly.
        For x As Integer = 0 To ch.Width - 1 Step 7
            For y As Integer = 0 To ch.Height - 1 Step 7
                Assert.Equal(screen.GetPixel(x, y), page.GetPixel(x, y))
            Next
        Next
    End Sub

    <Fact>
    Public Sub PointsAreKeptAsAdded()
        Dim ch = NewChart(SeriesChartType.Line)
        Dim s = ch.Series("S")
        Dim d As New Date(2024, 3, 15)
        ' X given as an OLE date number, then as a Date, then as a string, which becomes the axis
        ' label.
        s.Points.AddXY(d.ToOADate, 101.5)
        s.Points.AddXY(d, 99)
        s.Points.AddXY("Azioni", 0.6)
        s.MarkerSize = 7
        ' A point's own marker size overrides the series' 7; the other points keep 7.
        s.Points(0).MarkerSize = 12
        Assert.Equal(3, s.Points.Count)
        Assert.Equal(d.ToOADate, s.Points(0).XValue)
        Assert.Equal(101.5, s.Points(0).YValues(0))
        Assert.Equal(d, Date.FromOADate(s.Points(1).XValue))
        Assert.Equal("Azioni", s.Points(2).AxisLabel)
        Assert.Equal(0.6, s.Points(2).YValues(0))
        Assert.Equal(12, s.Points(0).MarkerSize)
        Assert.Equal(7, s.Points(1).MarkerSize)
        ' The descending sort orders the points by their Y value.
        s.Sort(PointSortOrder.Descending)
        Assert.Equal({101.5, 99, 0.6}, s.Points.Select(Function(p) p.YValues(0)).ToArray())
        s("PieLabelStyle") = "Outside"
        Assert.Equal("Outside", s("PieLabelStyle"))
    End Sub
End Class
