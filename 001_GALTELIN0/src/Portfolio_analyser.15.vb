' Compares the portfolio entered on the form with mean-variance frontiers and shows the results in
' iGridPtfs. UpdatePtfStats refreshes the entered portfolio's statistics. PerformMktOpt runs when
' Button2 is clicked. It takes a base set of markets from GridRegroup, or from the entered
' allocation when that set is small, and builds a "Base frontier" with GetAutoFrontier. It then
' adds markets proposed by SmartAssetAdvise, up to the count in ComboMaxMkts, and builds an
' "Enhanced frontier". Both frontiers and the client portfolio become rows of iGridPtfs, with one
' column per market matched by header text, and PlotPortfolios draws them. LblOptimization shows
' progress while the work runs.
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports EvteRio.Windows.iGridLib

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

#Region "Methods - Form launch"

    ''' <summary>
    ''' Refreshes the entered portfolio's return and volatility, then its exposures, then the
    ''' benchmark regrouping, in that order.
    ''' </summary>
    Private Sub UpdatePtfStats()
        GetUserPtfRetVol()
        GetUserPtfExposures()
        BenchmarkRegrouping()
    End Sub

    ''' <summary>
    ''' Builds market lists and frontiers and writes them to iGridPtfs. Expected returns and
    ''' volatilities read from grids or market data in percent are divided by 100 before use.
    ''' </summary>
    Private Sub PerformMktOpt()

        If GridRegroup.Rows.Count < 0 Then
            Exit Sub
        End If

        ' BaseMktList starts with one default slot. Index 0 of GridRegroup replaces that slot only
        ' when that row is level 0, and every later level-0 row is appended to the end.
        Dim BaseMktList(0) As MarkowAssetClass, MaxSharpePtf() As MarkowOpt, IDCtrl As Integer

        For IDCtrl = 0 To GridRegroup.Rows.Count - 1

            ' Only top-level (level 0) rows count as markets; rows at deeper levels are skipped.
            If GridRegroup.Rows(IDCtrl).Level = 0 Then

                If IDCtrl = 0 Then
                    ReDim BaseMktList(0)
                    BaseMktList(0) = GetReverseMktGroup(CStr(GridRegroup.Rows(IDCtrl).Cells(-1).Value))
                Else
                    ReDim Preserve BaseMktList(BaseMktList.GetUpperBound(0) + 1)
                    BaseMktList(BaseMktList.GetUpperBound(0)) = GetReverseMktGroup(CStr(GridRegroup.Rows(IDCtrl).Cells(-1).Value))
                End If
            End If

        Next

        ' Each Refresh call repaints the label straight away, so the status text shows while the
        ' long calculation below blocks the UI thread.
        LblOptimization.Text = "Analisi del portafoglio inserito..."
        LblOptimization.BorderStyle = BorderStyle.Fixed3D
        LblOptimization.BackColor = Color.Cornsilk
        LblOptimization.Refresh()

        ' An upper bound of 3 or less means four or fewer grouped markets. In that case the list
        ' is rebuilt from the entered allocation, so the optimisation uses the client's own
        ' markets.
        If BaseMktList.GetUpperBound(0) <= 3 Then
            Dim InputClientPtf() As AssetAllocation
            InputClientPtf = GetAAfromGrid()

            ReDim BaseMktList(InputClientPtf.GetUpperBound(0))
            For IDCtrl = 0 To InputClientPtf.GetUpperBound(0)
                BaseMktList(IDCtrl).Name = InputClientPtf(IDCtrl).MktName
                BaseMktList(IDCtrl).Code = InputClientPtf(IDCtrl).MktCodes
                BaseMktList(IDCtrl).AssetClass = InputClientPtf(IDCtrl).AssetClass
                BaseMktList(IDCtrl).AutocorrAdjusted = False
                BaseMktList(IDCtrl).Leverage = 1.0#
                BaseMktList(IDCtrl).MaxWgh = 1.0#
                BaseMktList(IDCtrl).MinWgh = 0.0#
                ' Grid values are percentages; for example an ExpRet12m of 6 becomes a Return1y of
                ' 0.06. Weight bounds of 0 to 1 and a leverage of 1 give a long-only, unlevered
                ' set.
                BaseMktList(IDCtrl).Return1y = InputClientPtf(IDCtrl).ExpRet12m / 100
                BaseMktList(IDCtrl).Sigma1y = InputClientPtf(IDCtrl).ExpSigma12m / 100
                ' The weekly sigma is derived from the annual one by SigmaBasedChangedIID,
                ' converting "12m" to "1w".
                BaseMktList(IDCtrl).Sigma1w = SigmaBasedChangedIID(BaseMktList(IDCtrl).Sigma1y, "12m", "1w")
            Next IDCtrl
        End If

        LblOptimization.Text = "Ottimizzazione con gli stessi mercati del portafoglio inserito..."
        LblOptimization.Refresh()
        ' A frontier needs at least two markets. With only one, MaxSharpePtf stays Nothing, and
        ' the IsNothing checks further down skip its columns and rows.
        If BaseMktList.Length > 1 Then
            MaxSharpePtf = GetAutoFrontier(BaseMktList)
        End If
        Dim IDPtf1 As Integer, IDCounter As Integer

        Dim BaseClientPtf(0), ClientPtf(0) As AssetAllocation

        ' Builds two parallel lists from the level-0 rows of GridAA. BaseClientPtf holds each row
        ' mapped to its benchmark group. ClientPtf holds the row's own market with its weight from
        ' Cells(2) and converted expectations.
        For IDPtf1 = 0 To GridAA.Rows.Count - 1

            If GridAA.Rows(IDPtf1).Level = 0 Then

                ' An empty MktName in slot 0 marks the lists as not yet started, so the first
                ' qualifying row fills slot 0 instead of appending.
                If BaseClientPtf(0).MktName = "" Then
                    ReDim BaseClientPtf(0)
                    ' The market code is resolved to its benchmark group name, then through
                    ' GetReverseMktGroup to a market name, and the code is looked up again from
                    ' that name.
                    BaseClientPtf(0).MktCodes = GetMktCode(CStr(GridAA.Rows(IDPtf1).Cells(0).Value))
                    BaseClientPtf(0).MktName = GetBenchMktGroup(BaseClientPtf(0).MktCodes).BenchGroupName
                    BaseClientPtf(0).MktName = GetReverseMktGroup(BaseClientPtf(0).MktName).Name
                    BaseClientPtf(0).MktCodes = GetMktCode(BaseClientPtf(0).MktName)
                    BaseClientPtf(0).WghValues = CDbl(GridAA.Rows(IDPtf1).Cells(2).Value)

                    ReDim ClientPtf(0)
                    ClientPtf(0).MktCodes = GetMktCode(CStr(GridAA.Rows(IDPtf1).Cells(0).Value))
                    ClientPtf(0).MktName = CStr(GridAA.Rows(IDPtf1).Cells(0).Value)
                    ClientPtf(0).MktCodes = GetMktCode(ClientPtf(0).MktName)
                    ClientPtf(0).WghValues = CDbl(GridAA.Rows(IDPtf1).Cells(2).Value)
                    ClientPtf(0).AssetClass = GetMktClass(ClientPtf(0).MktName)
                    ClientPtf(0).MaxWgh = 1.0#
                    ClientPtf(0).MinWgh = 0.0#
                    ClientPtf(0).Leverage = 1.0#
                    ClientPtf(0).WghSigns = 1
                    ' The 9-month expected return, as a fraction, is rescaled to 12 months by
                    ' ReturnBaseChanged.
                    ClientPtf(0).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(ClientPtf(0).MktName, GetSelectedRefReturn()).ExpRet9m / 100, "9m", "12m")
                    ' The weekly volatility, as a fraction, is scaled to 12 months by
                    ' SigmaBasedChangedIID.
                    ClientPtf(0).ExpSigma12m = SigmaBasedChangedIID(GetMktExpRetVol(ClientPtf(0).MktName, GetSelectedRefReturn()).ExpVol1w / 100, "1w", "12m")

                Else
                    ReDim Preserve BaseClientPtf(BaseClientPtf.GetUpperBound(0) + 1)
                    BaseClientPtf(BaseClientPtf.GetUpperBound(0)).MktCodes = GetMktCode(CStr(GridAA.Rows(IDPtf1).Cells(0).Value))
                    BaseClientPtf(BaseClientPtf.GetUpperBound(0)).MktName = GetBenchMktGroup(BaseClientPtf(BaseClientPtf.GetUpperBound(0)).MktCodes).BenchGroupName
                    BaseClientPtf(BaseClientPtf.GetUpperBound(0)).MktName = GetReverseMktGroup(BaseClientPtf(BaseClientPtf.GetUpperBound(0)).MktName).Name
                    BaseClientPtf(BaseClientPtf.GetUpperBound(0)).MktCodes = GetMktCode(BaseClientPtf(BaseClientPtf.GetUpperBound(0)).MktName)
                    BaseClientPtf(BaseClientPtf.GetUpperBound(0)).WghValues = CDbl(GridAA.Rows(IDPtf1).Cells(2).Value)

                    ReDim Preserve ClientPtf(ClientPtf.GetUpperBound(0) + 1)
                    ClientPtf(ClientPtf.GetUpperBound(0)).MktCodes = GetMktCode(CStr(GridAA.Rows(IDPtf1).Cells(0).Value))
                    ClientPtf(ClientPtf.GetUpperBound(0)).MktName = CStr(GridAA.Rows(IDPtf1).Cells(0).Value)
                    ClientPtf(ClientPtf.GetUpperBound(0)).MktCodes = GetMktCode(ClientPtf(ClientPtf.GetUpperBound(0)).MktName)
                    ClientPtf(ClientPtf.GetUpperBound(0)).WghValues = CDbl(GridAA.Rows(IDPtf1).Cells(2).Value)
                    ClientPtf(ClientPtf.GetUpperBound(0)).AssetClass = GetMktClass(ClientPtf(ClientPtf.GetUpperBound(0)).MktName)
                    ClientPtf(ClientPtf.GetUpperBound(0)).MaxWgh = 1.0#
                    ClientPtf(ClientPtf.GetUpperBound(0)).MinWgh = 0.0#
                    ClientPtf(ClientPtf.GetUpperBound(0)).Leverage = 1.0#
                    ClientPtf(ClientPtf.GetUpperBound(0)).WghSigns = 1
                    ClientPtf(ClientPtf.GetUpperBound(0)).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(ClientPtf(ClientPtf.GetUpperBound(0)).MktName, GetSelectedRefReturn()).ExpRet9m / 100, "9m", "12m")
                    ClientPtf(ClientPtf.GetUpperBound(0)).ExpSigma12m = SigmaBasedChangedIID(GetMktExpRetVol(ClientPtf(ClientPtf.GetUpperBound(0)).MktName, GetSelectedRefReturn()).ExpVol1w / 100, "1w", "12m")

                End If

            End If
        Next IDPtf1

        LblOptimization.Text = "Ricerca di ulteriori mercati per massima diversificazione..."
        LblOptimization.Refresh()

        ' The codes of the current base markets are passed to SmartAssetAdvise, which returns
        ' candidate alternative markets.
        Dim PACMktCodes(BaseMktList.GetUpperBound(0)) As String, IDCounter2 As Integer, AltMkts() As AlternativeMkt
        For IDCounter2 = 0 To BaseMktList.GetUpperBound(0)
            PACMktCodes(IDCounter2) = BaseMktList(IDCounter2).Code
        Next IDCounter2

        AltMkts = SmartAssetAdvise(PACMktCodes)

        Dim MktCounter1 As Integer, AltMktCounter As Integer

        ' MktCounter1 is the number of base markets. The number of extra slots is the ComboMaxMkts
        ' value minus that, floored at zero; for example a limit of 8 with 5 base markets gives 3
        ' slots.
        MktCounter1 = BaseMktList.GetUpperBound(0) + 1
        AltMktCounter = CInt(CDbl(ComboMaxMkts.Text)) - MktCounter1
        If AltMktCounter < 0 Then
            AltMktCounter = 0
        End If
        ' Grows the list by the extra slots. Slots that no candidate fills stay default until the
        ' trim below removes them.
        ReDim Preserve BaseMktList(MktCounter1 + AltMktCounter - 1)
        Dim AltMktsCounter2 As Integer = 0, AltMktsFilled As Integer = 0

        Dim IDCounter3 As Integer, IDCounter4 As Integer

        For IDCounter3 = MktCounter1 To BaseMktList.GetUpperBound(0)

            ' AltMktsCounter2 is shared across slots, so each candidate is examined at most once
            ' and the next slot resumes after the last one taken or rejected.
            For IDCounter4 = AltMktsCounter2 To AltMkts.GetUpperBound(0)

                ' A candidate is accepted only if its code does not start with "MM" and its
                ' 9-month expected return is positive. It is then loaded with the same long-only,
                ' unlevered settings as the base markets.
                If Not Mid(AltMkts(IDCounter4).AltMktCode, 1, 2) = "MM" And GetMktExpRetVol(AltMkts(IDCounter4).AltMktName, GetSelectedRefReturn()).ExpRet9m > 0 Then

                    BaseMktList(IDCounter3).Code = AltMkts(IDCounter4).AltMktCode
                    BaseMktList(IDCounter3).Leverage = 1.0#
                    BaseMktList(IDCounter3).MaxWgh = 1.0#
                    BaseMktList(IDCounter3).MinWgh = 0.0#
                    BaseMktList(IDCounter3).Name = AltMkts(IDCounter4).AltMktName
                    BaseMktList(IDCounter3).AssetClass = GetMktClass(BaseMktList(IDCounter3).Name)
                    BaseMktList(IDCounter3).ShortEnabled = False
                    BaseMktList(IDCounter3).Return1y = ReturnBaseChanged(GetMktExpRetVol(BaseMktList(IDCounter3).Name, GetSelectedRefReturn()).ExpRet9m / 100, "9m", "12m")
                    ' Sigma1w is the weekly volatility as a fraction, and Sigma1y is scaled up
                    ' from it.
                    BaseMktList(IDCounter3).Sigma1w = GetMktExpRetVol(BaseMktList(IDCounter3).Name, GetSelectedRefReturn()).ExpVol1w / 100
                    BaseMktList(IDCounter3).Sigma1y = SigmaBasedChangedIID(BaseMktList(IDCounter3).Sigma1w, "1w", "12m")
                    AltMktsCounter2 += 1
                    AltMktsFilled += 1
                    Exit For

                ElseIf Mid(AltMkts(IDCounter4).AltMktCode, 1, 2) = "MM" Or GetMktExpRetVol(AltMkts(IDCounter4).AltMktName, GetSelectedRefReturn()).ExpRet9m <= 0 Then
                    AltMktsCounter2 += 1
                End If

            Next IDCounter4

        Next IDCounter3
        ' Trims the list to the base markets plus the candidates actually filled; in the example
        ' above that is base + 2.
        ReDim Preserve BaseMktList(MktCounter1 + AltMktsFilled - 1)

        Dim MaxSharpePtf2() As MarkowOpt

        ' Builds the enhanced frontier from the extended list. Unlike the base frontier, it is
        ' built without first checking the list length.
        MaxSharpePtf2 = GetAutoFrontier(BaseMktList)

        iGridPtfs.Rows.Clear()
        iGridPtfs.Cols.Clear()
        iGridPtfs.GroupBox.Visible = True

        Dim NewIGridCol As iGCol

        ' Columns 0 to 2 are fixed: return, volatility and the groupable frontier type. Every
        ' later column is one market, identified only by its header text.
        NewIGridCol = iGridPtfs.Cols.Add
        NewIGridCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        NewIGridCol.CellStyle.FormatString = "{0:0.0%}"
        NewIGridCol.Text = "1yExpRet"
        NewIGridCol.Key = "ExpRetCol"

        NewIGridCol = iGridPtfs.Cols.Add
        NewIGridCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        NewIGridCol.CellStyle.FormatString = "{0:0.0%}"
        NewIGridCol.Text = "1yExpVol"
        NewIGridCol.Key = "ExpVolCol"

        NewIGridCol = iGridPtfs.Cols.Add
        NewIGridCol.Text = "Frontier type"
        NewIGridCol.Key = "TypeOfEF"
        NewIGridCol.Width = 90
        NewIGridCol.AllowGrouping = True

        Dim IDCounter5 As Integer

        ' Market columns are added in this order: the assets of the first base-frontier portfolio,
        ' then client markets not yet present, then enhanced-frontier assets not yet present. The
        ' name checks keep one column per market name.
        If Not IsNothing(MaxSharpePtf) Then
            If MaxSharpePtf.Length > 0 Then
                For IDCounter5 = 0 To MaxSharpePtf(0).AssetList.GetUpperBound(0)
                    NewIGridCol = iGridPtfs.Cols.Add
                    NewIGridCol.CellStyle.FormatString = "{0:0.0%}"
                    NewIGridCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
                    NewIGridCol.Text = MaxSharpePtf(0).AssetList(IDCounter5).MktName
                Next IDCounter5
            End If
        End If

        Dim IDCounter6 As Integer, IDCounter7 As Integer

        For IDCounter6 = 0 To ClientPtf.GetUpperBound(0)
            Dim IsPresent As Boolean = False
            For IDCounter7 = 0 To iGridPtfs.Cols.Count - 1
                If ClientPtf(IDCounter6).MktName = iGridPtfs.Cols.Item(IDCounter7).Text Then
                    IsPresent = True
                End If
            Next IDCounter7

            If IsPresent = False Then

                NewIGridCol = iGridPtfs.Cols.Add
                NewIGridCol.CellStyle.FormatString = "{0:0.0%}"
                NewIGridCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
                NewIGridCol.Text = ClientPtf(IDCounter6).MktName
            End If

        Next IDCounter6

        If Not IsNothing(MaxSharpePtf2) Then
            If MaxSharpePtf2.Length > 0 Then
                For IDCounter5 = 0 To MaxSharpePtf2(0).AssetList.GetUpperBound(0)
                    Dim IsPresent2 As Boolean = False
                    For IDCounter7 = 0 To iGridPtfs.Cols.Count - 1
                        If MaxSharpePtf2(0).AssetList(IDCounter5).MktName = iGridPtfs.Cols.Item(IDCounter7).Text Then
                            IsPresent2 = True
                        End If
                    Next IDCounter7

                    If IsPresent2 = False Then

                        NewIGridCol = iGridPtfs.Cols.Add
                        NewIGridCol.CellStyle.FormatString = "{0:0.0%}"
                        NewIGridCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
                        NewIGridCol.Text = MaxSharpePtf2(0).AssetList(IDCounter5).MktName
                    End If
                Next IDCounter5
            End If
        End If

        Dim NewIGridRow As iGRow, IDFrontier As Integer
        ' One row per base-frontier portfolio. Each weight goes to the column whose header equals
        ' the asset's MktName, and a repeated name overwrites the earlier value.
        If Not IsNothing(MaxSharpePtf) Then
            If MaxSharpePtf.Length > 0 Then
                For IDFrontier = 0 To MaxSharpePtf.GetUpperBound(0)
                    NewIGridRow = iGridPtfs.Rows.Add
                    NewIGridRow.Cells(0).Value = MaxSharpePtf(IDFrontier).ExpRet12m
                    NewIGridRow.Cells(1).Value = MaxSharpePtf(IDFrontier).ExpVol12m
                    NewIGridRow.Cells(2).Value = "Base frontier"

                    For IDCounter5 = 0 To MaxSharpePtf(IDFrontier).AssetList.GetUpperBound(0)

                        For IDCounter6 = 0 To iGridPtfs.Cols.Count - 1
                            If MaxSharpePtf(IDFrontier).AssetList(IDCounter5).MktName = iGridPtfs.Cols.Item(IDCounter6).Text Then
                                NewIGridRow.Cells(IDCounter6).Value = MaxSharpePtf(IDFrontier).AssetList(IDCounter5).WghValues
                            End If
                        Next IDCounter6
                    Next IDCounter5
                Next IDFrontier

            End If
        End If

        If Not IsNothing(MaxSharpePtf2) Then
            If MaxSharpePtf2.Length > 0 Then
                For IDFrontier = 0 To MaxSharpePtf2.GetUpperBound(0)
                    NewIGridRow = iGridPtfs.Rows.Add
                    NewIGridRow.CellStyle.BackColor = Color.Linen
                    NewIGridRow.CellStyle.ForeColor = Color.DarkRed
                    NewIGridRow.Cells(0).Value = MaxSharpePtf2(IDFrontier).ExpRet12m
                    NewIGridRow.Cells(1).Value = MaxSharpePtf2(IDFrontier).ExpVol12m
                    NewIGridRow.Cells(2).Value = "Enhanced frontier"

                    For IDCounter5 = 0 To MaxSharpePtf2(IDFrontier).AssetList.GetUpperBound(0)

                        For IDCounter6 = 0 To iGridPtfs.Cols.Count - 1
                            If MaxSharpePtf2(IDFrontier).AssetList(IDCounter5).MktName = iGridPtfs.Cols.Item(IDCounter6).Text Then
                                ' Here the weight is added to the cell's current value, which
                                ' starts empty. A market listed twice in one enhanced portfolio
                                ' therefore shows the sum of its weights.
                                NewIGridRow.Cells(IDCounter6).Value = MaxSharpePtf2(IDFrontier).AssetList(IDCounter5).WghValues + NewIGridRow.Cells(IDCounter6).Value
                            End If
                        Next IDCounter6
                    Next IDCounter5
                Next IDFrontier

            End If
        End If

        Dim PtfRetVol As MarkowOpt

        ' The client row shows the entered portfolio's own return and volatility, computed with
        ' the selected reference return, at two decimals.
        PtfRetVol = GetPortfolioRetVol(ClientPtf, GetSelectedRefReturn())

        NewIGridRow = iGridPtfs.Rows.Add
        NewIGridRow.CellStyle.BackColor = Color.AliceBlue
        NewIGridRow.CellStyle.ForeColor = Color.DarkBlue
        NewIGridRow.Cells(0).Value = PtfRetVol.ExpRet12m
        NewIGridRow.Cells(0).FormatString = "{0:0.00%}"
        NewIGridRow.Cells(1).Value = PtfRetVol.ExpVol12m
        NewIGridRow.Cells(1).FormatString = "{0:0.00%}"
        NewIGridRow.Cells(2).Value = "Client portfolio"

        Dim tmpVal As Double = 0

        ' For each market column, the client weights with a matching name are summed into that
        ' column. A market the client does not hold gets 0, and tmpVal is reset before the next
        ' column.
        For IDCounter7 = 3 To iGridPtfs.Cols.Count - 1

            For IDCounter6 = 0 To ClientPtf.GetUpperBound(0)

                If ClientPtf(IDCounter6).MktName = iGridPtfs.Cols.Item(IDCounter7).Text Then
                    tmpVal += ClientPtf(IDCounter6).WghValues
                End If

            Next IDCounter6

            NewIGridRow.Cells(IDCounter7).Value = tmpVal
            NewIGridRow.Cells(IDCounter7).FormatString = "{0:0.00%}"

            tmpVal = 0

        Next IDCounter7
        ' Sorting on column 0 orders all rows by expected return, so base, enhanced and client
        ' rows are interleaved.
        iGridPtfs.SortObject.Clear()
        iGridPtfs.SortObject.Add(0)
        iGridPtfs.Sort()

        LblOptimization.Text = ""
        LblOptimization.BorderStyle = BorderStyle.None
        LblOptimization.BackColor = Color.Transparent

        ' Plotting runs after the grid is complete and sorted.
        PlotPortfolios()

    End Sub

    ''' <summary>
    ''' Runs the whole analysis on demand.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        PerformMktOpt()

    End Sub

#End Region

End Class
