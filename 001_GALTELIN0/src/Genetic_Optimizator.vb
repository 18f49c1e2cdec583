' Runs a genetic search over weighted market portfolios from a form and shows each generation's
' results. The start button reads the percent text boxes and builds a first population with
' CreatePopulation. It splits that population into three buckets by SurvProb, then calls
' Reproduction with those buckets again and again, re-splitting each new population.
' SendPopulationToGrid writes each population to the iGpop tree grid, sorting it by Sharpe and by
' volatility to list the top four of each. PlotPopulations later reads the summary rows back from
' the grid to draw the two charts, and the export button copies the same grid to Excel, so both
' rely on the grid's row levels and column order.
Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop
Public Class Genetic_Optimizator

    ''' <summary>
    ''' Drives the whole run. Grid setup has to finish before the first SendPopulationToGrid call,
    ''' and PlotPopulations runs last because it reads only what the grid already holds.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim startT As Date = Now

        ' Refresh repaints the label at once, because the handler keeps the UI thread busy until
        ' the run ends and normal painting would not happen before then.
        lblStart.Text = FormatDateTime(startT, DateFormat.LongTime)
        lblStart.Refresh()

        ' --------------------------------
        ' Calculate the first population
        ' --------------------------------
        Dim SharpeWeight As Double = Replace(SharpeWgh.Text, "%", "") / 100
        ' SharpeWeight comes from text like "40%": the sign is stripped and the rest is divided by
        ' 100, giving 0.4. PopulationSize and CBstepSize are passed as their raw text.
        Dim InitialPop As Population = CreatePopulation(PopulationSize.Text, CBstepSize.Text, SharpeWeight, GetSelectedRefReturn)

        ' ----------------------------------
        ' Divide population in three groups
        ' ----------------------------------
        Dim Percentile_25 As Double = Replace(CBlimit1.Text, "%", "") / 100
        ' The thresholds are parsed the same way, so "25%" gives 0.25. With limits of 25% and 50%,
        ' a SurvProb of 0.10 lands in Sel and 0.70 lands in N, while exactly 0.25 or 0.50 lands in
        ' OK because both tests are strict.
        Dim Percentile_50 As Double = Replace(CBlimit2.Text, "%", "") / 100
        ' RepFactor is only passed on to Reproduction.
        Dim RepFactor As Double = Replace(CBSurvival.Text, "%", "") / 100
        ' The three buckets start as Nothing and grow by one slot per member. A bucket with no
        ' member stays Nothing and is passed to Reproduction that way.
        Dim Sel_Individuals() As Individual
        Dim N_Individuals() As Individual
        Dim OK_Individuals() As Individual
        For n As Integer = 0 To InitialPop.Individuals.GetUpperBound(0)
            If InitialPop.Individuals(n).SurvProb < Percentile_25 Then
                ' The first member creates a one-slot array and later members use ReDim Preserve,
                ' which copies the whole array on each add.
                If IsNothing(Sel_Individuals) Then
                    ReDim Sel_Individuals(0)
                    Sel_Individuals(0) = InitialPop.Individuals(n)
                Else
                    ReDim Preserve Sel_Individuals(Sel_Individuals.GetUpperBound(0) + 1)
                    Sel_Individuals(Sel_Individuals.GetUpperBound(0)) = InitialPop.Individuals(n)
                End If
            ElseIf InitialPop.Individuals(n).SurvProb > Percentile_50 Then
                If IsNothing(N_Individuals) Then
                    ReDim N_Individuals(0)
                    N_Individuals(0) = InitialPop.Individuals(n)
                Else
                    ReDim Preserve N_Individuals(N_Individuals.GetUpperBound(0) + 1)
                    N_Individuals(N_Individuals.GetUpperBound(0)) = InitialPop.Individuals(n)
                End If
            Else
                If IsNothing(OK_Individuals) Then
                    ReDim OK_Individuals(0)
                    OK_Individuals(0) = InitialPop.Individuals(n)
                Else
                    ReDim Preserve OK_Individuals(OK_Individuals.GetUpperBound(0) + 1)
                    OK_Individuals(OK_Individuals.GetUpperBound(0)) = InitialPop.Individuals(n)
                End If
            End If
        Next

        ' -------------------------------
        ' Prepare the iG for all results
        ' -------------------------------
        iGpop.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.Normal
        iGpop.BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Single
        iGpop.BorderColor = Color.DarkGray
        iGpop.BorderWidth = 1
        ' Clearing rows and columns gives each click a fresh grid, so PlotPopulations and the
        ' export see only the current run.
        iGpop.Rows.Clear()
        iGpop.Cols.Clear()
        ' The summary row uses all eight columns, with column 4 holding the average count of
        ' markets. Child rows reuse column 2 for text and columns 3 and 4 for the market code and
        ' name, which is why columns 2 and 4 are the widest.
        iGpop.Cols.Count = 8
        iGpop.Cols(0).Text = "#"
        iGpop.Cols(1).Text = "AvgSR"
        iGpop.Cols(2).Text = "MinSR"
        iGpop.Cols(3).Text = "MaxSR"
        iGpop.Cols(4).Text = "AvgMkts"
        iGpop.Cols(5).Text = "AvgVol"
        iGpop.Cols(6).Text = "MinVol"
        iGpop.Cols(7).Text = "MaxVol"
        iGpop.Cols(0).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        iGpop.Cols(1).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        iGpop.Cols(2).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        iGpop.Cols(3).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        iGpop.Cols(4).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
        iGpop.Cols(5).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        iGpop.Cols(6).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        iGpop.Cols(7).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        iGpop.Cols(0).Width = 40
        iGpop.Cols(1).Width = 60
        iGpop.Cols(2).Width = 220
        iGpop.Cols(3).Width = 60
        iGpop.Cols(4).Width = 160
        iGpop.Cols(5).Width = 60
        iGpop.Cols(6).Width = 60
        iGpop.Cols(7).Width = 60
        ' Tree lines show the level 0/1/2 nesting that SendPopulationToGrid builds.
        iGpop.TreeLines.Visible = True
        iGpop.TreeLines.Color = Color.DarkGray
        iGpop.GridLines.Mode = iGGridLinesMode.Horizontal
        iGpop.GridLines.Horizontal.Color = Color.Beige
        ' This second Mode assignment replaces the Horizontal setting just above, so both
        ' horizontal and vertical lines are drawn.
        iGpop.GridLines.Mode = iGGridLinesMode.Both
        iGpop.GridLines.Horizontal.Color = Color.Beige
        iGpop.GridLines.Vertical.Color = Color.Beige

        ' ------------------------------------------------
        ' Send the first population to the results window
        ' ------------------------------------------------
        SendPopulationToGrid(InitialPop, 0)

        ' -----------------------------------------
        ' Make the first reproduction and send in
        ' -----------------------------------------
        Dim maxGen As Integer = CBpopulations.Text
        ' Generation 0 is the initial population, so gen runs from 1 to maxGen-1 for maxGen
        ' populations in all. For example, 5 in CBpopulations gives four Reproduction calls and
        ' grid rows numbered #1 to #5.
        For gen As Integer = 1 To maxGen - 1

            ' Each new population is built from the previous generation's buckets, and any of them
            ' may be Nothing if no individual fell in its range.
            Dim NewPop As Population = Reproduction(Sel_Individuals, OK_Individuals, N_Individuals, RepFactor, CBstepSize.Text, SharpeWeight, GetSelectedRefReturn)

            ' Each bucket is reset to one default element rather than to Nothing; a bucket that
            ' gets no members in this generation is set back to Nothing after the loop, as in the
            ' first generation, so Reproduction never gets that empty slot.
            ReDim Sel_Individuals(0)
            ReDim OK_Individuals(0)
            ReDim N_Individuals(0)

            For n As Integer = 0 To NewPop.Individuals.GetUpperBound(0)
                If NewPop.Individuals(n).SurvProb < Percentile_25 Then
                    ' An empty MktArray in slot 0 marks the bucket as not yet filled, so the first
                    ' member overwrites that slot instead of appending.
                    If IsNothing(Sel_Individuals(0).MktArray) Then
                        ReDim Preserve Sel_Individuals(0)
                        Sel_Individuals(0) = NewPop.Individuals(n)
                    Else
                        ReDim Preserve Sel_Individuals(Sel_Individuals.GetUpperBound(0) + 1)
                        Sel_Individuals(Sel_Individuals.GetUpperBound(0)) = NewPop.Individuals(n)
                    End If
                ElseIf NewPop.Individuals(n).SurvProb > Percentile_50 Then
                    If IsNothing(N_Individuals(0).MktArray) Then
                        ReDim N_Individuals(0)
                        N_Individuals(0) = NewPop.Individuals(n)
                    Else
                        ReDim Preserve N_Individuals(N_Individuals.GetUpperBound(0) + 1)
                        N_Individuals(N_Individuals.GetUpperBound(0)) = NewPop.Individuals(n)
                    End If
                Else
                    If IsNothing(OK_Individuals(0).MktArray) Then
                        ReDim OK_Individuals(0)
                        OK_Individuals(0) = NewPop.Individuals(n)
                    Else
                        ReDim Preserve OK_Individuals(OK_Individuals.GetUpperBound(0) + 1)
                        OK_Individuals(OK_Individuals.GetUpperBound(0)) = NewPop.Individuals(n)
                    End If
                End If
            Next
            If IsNothing(Sel_Individuals(0).MktArray) Then Sel_Individuals = Nothing
            If IsNothing(OK_Individuals(0).MktArray) Then OK_Individuals = Nothing
            If IsNothing(N_Individuals(0).MktArray) Then N_Individuals = Nothing

            ' The grid number follows gen, so this population is shown as gen+1, after the initial
            ' population's #1.
            SendPopulationToGrid(NewPop, gen)
            iGpop.Refresh()

        Next

        ' -----------------------------
        ' Schedule the chart of Sharpe
        ' -----------------------------
        PlotPopulations()

        ' The end time is taken after the charts are drawn, so the span between the two labels
        ' covers the whole run.
        Dim endT As Date = Now

        lblEnd.Text = FormatDateTime(endT, DateFormat.LongTime)
        lblEnd.Refresh()

    End Sub

    ''' <summary>
    ''' Appends one generation as a tree: a level-0 summary row, then four level-1 rows for the best
    ''' Sharpe and four for the lowest volatility. Each level-1 row has level-2 rows for its markets
    ''' with positive weight. The population must have at least four individuals, because indices 0
    ''' to 3 are read.
    ''' </summary>
    Private Sub SendPopulationToGrid(ByVal popol As Population, ByVal rank As Integer)

        ' -----------------------------
        ' Send partial results to grid
        ' -----------------------------
        Dim irow As iGRow

        irow = iGpop.Rows.Add

        irow.Level = 0
        irow.Expanded = False
        irow.CellStyle.BackColor = Color.WhiteSmoke
        irow.TreeButton = EvteRio.Windows.iGridLib.iGTreeButtonState.VisibleCollapsed

        ' rank is zero-based, so the number shown is rank+1.
        irow.Cells(0).Value = rank + 1
        irow.Cells(1).Value = FormatNumber(popol.AvgSharpe, 4)
        irow.Cells(2).Value = FormatNumber(popol.MinSharpe, 4)
        irow.Cells(3).Value = FormatNumber(popol.MaxSharpe, 4)
        ' FormatPercent multiplies by 100 and adds a percent sign, so 0.1234 shows as 12.34%.
        ' PlotPopulations later strips the sign and reads the number back.
        irow.Cells(5).Value = FormatPercent(popol.AvgVol, 2)
        irow.Cells(6).Value = FormatPercent(popol.MinVol, 2)
        irow.Cells(7).Value = FormatPercent(popol.MaxVol, 2)

        ' This is the average count of markets per individual; for example, individuals with 2, 3
        ' and 4 positive weights give 9/3 = 3.0.
        Dim avgMkts As Double
        For n As Integer = 0 To popol.Individuals.GetUpperBound(0)
            avgMkts = avgMkts + NumOfMkts(popol.Individuals(n))
        Next
        avgMkts = avgMkts / (popol.Individuals.GetUpperBound(0) + 1)
        irow.Cells(4).Value = FormatNumber(avgMkts, 1)

        ' The sorted result is assigned back to popol, so the top-four loop below reads the
        ' highest Sharpe first.
        popol = SortPopulationBySR(popol)

        ' bestSRsty is reused for the text cells of both rankings. The row colours come from
        ' bestVolsty_alternate for the Sharpe block and from bestVolsty for the volatility block.
        Dim bestSRsty As New EvteRio.Windows.iGridLib.iGCellStyle
        bestSRsty.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft

        Dim bestVolsty As New EvteRio.Windows.iGridLib.iGCellStyle
        bestVolsty.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
        bestVolsty.BackColor = Color.Bisque

        Dim bestVolsty_alternate As New EvteRio.Windows.iGridLib.iGCellStyle
        bestVolsty_alternate.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
        bestVolsty_alternate.BackColor = Color.Ivory

        ' After the descending sort, indices 0 to 3 hold the four highest Sharpe ratios.
        For stSR As Integer = 0 To 3

            irow = iGpop.Rows.Add

            irow.Level = 1
            irow.CellStyle = bestVolsty_alternate
            irow.Expanded = False
            irow.TreeButton = EvteRio.Windows.iGridLib.iGTreeButtonState.VisibleCollapsed

            irow.Cells(1).Value = "#" & stSR + 1 & " by SR"
            irow.Cells(1).Style = bestSRsty

            Dim rowTXT As String
            rowTXT = "Ret " & FormatPercent(popol.Individuals(stSR).ExpRet, 2) & " ; Vol " & FormatPercent(popol.Individuals(stSR).ExpVol, 2) & " ; SR " & FormatNumber(popol.Individuals(stSR).Sharpe, 3)

            irow.Cells(2).Value = rowTXT
            irow.Cells(2).Style = bestSRsty

            ' WghArray and MktArray are read with the same index, so they need matching bounds;
            ' only markets with a weight above zero get a row.
            For ndx As Integer = 0 To popol.Individuals(stSR).WghArray.GetUpperBound(0)
                If popol.Individuals(stSR).WghArray(ndx) > 0 Then
                    irow = iGpop.Rows.Add
                    irow.Level = 2
                    ' The weight is shown as stored with a percent sign appended and no scaling,
                    ' unlike the FormatPercent values above.
                    irow.Cells(2).Value = popol.Individuals(stSR).WghArray(ndx) & "%"
                    irow.Cells(3).Value = popol.Individuals(stSR).MktArray(ndx)
                    irow.Cells(3).Style = bestSRsty
                    irow.Cells(4).Value = GetMktName(popol.Individuals(stSR).MktArray(ndx))
                End If
            Next

        Next

        ' The population is re-sorted ascending by ExpVol, so indices 0 to 3 now hold the four
        ' lowest volatilities.
        popol = SortPopulationByVol(popol)

        For st_Vol As Integer = 0 To 3

            irow = iGpop.Rows.Add

            irow.CellStyle = bestVolsty
            irow.Level = 1
            irow.Expanded = False
            irow.TreeButton = EvteRio.Windows.iGridLib.iGTreeButtonState.VisibleCollapsed

            irow.Cells(1).Value = "#" & st_Vol + 1 & " by Vol"
            irow.Cells(1).Style = bestSRsty

            Dim rowTXT As String
            rowTXT = "Ret " & FormatPercent(popol.Individuals(st_Vol).ExpRet, 2) & " ; Vol " & FormatPercent(popol.Individuals(st_Vol).ExpVol, 2) & " ; SR " & FormatNumber(popol.Individuals(st_Vol).Sharpe, 3)

            irow.Cells(2).Value = rowTXT
            irow.Cells(2).Style = bestSRsty

            For ndx As Integer = 0 To popol.Individuals(st_Vol).WghArray.GetUpperBound(0)
                If popol.Individuals(st_Vol).WghArray(ndx) > 0 Then
                    irow = iGpop.Rows.Add
                    irow.Level = 2
                    irow.Cells(2).Value = popol.Individuals(st_Vol).WghArray(ndx) & "%"
                    irow.Cells(3).Value = popol.Individuals(st_Vol).MktArray(ndx)
                    irow.Cells(3).Style = bestSRsty
                    irow.Cells(4).Value = GetMktName(popol.Individuals(st_Vol).MktArray(ndx))
                End If
            Next

        Next

        iGpop.Refresh()

    End Sub

    ''' <summary>
    ''' Maps the combo index to a code passed to CreatePopulation and Reproduction. Any index
    ''' outside 0 to 4, including -1 when nothing is selected, keeps the default "NSF".
    ''' </summary>
    Private Function GetSelectedRefReturn() As String

        Dim selRef As String = "NSF"

        If ComboPrevisioni.SelectedIndex = 0 Then selRef = "QLYS"
        If ComboPrevisioni.SelectedIndex = 1 Then selRef = "QLYSadj"
        If ComboPrevisioni.SelectedIndex = 2 Then selRef = "LT"
        If ComboPrevisioni.SelectedIndex = 3 Then selRef = "LTadj"
        If ComboPrevisioni.SelectedIndex = 4 Then selRef = "NSF"

        Return selRef

    End Function

    ''' <summary>
    ''' Counts the markets held, meaning entries with a weight above zero; zero or negative weights
    ''' are not counted.
    ''' </summary>
    Private Function NumOfMkts(ByVal pop_member As Individual) As Integer

        Dim n As Integer = 0

        For indx As Integer = 0 To pop_member.WghArray.GetUpperBound(0)
            If pop_member.WghArray(indx) > 0 Then
                n = n + 1
            End If
        Next

        Return n

    End Function

    ''' <summary>
    ''' Bubble sort, descending by Sharpe: each inner pass swaps neighbours where the earlier one
    ''' has the lower Sharpe, and ub+1 passes are enough to finish. For example, Sharpes 0.5, 0.9,
    ''' 0.7 become 0.9, 0.7, 0.5. Ties keep their order because only a strict &lt; causes a swap.
    ''' </summary>
    Private Function SortPopulationBySR(ByVal InitPop As Population) As Population

        Dim ub As Integer = InitPop.Individuals.GetUpperBound(0)

        For n As Integer = 0 To ub
            For m As Integer = 1 To ub
                Dim ela As Individual = InitPop.Individuals(m)
                Dim elb As Individual = InitPop.Individuals(m - 1)
                If elb.Sharpe < ela.Sharpe Then
                    Dim swp As Individual = ela
                    InitPop.Individuals(m - 1) = swp
                    InitPop.Individuals(m) = elb
                End If
            Next
        Next

        Return InitPop

    End Function

    ''' <summary>
    ''' The same bubble sort, but ascending by ExpVol, swapping when the earlier one has the higher
    ''' volatility; for example, 20%, 10%, 15% become 10%, 15%, 20%.
    ''' </summary>
    Private Function SortPopulationByVol(ByVal InitPop As Population) As Population

        Dim ub As Integer = InitPop.Individuals.GetUpperBound(0)

        For n As Integer = 0 To ub
            For m As Integer = 1 To ub
                Dim ela As Individual = InitPop.Individuals(m)
                Dim elb As Individual = InitPop.Individuals(m - 1)
                If elb.ExpVol > ela.ExpVol Then
                    Dim swp As Individual = ela
                    InitPop.Individuals(m - 1) = swp
                    InitPop.Individuals(m) = elb
                End If
            Next
        Next

        Return InitPop

    End Function

    ''' <summary>
    ''' Builds both charts from the grid rather than from Population objects. Only level-0 rows are
    ''' read, one per generation in grid order, so the x value n+1 matches the # column.
    ''' </summary>
    Private Sub PlotPopulations()

        Dim AvgSharpe() As Double
        Dim MinSharpe() As Double
        Dim MaxSharpe() As Double
        Dim AvgVol() As Double
        Dim MinVol() As Double
        Dim MaxVol() As Double

        ' The cells hold formatted strings, and assigning them to Double relies on VB string
        ' conversion, which follows the current culture.
        For row As Integer = 0 To iGpop.Rows.Count - 1
            If iGpop.Rows(row).Level = 0 Then
                If IsNothing(AvgSharpe) Then
                    ReDim AvgSharpe(0)
                    AvgSharpe(AvgSharpe.GetUpperBound(0)) = iGpop.Rows(row).Cells(1).Value
                Else
                    ReDim Preserve AvgSharpe(AvgSharpe.GetUpperBound(0) + 1)
                    AvgSharpe(AvgSharpe.GetUpperBound(0)) = iGpop.Rows(row).Cells(1).Value
                End If
                If IsNothing(MinSharpe) Then
                    ReDim MinSharpe(0)
                    MinSharpe(MinSharpe.GetUpperBound(0)) = iGpop.Rows(row).Cells(2).Value
                Else
                    ReDim Preserve MinSharpe(MinSharpe.GetUpperBound(0) + 1)
                    MinSharpe(MinSharpe.GetUpperBound(0)) = iGpop.Rows(row).Cells(2).Value
                End If
                If IsNothing(MaxSharpe) Then
                    ReDim MaxSharpe(0)
                    MaxSharpe(MaxSharpe.GetUpperBound(0)) = iGpop.Rows(row).Cells(3).Value
                Else
                    ReDim Preserve MaxSharpe(MaxSharpe.GetUpperBound(0) + 1)
                    MaxSharpe(MaxSharpe.GetUpperBound(0)) = iGpop.Rows(row).Cells(3).Value
                End If
                If IsNothing(AvgVol) Then
                    ReDim AvgVol(0)
                    ' The percent sign is stripped before conversion, so volatility is plotted in
                    ' percent units ("12.34%" becomes 12.34), while Sharpe values are plotted as
                    ' stored.
                    AvgVol(AvgVol.GetUpperBound(0)) = Replace(iGpop.Rows(row).Cells(5).Value, "%", "")
                Else
                    ReDim Preserve AvgVol(AvgVol.GetUpperBound(0) + 1)
                    AvgVol(AvgVol.GetUpperBound(0)) = Replace(iGpop.Rows(row).Cells(5).Value, "%", "")
                End If
                If IsNothing(MinVol) Then
                    ReDim MinVol(0)
                    MinVol(MinVol.GetUpperBound(0)) = Replace(iGpop.Rows(row).Cells(6).Value, "%", "")
                Else
                    ReDim Preserve MinVol(MinVol.GetUpperBound(0) + 1)
                    MinVol(MinVol.GetUpperBound(0)) = Replace(iGpop.Rows(row).Cells(6).Value, "%", "")
                End If
                If IsNothing(MaxVol) Then
                    ReDim MaxVol(0)
                    MaxVol(MaxVol.GetUpperBound(0)) = Replace(iGpop.Rows(row).Cells(7).Value, "%", "")
                Else
                    ReDim Preserve MaxVol(MaxVol.GetUpperBound(0) + 1)
                    MaxVol(MaxVol.GetUpperBound(0)) = Replace(iGpop.Rows(row).Cells(7).Value, "%", "")
                End If
            End If
        Next

        ''''''''''''''''''''''''''''''''''
        ' Draw the graphic of evolution
        ''''''''''''''''''''''''''''''''''

        SharpeChart.Series.Clear()
        ' The label formats fix two decimals on both axes, and auto-fit is turned off so the
        ' size-8 font is kept.
        SharpeChart.ChartAreas(0).AxisX.LabelStyle.Format = "0.00"
        SharpeChart.ChartAreas(0).AxisX.LabelAutoFitStyle = LabelAutoFitStyles.None
        SharpeChart.ChartAreas(0).AxisX.LabelStyle.Font = New System.Drawing.Font("Arial", 8)
        SharpeChart.ChartAreas(0).AxisY.LabelStyle.Format = "0.00"
        SharpeChart.ChartAreas(0).AxisY.LabelAutoFitStyle = LabelAutoFitStyles.None
        SharpeChart.ChartAreas(0).AxisY.LabelStyle.Font = New System.Drawing.Font("Arial", 8)
        SharpeChart.Series.Add("AvgSR")
        SharpeChart.Series.Add("MinSR")
        SharpeChart.Series.Add("MaxSR")
        ' At least one summary row is expected, because AvgSharpe stays Nothing otherwise and
        ' GetUpperBound would fail. Button1_Click always adds one before calling this.
        For n As Integer = 0 To AvgSharpe.GetUpperBound(0)
            SharpeChart.Series("AvgSR").Points.AddXY(n + 1, AvgSharpe(n))
            SharpeChart.Series("MinSR").Points.AddXY(n + 1, MinSharpe(n))
            SharpeChart.Series("MaxSR").Points.AddXY(n + 1, MaxSharpe(n))
        Next
        SharpeChart.Series("AvgSR").ChartType = SeriesChartType.Line
        SharpeChart.Series("MinSR").ChartType = SeriesChartType.Line
        SharpeChart.Series("MaxSR").ChartType = SeriesChartType.Line
        ' Only the average series gets markers, which sets it apart from the min and max lines.
        SharpeChart.Series("AvgSR").MarkerStyle = MarkerStyle.Circle
        SharpeChart.Series("AvgSR").MarkerSize = 4
        SharpeChart.Series("AvgSR").MarkerBorderWidth = 1
        SharpeChart.Series("AvgSR").MarkerBorderColor = Color.Orange
        SharpeChart.Series("AvgSR").MarkerColor = Color.SteelBlue
        SharpeChart.BorderlineColor = Color.DarkGray
        SharpeChart.AntiAliasing = AntiAliasingStyles.All
        SharpeChart.TextAntiAliasingQuality = TextAntiAliasingQuality.High
        SharpeChart.BackColor = Color.DimGray
        SharpeChart.BackSecondaryColor = Color.Beige
        SharpeChart.BackGradientStyle = GradientStyle.DiagonalRight
        SharpeChart.Cursor = Cursors.Cross
        SharpeChart.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Bisque
        SharpeChart.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Bisque
        SharpeChart.ChartAreas(0).AxisX.MinorGrid.LineColor = Color.Bisque
        SharpeChart.ChartAreas(0).AxisY.MinorGrid.LineColor = Color.Bisque

        ' The volatility chart is set up the same way as the Sharpe chart, using the three
        ' volatility series.
        VolChart.Series.Clear()
        VolChart.ChartAreas(0).AxisX.LabelStyle.Format = "0.00"
        VolChart.ChartAreas(0).AxisX.LabelAutoFitStyle = LabelAutoFitStyles.None
        VolChart.ChartAreas(0).AxisX.LabelStyle.Font = New System.Drawing.Font("Arial", 8)
        VolChart.ChartAreas(0).AxisY.LabelStyle.Format = "0.00"
        VolChart.ChartAreas(0).AxisY.LabelAutoFitStyle = LabelAutoFitStyles.None
        VolChart.ChartAreas(0).AxisY.LabelStyle.Font = New System.Drawing.Font("Arial", 8)
        VolChart.Series.Add("AvgVol")
        VolChart.Series.Add("MinVol")
        VolChart.Series.Add("MaxVol")
        For n As Integer = 0 To AvgVol.GetUpperBound(0)
            VolChart.Series("AvgVol").Points.AddXY(n + 1, AvgVol(n))
            VolChart.Series("MinVol").Points.AddXY(n + 1, MinVol(n))
            VolChart.Series("MaxVol").Points.AddXY(n + 1, MaxVol(n))
        Next
        VolChart.Series("AvgVol").ChartType = SeriesChartType.Line
        VolChart.Series("MinVol").ChartType = SeriesChartType.Line
        VolChart.Series("MaxVol").ChartType = SeriesChartType.Line
        VolChart.Series("AvgVol").MarkerStyle = MarkerStyle.Circle
        VolChart.Series("AvgVol").MarkerSize = 4
        VolChart.Series("AvgVol").MarkerBorderWidth = 1
        VolChart.Series("AvgVol").MarkerBorderColor = Color.Orange
        VolChart.Series("AvgVol").MarkerColor = Color.SteelBlue
        VolChart.BorderlineColor = Color.DarkGray
        VolChart.AntiAliasing = AntiAliasingStyles.All
        VolChart.TextAntiAliasingQuality = TextAntiAliasingQuality.High
        VolChart.BackColor = Color.DimGray
        VolChart.BackSecondaryColor = Color.Beige
        VolChart.BackGradientStyle = GradientStyle.DiagonalRight
        VolChart.Cursor = Cursors.Cross
        VolChart.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Bisque
        VolChart.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Bisque
        VolChart.ChartAreas(0).AxisX.MinorGrid.LineColor = Color.Bisque
        VolChart.ChartAreas(0).AxisY.MinorGrid.LineColor = Color.Bisque

    End Sub

    ''' <summary>
    ''' Copies the grid into a new workbook in a visible Excel instance and keeps the tree shape by
    ''' starting deeper levels further to the right.
    ''' </summary>
    Private Sub btnXlsExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXlsExport.Click

        ' CreateObject starts Excel through COM, so Excel has to be installed on the machine.
        Dim xls As Microsoft.Office.Interop.Excel.Application = CreateObject("Excel.Application")
        xls.Visible = True

        Dim Wk As Excel.Workbook = xls.Workbooks.Add
        Dim shX As Excel.Worksheet = Wk.ActiveSheet

        ' Row 1 takes the column titles; grid columns are zero-based while sheet columns start at
        ' 1.
        For n As Integer = 1 To iGpop.Cols.Count
            shX.Cells(1, n).Value = iGpop.Cols(n - 1).Text
        Next

        Dim xcell As Excel.Range

        ' Header formatting covers A1:AA1, which reaches beyond the eight header cells written.
        xcell = shX.Range("A1", "AA1")
        xcell.Font.Bold = True
        xcell.Font.Name = "Tahoma"
        xcell.Font.Size = 8
        xcell.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        xcell = Nothing

        xcell = shX.Range("A:A")
        xcell.Font.Bold = True
        xcell.Font.Name = "Tahoma"
        xcell.Font.Size = 8
        xcell = Nothing

        ' Grid row n goes to sheet row n+2, below the header, so grid row 0 goes to row 2. Level 0
        ' starts in column A with a # prefix, level 1 in column B and level 2 in column C,
        ' mirroring the tree indentation.
        For n As Integer = 0 To iGpop.Rows.Count - 1

            If iGpop.Rows(n).Level = 0 Then
                shX.Cells(n + 2, 1).Value = "#" & iGpop.Rows(n).Cells(0).Value
                shX.Cells(n + 2, 2).Value = iGpop.Rows(n).Cells(1).Value
                shX.Cells(n + 2, 3).Value = iGpop.Rows(n).Cells(2).Value
                shX.Cells(n + 2, 4).Value = iGpop.Rows(n).Cells(3).Value
                shX.Cells(n + 2, 5).Value = iGpop.Rows(n).Cells(4).Value
                shX.Cells(n + 2, 6).Value = iGpop.Rows(n).Cells(5).Value
                shX.Cells(n + 2, 7).Value = iGpop.Rows(n).Cells(6).Value
                shX.Cells(n + 2, 8).Value = iGpop.Rows(n).Cells(7).Value
            End If
            If iGpop.Rows(n).Level = 1 Then
                shX.Cells(n + 2, 2).Value = iGpop.Rows(n).Cells(1).Value
                shX.Cells(n + 2, 3).Value = iGpop.Rows(n).Cells(2).Value
                shX.Cells(n + 2, 4).Value = iGpop.Rows(n).Cells(3).Value
                shX.Cells(n + 2, 5).Value = iGpop.Rows(n).Cells(4).Value
                shX.Cells(n + 2, 6).Value = iGpop.Rows(n).Cells(5).Value
                shX.Cells(n + 2, 7).Value = iGpop.Rows(n).Cells(6).Value
                shX.Cells(n + 2, 8).Value = iGpop.Rows(n).Cells(7).Value
            End If
            If iGpop.Rows(n).Level = 2 Then
                shX.Cells(n + 2, 3).Value = iGpop.Rows(n).Cells(2).Value
                shX.Cells(n + 2, 4).Value = iGpop.Rows(n).Cells(3).Value
                shX.Cells(n + 2, 5).Value = iGpop.Rows(n).Cells(4).Value
                shX.Cells(n + 2, 6).Value = iGpop.Rows(n).Cells(5).Value
                shX.Cells(n + 2, 7).Value = iGpop.Rows(n).Cells(6).Value
                shX.Cells(n + 2, 8).Value = iGpop.Rows(n).Cells(7).Value
            End If

        Next

        ' AutoFit on the columns of A1:K1 sizes every used column, since the data stops at column
        ' H.
        xcell = shX.Range("A1", "K1")
        xcell.EntireColumn.AutoFit()
        xls.Visible = True
        ' UserControl hands the Excel instance to the user so it stays open after the handler
        ' ends, and the local references are then dropped.
        xls.UserControl = True
        xcell = Nothing
        shX = Nothing
        Wk = Nothing
    End Sub

End Class
