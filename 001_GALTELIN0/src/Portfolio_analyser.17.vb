' Plots the portfolios held in the iGridPtfs grid as a scatter of expected volatility against
' expected return, and lets the user click a point to see that portfolio's figures and market
' weights. Each grid row carries a TypeOfEF label that sends it to one of three chart series:
' BaseEF, EnhancedEF or ClientPtf. The click handler maps the series name back to that label and
' calls GetGridPortfolio to find the source row by its exact return, volatility and label. Those
' label strings and series names are therefore shared state, and PlotPortfolios, the click handler
' and GetGridPortfolio must keep them identical. Separate helpers read the saved correlation pairs
' for one market from a file named in the user settings, bubble-sort correlation or
' alternative-market arrays into ascending order, and grade a sum of correlations into one of five
' diversification bands.
#Region "Imports"
Imports EvteRio.Windows
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Windows
Imports System.Security.AccessControl
#End Region
Partial Public Class Portfolio_analyser  'Frontier Estimator
    Inherits System.Windows.Forms.Form
#Region "Variables"
#End Region
#Region "Custom Functions"
    ''' <summary>
    ''' Collects every saved correlation pair that involves MktCode, parsing one pair per line of
    ''' the correlation file. The file's folder and name come from the saved user settings. The
    ''' result is Nothing rather than an empty array when the file is missing or when no line
    ''' mentions the market, so callers must test for Nothing before taking its bounds.
    ''' </summary>
    Private Function GetRhoPairsFullList(ByVal MktCode As String) As PublicStructures.RhoPairs()
        Dim AllSavedRho As PublicStructures.SavedCorrelations
        Dim AllRhoPairs() As PublicStructures.RhoPairs
        Dim UserSettings As PublicStructures.UserSettings
        UserSettings = DataBaseFunctions.GetSavedUserSettings()
        Dim RhoFullFilePath As String
        ' The folder and file name are joined with a backslash, so RfctPath is expected without a
        ' trailing separator.
        RhoFullFilePath = UserSettings.RfctPath & "\" & UserSettings.RfctFile
        If Not FileIO.FileSystem.FileExists(RhoFullFilePath) Then
            ' Exit Function returns the default value of the array variable, which is Nothing.
            Exit Function
        End If
        Dim AllLinesInRfctFile() As String = IO.File.ReadAllLines(RhoFullFilePath)
        Dim nLines As Integer = AllLinesInRfctFile.Count
        For i = 0 To nLines - 1
            AllSavedRho = DataBaseFunctions.ParseSavedCorr(AllLinesInRfctFile(i))
            ' A pair is kept whether MktCode appears as Mkt1 or as Mkt2, and kept pairs stay in
            ' the order they appear in the file.
            If AllSavedRho.Mkt1 = MktCode Or AllSavedRho.Mkt2 = MktCode Then
                If AllRhoPairs Is Nothing Then
                    ReDim AllRhoPairs(0)
                Else
                    ' ReDim Preserve grows the array by one slot per match and copies it each
                    ' time; the three lines below then fill the new last slot from the parsed
                    ' line.
                    ReDim Preserve AllRhoPairs(AllRhoPairs.GetUpperBound(0) + 1)
                End If
                AllRhoPairs(AllRhoPairs.GetUpperBound(0)).Mkt1 = AllSavedRho.Mkt1
                AllRhoPairs(AllRhoPairs.GetUpperBound(0)).Mkt2 = AllSavedRho.Mkt2
                AllRhoPairs(AllRhoPairs.GetUpperBound(0)).Rho = AllSavedRho.Rho
            End If
        Next
        Return AllRhoPairs
    End Function
    ''' <summary>
    ''' Bubble sort by ascending Rho that reorders the passed array in place and returns that same
    ''' array, so the caller's array ends up sorted too. Each outer pass pushes the largest
    ''' remaining Rho toward the end; for example, 0.5, -0.2, 0.1 becomes -0.2, 0.1, 0.5 after the
    ''' first pass. A one-element array comes back unchanged because the inner loop from 1 to 0 does
    ''' not run.
    ''' </summary>
    Private Function SortRhoAray(ArrayOfRhos() As PublicStructures.RhoPairs) As PublicStructures.RhoPairs()
        Dim ArraySize As Integer = ArrayOfRhos.GetUpperBound(0)
        'sort by ascending rho
        Dim SumOfRhos As Double
        Dim NextStockSum As Double
        Dim MyTempRho As PublicStructures.RhoPairs
        For I = 0 To ArraySize
            For ii = 1 To ArraySize
                SumOfRhos = ArrayOfRhos(ii - 1).Rho
                NextStockSum = ArrayOfRhos(ii).Rho
                If SumOfRhos > NextStockSum Then 'if there is a mkt previously following then bubble sort
                    MyTempRho = ArrayOfRhos(ii - 1)
                    ArrayOfRhos(ii - 1) = ArrayOfRhos(ii)
                    ArrayOfRhos(ii) = MyTempRho
                End If
            Next
        Next
        Return ArrayOfRhos
    End Function
    ''' <summary>
    ''' Grades SumOfRhos against five equal bands spanning min to max, where the lowest band means
    ''' the best diversification. Example: min 0 and max 1 give a step of 0.2 and cut points 0.2,
    ''' 0.4, 0.6 and 0.8. A sum of 0.5 falls in the third band and returns "medium", while exactly
    ''' 0.4 returns "good" because each band includes its upper cut point.
    ''' </summary>
    Private Function DiversificationPower(max As Double, min As Double, SumOfRhos As Double) As String
        Dim Diversification As String

        Dim DivHighMid As Double
        Dim DivMidMid As Double
        Dim DivMidLow As Double
        Dim DivLowMid As Double


        Dim RhosRange As Double
        Dim RhosStep As Double

        RhosRange = max - min
        ' If max equals min, the step is zero and all four cut points equal min, so any sum at or
        ' below min is "max possible" and anything above it is "very poor". Sums outside min..max
        ' fall into the two end bands.
        RhosStep = RhosRange / 5
        DivHighMid = RhosStep + min
        DivMidMid = RhosStep * 2 + min
        DivMidLow = RhosStep * 3 + min
        DivLowMid = RhosStep * 4 + min


        ' The five tests are separate Ifs rather than ElseIf, but their ranges do not overlap, so
        ' at most one assignment runs.
        If SumOfRhos <= DivHighMid Then Diversification = "max possible"
        If SumOfRhos > DivHighMid And SumOfRhos <= DivMidMid Then Diversification = "good"
        If SumOfRhos > DivMidMid And SumOfRhos <= DivMidLow Then Diversification = "medium"
        If SumOfRhos > DivMidLow And SumOfRhos <= DivLowMid Then Diversification = "poor"
        If SumOfRhos > DivLowMid Then Diversification = "very poor"

        Return Diversification
    End Function
    ''' <summary>
    ''' Same in-place bubble sort as SortRhoAray, keyed on SumOfRhos, so the alternative market with
    ''' the smallest sum of correlations ends up first.
    ''' </summary>
    Private Function SortAltMktArray(ArrayAltMkts() As PublicStructures.AlternativeMkt) As PublicStructures.AlternativeMkt()
        Dim ArraySize As Integer = ArrayAltMkts.GetUpperBound(0)
        'sort by ascending sum of rhos
        Dim SumOfRhos As Double
        Dim NextStockSum As Double
        Dim MyTempRho As PublicStructures.AlternativeMkt
        For I = 0 To ArraySize
            For ii = 1 To ArraySize
                SumOfRhos = ArrayAltMkts(ii - 1).SumOfRhos 'get sum of rhos
                NextStockSum = ArrayAltMkts(ii).SumOfRhos 'get sum of rhos
                If SumOfRhos > NextStockSum Then 'if there is a mkt previously following then bubble sort
                    MyTempRho = ArrayAltMkts(ii - 1)
                    ArrayAltMkts(ii - 1) = ArrayAltMkts(ii)
                    ArrayAltMkts(ii) = MyTempRho
                End If
            Next
        Next
        Return ArrayAltMkts
    End Function
    ''' <summary>
    ''' Rebuilds the whole chart from the current iGridPtfs rows, recreating the series and legends
    ''' on every call. Rows are split by their TypeOfEF label into three point arrays. When a client
    ''' portfolio is present, shaded bands are drawn through its return and volatility. Rows whose
    ''' label matches none of the three strings are not plotted.
    ''' </summary>
    Private Sub PlotPortfolios()
        EFChart.Series.Clear()

        EFChart.Series.Add("BaseEF")
        EFChart.Series.Add("EnhancedEF")
        EFChart.Series.Add("ClientPtf")

        'reset legends
        EFChart.Legends.Clear()
        ' Three separate legends, each placed by hand outside the chart area using percent of the
        ' chart size (x, y, width, height), so the three labels sit side by side along the top
        ' edge.
        EFChart.Legends.Add(New System.Windows.Forms.DataVisualization.Charting.Legend("Client Portfolio"))
        EFChart.Legends.Add(New System.Windows.Forms.DataVisualization.Charting.Legend("Base frontier"))
        EFChart.Legends.Add(New System.Windows.Forms.DataVisualization.Charting.Legend("Enhanced frontier"))

        EFChart.Legends("Client Portfolio").IsDockedInsideChartArea = False
        EFChart.Legends("Client Portfolio").Position.Auto = False
        EFChart.Legends("Client Portfolio").Position = New System.Windows.Forms.DataVisualization.Charting.ElementPosition(18, 0, 25, 7)

        EFChart.Legends("Base frontier").IsDockedInsideChartArea = False
        EFChart.Legends("Base frontier").Position.Auto = False
        EFChart.Legends("Base frontier").Position = New System.Windows.Forms.DataVisualization.Charting.ElementPosition(40, 0, 20, 7)

        EFChart.Legends("Enhanced frontier").IsDockedInsideChartArea = False
        EFChart.Legends("Enhanced frontier").Position.Auto = False
        EFChart.Legends("Enhanced frontier").Position = New System.Windows.Forms.DataVisualization.Charting.ElementPosition(58, 0, 25, 7)

        EFChart.Series("BaseEF").Legend = "Base frontier"
        EFChart.Series("BaseEF").LegendText = "Base frontier"
        EFChart.Series("BaseEF").IsVisibleInLegend = True

        EFChart.Series("EnhancedEF").Legend = "Enhanced frontier"
        EFChart.Series("EnhancedEF").LegendText = "Enhanced frontier"
        EFChart.Series("EnhancedEF").IsVisibleInLegend = True

        EFChart.Series("ClientPtf").Legend = "Client Portfolio"
        EFChart.Series("ClientPtf").LegendText = "Client Portfolio"
        EFChart.Series("ClientPtf").IsVisibleInLegend = True

        ' These per-label counts size the arrays below. The comparisons are exact, so "Client
        ' portfolio" must match the grid's spelling, which differs in case from the "Client
        ' Portfolio" legend name.
        Dim ObsBase As Double = 0
        Dim ObsEnh As Double = 0
        Dim ObsClient As Double = 0

        'get number of observations
        For I = 0 To iGridPtfs.Rows.Count - 1
            If iGridPtfs.Cells(I, "TypeOfEF").Value = "Base frontier" Then ObsBase = ObsBase + 1
            If iGridPtfs.Cells(I, "TypeOfEF").Value = "Enhanced frontier" Then ObsEnh = ObsEnh + 1
            If iGridPtfs.Cells(I, "TypeOfEF").Value = "Client portfolio" Then ObsClient = ObsClient + 1
        Next

        ' Column 0 holds expected volatility (X) and column 1 holds expected return (Y). A count
        ' of zero gives an upper bound of -1, which is an empty array, so the later AddXY loops
        ' add nothing for that series.
        Dim xBaseEF(ObsBase - 1, 1) As Double
        Dim xEnhancedEF(ObsEnh - 1, 1) As Double
        Dim xClientPtf(ObsClient - 1, 1) As Double
        'fill the array
        Dim nObs As Double
        nObs = 0

        For I = 0 To iGridPtfs.Rows.Count - 1
            If iGridPtfs.Cells(I, "TypeOfEF").Value = "Base frontier" Then
                ' nObs is reset before each pass, so each array fills from index 0 in grid row
                ' order.
                xBaseEF(nObs, 1) = iGridPtfs.Cells(I, "ExpRetCol").Value
                xBaseEF(nObs, 0) = iGridPtfs.Cells(I, "ExpVolCol").Value
                nObs = nObs + 1
            End If
        Next

        nObs = 0

        For I = 0 To iGridPtfs.Rows.Count - 1
            If iGridPtfs.Cells(I, "TypeOfEF").Value = "Enhanced frontier" Then
                xEnhancedEF(nObs, 1) = iGridPtfs.Cells(I, "ExpRetCol").Value
                xEnhancedEF(nObs, 0) = iGridPtfs.Cells(I, "ExpVolCol").Value
                nObs = nObs + 1
            End If
        Next

        nObs = 0

        For I = 0 To iGridPtfs.Rows.Count - 1
            If iGridPtfs.Cells(I, "TypeOfEF").Value = "Client portfolio" Then
                xClientPtf(nObs, 1) = iGridPtfs.Cells(I, "ExpRetCol").Value
                xClientPtf(nObs, 0) = iGridPtfs.Cells(I, "ExpVolCol").Value
                nObs = nObs + 1
            End If
        Next

        ' Lets the user drag to zoom and move the cursor on both axes.
        EFChart.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
        EFChart.ChartAreas(0).CursorY.IsUserSelectionEnabled = True

        EFChart.ChartAreas(0).CursorX.IsUserEnabled = True
        EFChart.ChartAreas(0).CursorY.IsUserEnabled = True

        ' An interval of 0 stops the cursor from snapping to fixed steps along the axis.
        EFChart.ChartAreas(0).CursorX.Interval = 0
        EFChart.ChartAreas(0).CursorY.Interval = 0

        ' Axis values are fractions shown as percentages; for example, 0.0525 is labelled 5.25%.
        EFChart.ChartAreas(0).AxisX.LabelStyle.Format = "0.00%"
        EFChart.ChartAreas(0).AxisX.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.None
        EFChart.ChartAreas(0).AxisX.LabelStyle.Font = New Font("Arial", 8)

        EFChart.ChartAreas(0).AxisY.LabelStyle.Format = "0.00%"
        EFChart.ChartAreas(0).AxisY.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.None
        EFChart.ChartAreas(0).AxisY.LabelStyle.Font = New Font("Arial", 8)


        ' GetUpperBound is -1 for an empty series, so the loop body is skipped.
        Dim Obs1 As Integer = xBaseEF.GetUpperBound(0)
        For I = 0 To Obs1
            EFChart.Series("BaseEF").Points.AddXY(xBaseEF(I, 0), xBaseEF(I, 1))
        Next

        Dim Obs2 As Integer = xEnhancedEF.GetUpperBound(0)
        For I = 0 To Obs2
            EFChart.Series("EnhancedEF").Points.AddXY(xEnhancedEF(I, 0), xEnhancedEF(I, 1))
        Next

        Dim Obs3 As Integer = xClientPtf.GetUpperBound(0)
        For I = 0 To Obs3
            EFChart.Series("ClientPtf").Points.AddXY(xClientPtf(I, 0), xClientPtf(I, 1))
        Next

        EFChart.Series("BaseEF").ChartType = DataVisualization.Charting.SeriesChartType.Point
        EFChart.Series("EnhancedEF").ChartType = DataVisualization.Charting.SeriesChartType.Point
        EFChart.Series("ClientPtf").ChartType = DataVisualization.Charting.SeriesChartType.Point

        EFChart.BorderlineColor = Color.DarkGray

        EFChart.AntiAliasing = DataVisualization.Charting.AntiAliasingStyles.All
        EFChart.TextAntiAliasingQuality = DataVisualization.Charting.TextAntiAliasingQuality.High
        EFChart.BackColor = Color.DimGray
        EFChart.BackSecondaryColor = Color.Beige
        EFChart.BackGradientStyle = DataVisualization.Charting.GradientStyle.DiagonalRight

        EFChart.Cursor = Cursors.Cross
        EFChart.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Bisque
        EFChart.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Bisque
        EFChart.ChartAreas(0).AxisX.MinorGrid.LineColor = Color.Bisque
        EFChart.ChartAreas(0).AxisY.MinorGrid.LineColor = Color.Bisque


        EFChart.Series("BaseEF").MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
        EFChart.Series("BaseEF").MarkerSize = 7 'Set marker size
        EFChart.Series("BaseEF").MarkerBorderWidth = 1 'Set marker border width
        EFChart.Series("BaseEF").MarkerBorderColor = Color.DarkBlue 'Set marker border color
        EFChart.Series("BaseEF").MarkerColor = Color.AliceBlue 'Set marker color

        EFChart.Series("EnhancedEF").MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
        EFChart.Series("EnhancedEF").MarkerSize = 7 'Set marker size
        EFChart.Series("EnhancedEF").MarkerBorderWidth = 1 'Set marker border width
        EFChart.Series("EnhancedEF").MarkerBorderColor = Color.DarkRed 'Set marker border color
        EFChart.Series("EnhancedEF").MarkerColor = Color.Linen 'Set marker color

        EFChart.Series("ClientPtf").MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
        EFChart.Series("ClientPtf").MarkerSize = 10 'Set marker size
        EFChart.Series("ClientPtf").MarkerBorderWidth = 2 'Set marker border width
        EFChart.Series("ClientPtf").MarkerBorderColor = Color.DarkBlue 'Set marker border color
        EFChart.Series("ClientPtf").MarkerColor = Color.AliceBlue 'Set marker color

        ' With no client rows, strip lines left over from an earlier plot are removed before
        ' leaving, so no bands remain around a point that is no longer shown.
        If Obs3 < 0 Then
            EFChart.ChartAreas(0).AxisY.StripLines.Clear()
            EFChart.ChartAreas(0).AxisX.StripLines.Clear()
            Exit Sub
        End If

        Dim StripExpRetLine As DataVisualization.Charting.StripLine = New DataVisualization.Charting.StripLine()
        ' Horizontal band 0.004 wide centred on the client's return, e.g. a return of 0.06 gives a
        ' band from 0.058 to 0.062. Interval is left at 0, so the strip is drawn once rather than
        ' repeated along the axis. This needs at least one client portfolio row; with none,
        ' the bands are cleared above and not drawn.
        StripExpRetLine.IntervalOffset = xClientPtf(0, 1) - 0.002
        StripExpRetLine.BackColor = Color.LightGray
        StripExpRetLine.StripWidth = 0.004
        StripExpRetLine.TextAlignment = StringAlignment.Center
        Dim MyFont As New Font("Arial", 8, FontStyle.Italic)
        StripExpRetLine.Font = MyFont
        StripExpRetLine.Text = "LOWER RISK"
        StripExpRetLine.ForeColor = Color.Black

        Dim StripExpVolLine As DataVisualization.Charting.StripLine = New DataVisualization.Charting.StripLine()
        ' Vertical band 0.006 wide centred on the client's volatility; for example, 0.10 gives a
        ' band from 0.097 to 0.103. Only the first client row, index 0, positions both bands.
        StripExpVolLine.IntervalOffset = xClientPtf(0, 0) - 0.003
        StripExpVolLine.BackColor = Color.LightGray
        StripExpVolLine.StripWidth = 0.006
        StripExpVolLine.TextAlignment = StringAlignment.Center
        StripExpVolLine.TextOrientation = DataVisualization.Charting.TextOrientation.Rotated270
        StripExpVolLine.Font = MyFont

        StripExpVolLine.Text = "HIGHER RETURN"
        StripExpVolLine.ForeColor = Color.Black

        ' Clearing before adding keeps exactly one band per axis across repeated calls.
        EFChart.ChartAreas(0).AxisY.StripLines.Clear()
        EFChart.ChartAreas(0).AxisX.StripLines.Clear()

        EFChart.ChartAreas(0).AxisY.StripLines.Add(StripExpRetLine)
        EFChart.ChartAreas(0).AxisX.StripLines.Add(StripExpVolLine)

    End Sub


#End Region

#Region "Controllers"


    ''' <summary>
    ''' Redraws the chart from whatever the grid holds at the moment of the click.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PlotPortfolios()
    End Sub

    ''' <summary>
    ''' When a click lands on a data point, highlights that point, looks up its source grid row, and
    ''' shows its return, volatility, return-to-volatility ratio and non-zero market weights. Clicks
    ''' on anything else leave the chart and the panels untouched.
    ''' </summary>
    Private Sub EFChart_MouseClick(sender As Object, e As MouseEventArgs) Handles EFChart.MouseClick
        Dim ptfsChart As DataVisualization.Charting.HitTestResult
        ptfsChart = EFChart.HitTest(e.X, e.Y)


        Dim xValue As Double
        Dim yValue As Double

        ' HitTest reports which chart element lies under the mouse; only DataPoint hits carry the
        ' Series and PointIndex used below.
        If ptfsChart.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
            Dim SeriesName As String = ptfsChart.Series.Name 'Retrieve hit series name
            Dim thisDatapoint As DataVisualization.Charting.DataPoint = EFChart.Series(SeriesName).Points.Item(ptfsChart.PointIndex)
            xValue = thisDatapoint.XValue
            yValue = thisDatapoint.YValues(0)

            Dim FrontName As String = ""
            ' Maps the series back to the grid's TypeOfEF text. These strings must match the ones
            ' tested in PlotPortfolios, or GetGridPortfolio will not find the row.
            If SeriesName = "BaseEF" Then FrontName = "Base frontier"
            If SeriesName = "EnhancedEF" Then FrontName = "Enhanced frontier"
            If SeriesName = "ClientPtf" Then FrontName = "Client portfolio"
            If SeriesName = "" Then Exit Sub

            Dim point As DataVisualization.Charting.DataPoint
            ' Restores every point to the marker style set in PlotPortfolios, so only the newly
            ' clicked point stays highlighted.
            For Each point In EFChart.Series("BaseEF").Points
                point.MarkerSize = 7 'Set marker size
                point.MarkerBorderWidth = 1 'Set marker border width
                point.MarkerBorderColor = Color.DarkBlue 'Set marker border color
                point.MarkerColor = Color.AliceBlue 'Set marker color
            Next


            For Each point In EFChart.Series("EnhancedEF").Points
                point.MarkerSize = 7 'Set marker size
                point.MarkerBorderWidth = 1 'Set marker border width
                point.MarkerBorderColor = Color.DarkRed 'Set marker border color
                point.MarkerColor = Color.Linen 'Set marker color
            Next

            For Each point In EFChart.Series("ClientPtf").Points
                point.MarkerSize = 10 'Set marker size
                point.MarkerBorderWidth = 2 'Set marker border width
                point.MarkerBorderColor = Color.DarkBlue 'Set marker border color
                point.MarkerColor = Color.AliceBlue 'Set marker color
            Next

            ' The clicked point grows by a fifth, truncated, so size 7 becomes 8 and size 10
            ' becomes 12; its border also becomes one unit wider.
            thisDatapoint.MarkerSize = Int(thisDatapoint.MarkerSize * 1.2) 'Set marker size
            thisDatapoint.MarkerBorderWidth = thisDatapoint.MarkerBorderWidth + 1 'Set marker border width
            thisDatapoint.MarkerBorderColor = Color.Black 'Set marker border color
            thisDatapoint.MarkerColor = Color.OrangeRed 'Set marker color

            Dim thisptf As GridPortfolio
            ' Return goes first, then volatility, matching GetGridPortfolio's ExpRet, ExpVol
            ' order, even though the chart's X value is volatility and its Y value is return.
            thisptf = GetGridPortfolio(yValue, xValue, FrontName)

            lblExpRet.Text = FormatPercent(thisptf.ExpRet1y, 2)
            lblExpVol.Text = FormatPercent(thisptf.ExpVol1y, 2)
            ' Return per unit of volatility; for example, 0.08 over 0.16 shows 0.500.
            lblRetVol.Text = FormatNumber(thisptf.ExpRet1y / thisptf.ExpVol1y, 3)

            ' The composition grid is rebuilt from scratch on each click with four columns: an
            ' icon, the weight, the market name, and a hidden column set to "root" on every row.
            PtfCompo.Cols.Clear()
            PtfCompo.Rows.Clear()

            PtfCompo.GridLines.Horizontal.Color = Color.LightGray
            PtfCompo.GridLines.Vertical.Width = 0

            Dim ColWghGif As iGridLib.iGCol = PtfCompo.Cols.Add
            ColWghGif.Width = 18

            Dim ColWgh As iGridLib.iGCol = PtfCompo.Cols.Add
            ColWgh.CellStyle.TextAlign = iGridLib.iGContentAlignment.MiddleRight
            ColWgh.CellStyle.FormatString = "{0:0.0%}"
            ColWgh.Text = "Weight"
            ColWgh.Width = 47

            Dim colESMkt As iGridLib.iGCol = PtfCompo.Cols.Add
            colESMkt.Width = 198
            colESMkt.CellStyle.TextAlign = iGridLib.iGContentAlignment.MiddleLeft
            colESMkt.Text = "Market name"

            Dim colESGroup As iGridLib.iGCol = PtfCompo.Cols.Add
            colESGroup.Width = 50
            colESGroup.Visible = False


            For I = 0 To thisptf.ListOfMkts.GetUpperBound(0)
                ' Only markets with a positive weight are listed, so zero-weight markets from the
                ' grid row do not appear.
                If thisptf.ListOfMkts(I).MktWgh > 0 Then
                    Dim rowCof As iGridLib.iGRow = PtfCompo.Rows.Add()
                    rowCof.Cells(0).ImageList = ImageList1
                    ' The icon index depends on whether the clicked point is the client portfolio
                    ' or a frontier portfolio.
                    If SeriesName <> "ClientPtf" Then
                        rowCof.Cells(0).ImageIndex = 24
                    Else
                        rowCof.Cells(0).ImageIndex = 21
                    End If
                    rowCof.Cells(1).Value = FormatPercent(thisptf.ListOfMkts(I).MktWgh, 1)
                    rowCof.Cells(1).BackColor = Color.Beige

                    rowCof.Cells(2).Value = thisptf.ListOfMkts(I).MktName
                    rowCof.Cells(3).Value = "root"
                    rowCof.Height = 18
                End If
            Next


            ' These are called only after the labels and PtfCompo have been refilled for the
            ' clicked point.
            GapAnalysis()
            UpdateOptPtfStats()
        End If
    End Sub

    ''' <summary>
    ''' Finds the iGridPtfs row whose return, volatility and TypeOfEF all equal the arguments and
    ''' copies it into a GridPortfolio, with one ListOfMkts entry per market column. The parameters
    ''' are untyped, so they are compared as Object values, and the match is exact, so the values
    ''' must come back exactly as they were plotted. If several rows match, the last one wins; if
    ''' none matches, the result keeps its defaults apart from the sized ListOfMkts.
    ''' </summary>
    Private Function GetGridPortfolio(ExpRet, ExpVol, FrontType) As GridPortfolio
        Dim ThisPortfolio As GridPortfolio
        ' An upper bound of Cols.Count - 4 gives Cols.Count - 3 slots, one for each column other
        ' than the three fixed keys ExpRetCol, ExpVolCol and TypeOfEF; for example, 10 columns
        ' give 7 market slots.
        ReDim ThisPortfolio.ListOfMkts(iGridPtfs.Cols.Count - 4)
        For i = 0 To iGridPtfs.Rows.Count - 1
            If iGridPtfs.Cells(i, "ExpRetCol").Value = ExpRet Then
                If iGridPtfs.Cells(i, "ExpVolCol").Value = ExpVol Then
                    If iGridPtfs.Cells(i, "TypeOfEF").Value = FrontType Then
                        ThisPortfolio.ExpRet1y = iGridPtfs.Cells(i, "ExpRetCol").Value
                        ThisPortfolio.ExpVol1y = iGridPtfs.Cells(i, "ExpVolCol").Value
                        ThisPortfolio.FrontType = FrontType
                        Dim MktCounter = 0
                        For I3 = 0 To iGridPtfs.Cols.Count - 1
                            ' Market columns are taken in grid column order, using the column
                            ' header text as the market name and the cell value as its weight.
                            If Not iGridPtfs.Cols(I3).Key = "ExpRetCol" And Not iGridPtfs.Cols(I3).Key = "ExpVolCol" And Not iGridPtfs.Cols(I3).Key = "TypeOfEF" Then
                                ThisPortfolio.ListOfMkts(MktCounter).MktName = iGridPtfs.Cols(I3).Text
                                ThisPortfolio.ListOfMkts(MktCounter).MktWgh = iGridPtfs.Cells(i, I3).Value
                                MktCounter = MktCounter + 1
                            End If
                        Next
                    End If
                End If
            End If
        Next

        Return ThisPortfolio
    End Function

    Private Sub BtnRefresh_Click(sender As Object, e As EventArgs) Handles BtnRefresh.Click
        PortfolioRefresh()
    End Sub


#End Region

End Class
