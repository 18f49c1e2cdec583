' Shows a fund's saved benchmark history as a grouped grid and a 100% stacked area chart. The
' caller sets FndISIN and FndCRNCY before the form loads, and Load copies any non-empty value into
' the two text boxes. Button1 reads the text boxes, fetches the saved benchmark rows through
' DataBaseFunctions.GetSavedBenchmarkFund, rebuilds the grid from scratch and builds one chart
' series per market code. Both the grouping and the chart expect the rows of one reference date to
' be listed together.
Imports System.ComponentModel
Public Class StoricoBenchmark

    Private _FndISIN As String
    Private _FndCRNCY As String

    Public Property FndISIN() As String
        Get
            Return _FndISIN
        End Get
        Set(value As String)
            _FndISIN = value
        End Set
    End Property

    Public Property FndCRNCY() As String
        Get
            Return _FndCRNCY
        End Get
        Set(value As String)
            _FndCRNCY = value
        End Set
    End Property

    Private Sub StoricoBenchmark_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' An unset property is Nothing, which VB compares equal to "", so in that case the text
        ' box keeps its designer text.
        If FndISIN <> "" Then txtFndIsin.Text = FndISIN
        If FndCRNCY <> "" Then txtFndCrncy.Text = FndCRNCY
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim arrBmarks() As PublicStructures.BenchMarksList

        ' The text boxes are read rather than the properties, so edits made after Load take effect
        ' on each click.
        arrBmarks = DataBaseFunctions.GetSavedBenchmarkFund(txtFndIsin.Text, txtFndCrncy.Text, False)

        With iGridStorico
            .Header.Visible = False
            .RowHeader.Visible = False
            ' Clearing columns and rows lets repeated clicks rebuild the grid instead of appending
            ' another set of columns.
            .Cols.Clear()
            .Rows.Clear()

            .BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.FlatSingle

            .RowHeader.Visible = False
            .GridLines.Horizontal.DashStyle = Drawing2D.DashStyle.Solid
            .GridLines.Horizontal.Width = 1
            .GridLines.Horizontal.Color = Color.LightGray
            .GridLines.Vertical.Width = 1
            .GridLines.Vertical.Color = Color.LightGray
            .BackColor = Color.LightYellow
            .BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.FlatSingle

            Dim col As EvteRio.Windows.iGridLib.iGCol
            col = .Cols.Add

            With col.CellStyle
                'attributes shared between several columns
                .SingleClickEdit = EvteRio.Windows.iGridLib.iGBool.False
                .ReadOnly = EvteRio.Windows.iGridLib.iGBool.True
            End With

            col.Width = 20
            col.CellStyle.ImageAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            col.Key = "Date"


            col = .Cols.Add
            With col.CellStyle
                'attributes shared between several columns
                .SingleClickEdit = EvteRio.Windows.iGridLib.iGBool.False
                .ReadOnly = EvteRio.Windows.iGridLib.iGBool.True
            End With

            col.Width = 50
            ' Weights are fractions shown as a percentage with one decimal, so 0.253 displays as
            ' 25.3%.
            col.CellStyle.FormatString = "{0:#.0%}"
            col.CellStyle.Type = EvteRio.Windows.iGridLib.iGCellType.Text
            col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
            col.Key = "Weight"

            col = .Cols.Add
            col.Width = 200
            With col.CellStyle
                'attributes shared between several columns
                .SingleClickEdit = EvteRio.Windows.iGridLib.iGBool.False
                .ReadOnly = EvteRio.Windows.iGridLib.iGBool.True
                .Type = EvteRio.Windows.iGridLib.iGCellType.Text
                .TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            End With
            col.Key = "MktName"

            col = .Cols.Add
            col.Width = 50
            With col.CellStyle
                'attributes shared between several columns
                .SingleClickEdit = EvteRio.Windows.iGridLib.iGBool.False
                .ReadOnly = EvteRio.Windows.iGridLib.iGBool.True
                .Type = EvteRio.Windows.iGridLib.iGCellType.Text
                .TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            End With
            col.Key = "MktCode"

            ' An empty code in the first element marks a fund with no saved benchmark, which
            ' leaves the grid with columns but no rows.
            If arrBmarks(0).CurrBenchCode <> "" Then
                For i As Integer = 0 To arrBmarks.GetUpperBound(0)

                    Dim row As EvteRio.Windows.iGridLib.iGRow = .Rows.Add()
                    row.AutoHeight()
                    row.Cells("Date").Value = arrBmarks(i).RefDate
                    row.Cells("Weight").Value = arrBmarks(i).CurrBenchWgh
                    row.Cells("MktName").Value = PublicFunctions.GetMktName(arrBmarks(i).CurrBenchCode)
                    row.Cells("MktCode").Value = arrBmarks(i).CurrBenchCode
                Next
                ' Grouping on Date gathers each date's markets under one group row.
                .GroupObject.Add("Date")
                .Group()
            End If

        End With

        With Chart1
            ' Clearing drops the designer's Series1 and the previous fund's series before one
            ' series per market is built. Without a saved benchmark the chart stays empty.
            .Series.Clear()
            If arrBmarks(0).CurrBenchCode = "" Then Exit Sub
            ' Each series is named by its market code so the loop below can look it up through the
            ' row's CurrBenchCode, and Distinct gives a market one series however many dates it
            ' appears on.
            For Each mktCode As String In arrBmarks.Select(Function(b) b.CurrBenchCode).Distinct()
                .Series.Add(mktCode).ChartType = DataVisualization.Charting.SeriesChartType.StackedArea100
            Next

            For i As Integer = 0 To arrBmarks.GetUpperBound(0)
                ' Dates become OLE Automation day numbers for the X axis. Each date gets a point in
                ' every market's series, zero for a market it lacks, so the stacked series align.
                If i = 0 OrElse arrBmarks(i).RefDate <> arrBmarks(i - 1).RefDate Then
                    For Each mktSeries As DataVisualization.Charting.Series In .Series
                        mktSeries.Points.AddXY(arrBmarks(i).RefDate.ToOADate, 0)
                    Next
                End If
                ' Points.Last is the point just added for this date, so the weight overwrites its
                ' zero. For example, D1 with A 0.6 and B 0.4, then D2 with only A 1.0, gives A =
                ' (D1 0.6, D2 1.0) and B = (D1 0.4, D2 0).
                .Series(arrBmarks(i).CurrBenchCode).Points.Last.YValues(0) = arrBmarks(i).CurrBenchWgh
            Next

        End With
    End Sub
End Class
