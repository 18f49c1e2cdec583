' Runs a historical backtest of the user's asset allocation against the efficient allocation, then
' draws Monte Carlo projections of both on one chart. PerformBackTest reads both weight sets from
' the form and merges them into one instrument list and one FX-pair list. It downloads prices and
' rates through WebFunctions, converts each price series into the portfolio currency with
' PriceFunctions, and fills iGridHP with raw and adjusted prices. It then finds the dates shared
' by all markets, walks both portfolios through them by rebalancing or marking to market, and
' shows the result as a tree in iGridBacktest and as two lines in BTChart. Last, it appends twenty
' projected paths per portfolio plus their average, using return and volatility read from form
' labels, and clears the grids, chart and label before each rebuild.
Option Explicit On

Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything runs synchronously on the UI thread: downloads, calculations and control updates
    ''' all happen inside this one call, which is why the progress label is repainted by hand. The
    ''' upper bounds of the arrays from GetAAfromGrid and GetOptimalPtfCompo are read directly, and
    ''' the period and rebalance combos are matched against fixed texts further down.
    ''' </summary>
    Public Sub PerformBackTest()


        Dim CtrAsOf As Date
        Dim BackStartDt As Date

        ' Refresh forces an immediate repaint. No messages are processed until this method
        ' returns, so without it the label would not change while the downloads run.
        lblBacktest.Text = ""
        lblBacktest.Refresh()

        ' DateAdd with a month interval keeps the day number and clamps it to the last day of a
        ' shorter month. The result is therefore the same day one month back, which is a month end
        ' only when today is one.
        CtrAsOf = DateAdd(DateInterval.Month, -1, Today) 'get the previous month end

        ' Each choice moves back whole years from CtrAsOf; 5Y starts five years before it. If the
        ' text matches no case, BackStartDt keeps the Date default of year 1, so the later test
        ' PriceDt > BackStartDt lets every downloaded price through.
        Select Case BackTime.Text 'Calculation of backtest start date
            Case "1Y"
                BackStartDt = DateAdd(DateInterval.Year, -1, CtrAsOf)
            Case "3Y"
                BackStartDt = DateAdd(DateInterval.Year, -3, CtrAsOf)
            Case "5Y"
                BackStartDt = DateAdd(DateInterval.Year, -5, CtrAsOf)
            Case "7Y"
                BackStartDt = DateAdd(DateInterval.Year, -7, CtrAsOf)
            Case "10Y"
                BackStartDt = DateAdd(DateInterval.Year, -10, CtrAsOf)
        End Select

        'downlaod of mkt prices

        Dim SelectedPtf() As PublicStructures.AssetAllocation
        ' Weights chosen by the user in the allocation grid. Each element carries the market name,
        ' code and currency used below to build the download lists.
        SelectedPtf = GetAAfromGrid()

        Dim OptimalPtf() As PublicStructures.AssetAllocation
        ' Composition of the efficient portfolio. Its markets may overlap the user's, and the
        ' overlap is resolved by market name when the instrument list is merged.
        OptimalPtf = GetOptimalPtfCompo()

        ' Currency into which every price is converted and in which both backtested portfolios are
        ' valued and labelled.
        Dim TargetCrncy As String = PtfCrncy.Text

        Dim i As Integer

        'header settings
        iGridHP.Cols.Clear()
        ' Columns and rows are both cleared before the headers are rebuilt, so a second run does
        ' not append new market blocks beside the old ones.
        iGridHP.Rows.Clear()

        ' Adds a second header row, so header row index 1 exists for the market-name cells written
        ' later, while index 0 holds the five column captions.
        iGridHP.Header.Rows.Add()

        Dim InstrumentList() As PublicStructures.InstrumentList

        ' Copies every user-portfolio market into InstrumentList in order, growing the array by
        ' one slot at a time with ReDim Preserve. No duplicate check is made here, so
        ' InstrumentList index i matches SelectedPtf index i.
        For i = 0 To SelectedPtf.GetUpperBound(0)
            ' On the first pass the array is still unallocated, so it is created with a single
            ' slot; later passes extend it.
            If InstrumentList Is Nothing Then

                ReDim InstrumentList(0)
                InstrumentList(0).InstrName = SelectedPtf(i).MktName
                InstrumentList(0).InstrCode = SelectedPtf(i).MktCodes
                InstrumentList(0).InstrCrncy = SelectedPtf(i).Curncy

            Else

                ' GetUpperBound is read again after the resize, so the three assignments that
                ' follow all target the new last slot.
                ReDim Preserve InstrumentList(InstrumentList.GetUpperBound(0) + 1)
                InstrumentList(InstrumentList.GetUpperBound(0)).InstrName = SelectedPtf(i).MktName
                InstrumentList(InstrumentList.GetUpperBound(0)).InstrCode = SelectedPtf(i).MktCodes
                InstrumentList(InstrumentList.GetUpperBound(0)).InstrCrncy = SelectedPtf(i).Curncy

            End If
        Next i

        Dim FoundInstr As Boolean
        Dim j As Integer
        ' Adds the efficient-portfolio markets that are not already present. Only MktName is
        ' compared with the user portfolio; codes and currencies are not, and a name repeated
        ' inside OptimalPtf itself is added once per occurrence.
        For i = 0 To OptimalPtf.GetUpperBound(0)
            ' Reset for every efficient market, so a match found for the previous market does not
            ' carry over.
            FoundInstr = False
            For j = 0 To SelectedPtf.GetUpperBound(0)
                If OptimalPtf(i).MktName = SelectedPtf(j).MktName Then
                    FoundInstr = True
                    Exit For
                End If
            Next j
            ' Only markets absent from the user allocation reach here. The Nothing branch covers a
            ' user allocation whose loop above added nothing.
            If Not FoundInstr Then
                If InstrumentList Is Nothing Then
                    ReDim InstrumentList(0)
                    InstrumentList(0).InstrName = OptimalPtf(i).MktName
                    InstrumentList(0).InstrCode = OptimalPtf(i).MktCodes
                    InstrumentList(0).InstrCrncy = OptimalPtf(i).Curncy
                Else
                    ReDim Preserve InstrumentList(InstrumentList.GetUpperBound(0) + 1)
                    InstrumentList(InstrumentList.GetUpperBound(0)).InstrName = OptimalPtf(i).MktName
                    InstrumentList(InstrumentList.GetUpperBound(0)).InstrCode = OptimalPtf(i).MktCodes
                    InstrumentList(InstrumentList.GetUpperBound(0)).InstrCrncy = OptimalPtf(i).Curncy
                End If
            End If
        Next i

        ' Will hold one entry per non-EUR currency found in either portfolio, each quoted as
        ' TargetCrncy against that currency. Markets in EUR never create a pair.
        Dim FxPairList() As PublicStructures.FxPairList

        ' A currency is appended when it is not EUR and no existing pair already has it as FX2.
        ' Example: currencies USD, EUR, USD, GBP with target CHF give two pairs, CHF/USD and
        ' CHF/GBP.
        For i = 0 To SelectedPtf.GetUpperBound(0) 'create a list of the FX Pairs
            If FxPairList Is Nothing Then
                If SelectedPtf(i).Curncy = "EUR" Then
                Else
                    ReDim FxPairList(0)
                    FxPairList(0).PtfRefCrncy = TargetCrncy
                    FxPairList(0).FX1 = TargetCrncy
                    FxPairList(0).FX2 = SelectedPtf(i).Curncy
                End If
            Else
                ' Declared inside the Else block with an initializer, so it starts as False for
                ' every market scanned.
                Dim PairExists As Boolean = False
                For j = 0 To FxPairList.GetUpperBound(0)
                    ' The EUR test sits inside the inner loop, so for a EUR market PairExists
                    ' becomes True at the first element and nothing is appended.
                    If FxPairList(j).FX2 = SelectedPtf(i).Curncy Or SelectedPtf(i).Curncy = "EUR" Then 'l'EUR non pu essere fx1 n fx2
                        PairExists = True
                        Exit For
                    End If
                Next j
                If Not PairExists Then
                    ReDim Preserve FxPairList(FxPairList.GetUpperBound(0) + 1)
                    FxPairList(FxPairList.GetUpperBound(0)).PtfRefCrncy = TargetCrncy
                    FxPairList(FxPairList.GetUpperBound(0)).FX1 = TargetCrncy
                    FxPairList(FxPairList.GetUpperBound(0)).FX2 = SelectedPtf(i).Curncy
                End If
            End If
        Next i

        ' The same rule is applied to the efficient-portfolio markets, so a currency seen in
        ' either allocation appears only once in the list.
        For i = 0 To OptimalPtf.GetUpperBound(0) 'create a list of the FX Pairs
            If FxPairList Is Nothing Then 'l'EUR non pu essere fx1 n fx2
                If OptimalPtf(i).Curncy = "EUR" Then
                Else
                    ReDim FxPairList(0)
                    FxPairList(0).PtfRefCrncy = TargetCrncy
                    FxPairList(0).FX1 = TargetCrncy
                    FxPairList(0).FX2 = OptimalPtf(i).Curncy
                End If
            Else
                Dim PairExists As Boolean = False
                For j = 0 To FxPairList.GetUpperBound(0)
                    If FxPairList(j).FX2 = OptimalPtf(i).Curncy Or OptimalPtf(i).Curncy = "EUR" Then 'l'EUR non pu essere fx1 n fx2
                        PairExists = True
                        Exit For
                    End If
                Next j
                If Not PairExists Then
                    ReDim Preserve FxPairList(FxPairList.GetUpperBound(0) + 1)
                    FxPairList(FxPairList.GetUpperBound(0)).PtfRefCrncy = TargetCrncy
                    FxPairList(FxPairList.GetUpperBound(0)).FX1 = TargetCrncy
                    FxPairList(FxPairList.GetUpperBound(0)).FX2 = OptimalPtf(i).Curncy
                End If
            End If
        Next i

        Dim SetOfCrncyPairSeries() As PublicStructures.SetOfCrncyPairSeries
        Dim SetOfMktTimeSeries() As PublicStructures.SetOfMktTimeSeries

        ' If every instrument is in EUR, FxPairList is still Nothing here, so it becomes an
        ' empty list and no FX series is downloaded.
        If FxPairList Is Nothing Then ReDim FxPairList(-1)
        ' One slot per FX pair. With the empty list this is an empty array, and the loops over it
        ' below do not run.
        ReDim SetOfCrncyPairSeries(FxPairList.GetUpperBound(0))

        ' Each pair is fetched through WebFunctions.GetFxRates with only its foreign currency,
        ' FX2. FX1 and PtfRefCrncy are stored for the record but are not passed to the download.
        For i = 0 To FxPairList.GetUpperBound(0) 'download from Bloomberg the fx series
            ' This test only decides whether progress text is shown. Given how the list was built,
            ' entries never carry EUR as FX2.
            If FxPairList(i).FX2 <> "EUR" Then 'il pricing sui Eurpei una chimera
                lblBacktest.Text = "Download dei dati di " & FxPairList(i).FX2 & "..."
                lblBacktest.Refresh()
            End If
            SetOfCrncyPairSeries(i).PtfRefCrncy = TargetCrncy
            SetOfCrncyPairSeries(i).FX1 = FxPairList(i).FX1
            SetOfCrncyPairSeries(i).FX2 = FxPairList(i).FX2
            SetOfCrncyPairSeries(i).HistFxRates = WebFunctions.GetFxRates(FxPairList(i).FX2)

        Next i

        ' The series array keeps InstrumentList order, so index 0 is the first user-portfolio
        ' market, the one whose dates drive the backtest date list below.
        ReDim SetOfMktTimeSeries(InstrumentList.GetUpperBound(0))

        ' Each market is fetched with its code and the target currency. The returned HistPrices
        ' array is replaced later by the FX-adjusted series.
        For i = 0 To InstrumentList.GetUpperBound(0) 'download from Bloomberg the Mkt prices
            lblBacktest.Text = "Download dei dati di " & InstrumentList(i).InstrName & "..."
            lblBacktest.Refresh()
            ' Code, name and currency are copied so each series can later be matched to its FX
            ' pair by currency and shown in the grid by name.
            SetOfMktTimeSeries(i).MktCode = InstrumentList(i).InstrCode
            SetOfMktTimeSeries(i).MktName = InstrumentList(i).InstrName
            SetOfMktTimeSeries(i).MktCrncy = InstrumentList(i).InstrCrncy
            SetOfMktTimeSeries(i).TargetCrncy = TargetCrncy
            SetOfMktTimeSeries(i).HistPrices = WebFunctions.GetAdjMktPrices(InstrumentList(i).InstrCode, TargetCrncy)
        Next i

        'Adjustment of the time series in TargetCrncy------------------

        Dim TargetFxRates() As PublicStructures.FxRates
        ' TargetFxRates holds the rates of the pair whose foreign currency is the target currency,
        ' and SetOfFxRates those of the market's own currency. Both go to GetFxAdjMktPrices for
        ' every market.
        Dim SetOfFxRates() As PublicStructures.FxRates

        ' The match succeeds only when some market is priced in the target currency and that
        ' currency is not EUR. Otherwise TargetFxRates stays Nothing when it is passed to the
        ' conversion.
        For j = 0 To SetOfCrncyPairSeries.GetUpperBound(0)
            If SetOfCrncyPairSeries(j).FX2 = TargetCrncy Then
                TargetFxRates = SetOfCrncyPairSeries(j).HistFxRates
            End If
        Next j

        ' For each market, looks up the pair whose foreign currency equals the market currency.
        ' The pair list holds each currency at most once, so at most one pair matches.
        For i = 0 To SetOfMktTimeSeries.GetUpperBound(0) 'inizio ciclo sui diversi mkt

            For j = 0 To SetOfCrncyPairSeries.GetUpperBound(0)
                If SetOfCrncyPairSeries(j).FX2 = SetOfMktTimeSeries(i).MktCrncy Then
                    SetOfFxRates = SetOfCrncyPairSeries(j).HistFxRates
                End If
            Next j

            Dim FxAdjustedTimeSeries As PublicStructures.FxAdjustedTimeSeries 'get into the EF the adjusted arraz
            Dim ExecutingMsg As String
            ' The conversion is delegated to PriceFunctions. The returned structure carries the
            ' adjusted price array and a status text.
            FxAdjustedTimeSeries = PriceFunctions.GetFxAdjMktPrices(SetOfMktTimeSeries(i).HistPrices, SetOfMktTimeSeries(i).MktCrncy, SetOfMktTimeSeries(i).TargetCrncy, SetOfFxRates, TargetFxRates)

            ' Replaces the downloaded prices in place. From here on HistPrices holds the rows with
            ' PriceVal, MktCrncy, CrossRate and AdjPriceVal that both the grid and the backtest
            ' read.
            SetOfMktTimeSeries(i).HistPrices = FxAdjustedTimeSeries.AdjTimeSeries
            ExecutingMsg = FxAdjustedTimeSeries.Message

        Next i

        'End adjustment of the time series in TargetCrncy-------------

        'Backtest logic: all the possible end dates consistent with the prices availability---

        For i = 0 To SetOfMktTimeSeries.GetUpperBound(0)

            ' Each market gets a block of five adjacent columns, so market i occupies columns i*5
            ' to i*5+4; three markets give fifteen columns. The start-date scan further down
            ' relies on this width of five.
            iGridHP.Cols.AddRange(5)
            ' The market-name cell in header row 1 starts at the block's first column and spans
            ' all five.
            iGridHP.Header.Cells(1, i * 5 + 0).SpanCols = 5 'Size dell'header
            iGridHP.Header.Cells(1, i * 5 + 0).BackColor = Color.Beige 'scrittura nell'header
            iGridHP.Header.Cells(1, i * 5 + 0).Value = SetOfMktTimeSeries(i).MktName

            iGridHP.Header.Cells(0, i * 5 + 0).Value = "Date"
            iGridHP.Header.Cells(0, i * 5 + 1).Value = "Price"
            iGridHP.Header.Cells(0, i * 5 + 2).Value = "Crncy"
            iGridHP.Header.Cells(0, i * 5 + 3).Value = "CrossFx"
            iGridHP.Header.Cells(0, i * 5 + 4).Value = "AdjPrice"

            iGridHP.Cols(i * 5 + 0).CellStyle.TextAlign = iGContentAlignment.MiddleCenter
            iGridHP.Cols(i * 5 + 1).CellStyle.TextAlign = iGContentAlignment.MiddleCenter
            iGridHP.Cols(i * 5 + 2).CellStyle.TextAlign = iGContentAlignment.MiddleCenter
            iGridHP.Cols(i * 5 + 3).CellStyle.TextAlign = iGContentAlignment.MiddleCenter
            iGridHP.Cols(i * 5 + 4).CellStyle.TextAlign = iGContentAlignment.MiddleCenter

            ' Price and adjusted price show two decimals and the cross rate four; date and
            ' currency columns keep their raw text.
            iGridHP.Cols(i * 5 + 1).CellStyle.FormatString = "{0:n2}"
            iGridHP.Cols(i * 5 + 3).CellStyle.FormatString = "{0:n4}"
            iGridHP.Cols(i * 5 + 4).CellStyle.FormatString = "{0:n2}"

        Next i

        ' k is the grid row for the current market. It restarts at 0 for each market, so every
        ' block begins on the top row.
        Dim k As Integer = 0 'resetting the grid row counting variable k

        For i = 0 To SetOfMktTimeSeries.GetUpperBound(0)
            k = 0
            ' Only prices after BackStartDt are written. Rows are shared by all blocks and added
            ' only when a market needs more than exist, so the grid ends with as many rows as the
            ' longest filtered series, and shorter blocks leave their lower cells empty.
            For j = 0 To SetOfMktTimeSeries(i).HistPrices.GetUpperBound(0)
                If SetOfMktTimeSeries(i).HistPrices(j).PriceDt > BackStartDt Then
                    If k > iGridHP.Rows.Count - 1 Then
                        iGridHP.Rows.Add()
                    End If
                    ' The date is stored as short-date text. The start-date scan below turns it
                    ' back into a Date with CType, so both steps depend on the same current
                    ' culture.
                    iGridHP.Cells(k, i * 5 + 0).Value = FormatDateTime(SetOfMktTimeSeries(i).HistPrices(j).PriceDt, DateFormat.ShortDate)
                    iGridHP.Cells(k, i * 5 + 1).Value = SetOfMktTimeSeries(i).HistPrices(j).PriceVal
                    iGridHP.Cells(k, i * 5 + 2).Value = SetOfMktTimeSeries(i).HistPrices(j).MktCrncy
                    iGridHP.Cells(k, i * 5 + 3).Value = SetOfMktTimeSeries(i).HistPrices(j).CrossRate
                    iGridHP.Cells(k, i * 5 + 4).Value = SetOfMktTimeSeries(i).HistPrices(j).AdjPriceVal
                    k = k + 1
                End If
            Next j
        Next i

        lblBacktest.Text = ""
        lblBacktest.Refresh()
        'for the backtest calculation diary rebalancing is used

        'reperimento della data storica minore
        Dim MinDate As Date
        Dim CpMaxDate As Date

        ' Reads the row-0 date of every market block, which is each market's earliest shown date
        ' when prices arrive in ascending order, and keeps the largest. Example: first days 3, 10
        ' and 5 of a month give day 10, the first day with data in all three. MinDate starts at
        ' the Date default, so the first block always sets it.
        For i = 0 To (iGridHP.Cols.Count / 5 - 1)
            CpMaxDate = CType(iGridHP.Cells(0, i * 5 + 0).Value, Date)
            If MinDate < CpMaxDate Then
                MinDate = CpMaxDate
            End If
        Next i

        'definizione del array delle date storiche
        Dim HistDate() As Date
        ' HistDate is the list of backtest dates. It starts at the common start found above, then
        ' takes later dates of the first market only when every other market also has a price on
        ' exactly that date.
        ReDim HistDate(0)
        HistDate(0) = MinDate
        For j = 0 To SetOfMktTimeSeries(0).HistPrices.GetUpperBound(0)
            Dim CpHistDate As Date
            CpHistDate = SetOfMktTimeSeries(0).HistPrices(j).PriceDt
            ' Only dates after the last kept date are tried. This drops everything up to the
            ' common start and keeps the list strictly increasing, provided the first market's
            ' prices are in ascending order.
            If CpHistDate > HistDate(HistDate.GetUpperBound(0)) Then
                Dim OkAdd As Boolean = True
                ' A candidate date is kept only when OkAdd is True after the scan of the other
                ' markets. With a single market this loop does not run, OkAdd stays True, and
                ' every later date of that market is kept.
                For i = 1 To SetOfMktTimeSeries.GetUpperBound(0)
                    OkAdd = False
                    For k = 0 To SetOfMktTimeSeries(i).HistPrices.GetUpperBound(0)
                        ' Equality compares the full Date value, so a time component or a missing
                        ' day in any market removes that date from the backtest of all markets.
                        If SetOfMktTimeSeries(i).HistPrices(k).PriceDt = CpHistDate Then
                            OkAdd = True
                            Exit For
                        End If
                    Next k
                    ' One market lacking the date is enough to reject it, so the remaining markets
                    ' are not scanned.
                    If OkAdd = False Then Exit For
                Next i
                If OkAdd Then
                    ReDim Preserve HistDate(HistDate.GetUpperBound(0) + 1)
                    HistDate(HistDate.GetUpperBound(0)) = CpHistDate
                End If
            End If
        Next j

        Dim UserPtf() As PublicStructures.PtfBackTest
        Dim OptimalPtf1() As PublicStructures.PtfBackTest

        ' Both portfolios start from this notional value, which also equals the first point of
        ' both chart lines.
        Dim InitialPtfValue As Double = 100000

        ' One valuation record per backtest date for each portfolio, so UserPtf(i) and
        ' OptimalPtf1(i) both belong to HistDate(i).
        ReDim UserPtf(HistDate.GetUpperBound(0))
        ReDim OptimalPtf1(HistDate.GetUpperBound(0))

        ' The frequency counts steps through HistDate, not calendar time. A value of 13 rebalances
        ' on every 13th common date, which matches three months only when the common dates are
        ' weekly.
        Dim RebDateType As Integer 'gives the frequency type of rebalancing (in weeks)

        'initialize the ptf at the first backtest date----

        UserPtf(0).PtfName = "Client portfolio"
        UserPtf(0).PtfCrncy = TargetCrncy
        UserPtf(0).PtfValDate = HistDate(0)
        UserPtf(0).PtfValue = InitialPtfValue
        UserPtf(0).IsRebalanceDate = True

        ' At the first date the portfolio is built from scratch: PtfRebalance turns the value and
        ' the target weights into holdings priced at that date.
        UserPtf(0).Holdings = PriceFunctions.PtfRebalance(UserPtf(0).PtfValue, SelectedPtf, SetOfMktTimeSeries, UserPtf(0).PtfValDate)

        OptimalPtf1(0).PtfName = "Efficient portfolio"
        OptimalPtf1(0).PtfCrncy = TargetCrncy
        OptimalPtf1(0).PtfValDate = HistDate(0)
        OptimalPtf1(0).PtfValue = InitialPtfValue
        OptimalPtf1(0).IsRebalanceDate = True

        ' Same construction with the efficient weights. Both portfolios read prices from the
        ' single SetOfMktTimeSeries, which is why the instrument list merged both allocations.
        OptimalPtf1(0).Holdings = PriceFunctions.PtfRebalance(OptimalPtf1(0).PtfValue, OptimalPtf, SetOfMktTimeSeries, OptimalPtf1(0).PtfValDate)

        'end of the initialization of the ptf at the first backtest date----

        'start the backtest run in accordancewith the selected interval---
        'for the determination of the rebalancing dates

        If ComboRebalance.Text = "1 month" Then
            RebDateType = 4
        ElseIf ComboRebalance.Text = "3 months" Then
            RebDateType = 13
        ElseIf ComboRebalance.Text = "6 months" Then
            RebDateType = 26
        ElseIf ComboRebalance.Text = "1 year" Then
            RebDateType = 52
        ElseIf ComboRebalance.Text = "Never" Then
            ' With Never the value is 1, which divides every index, so the loop below overrides
            ' that case to no rebalancing; holdings are then set only at date 0 and marked to
            ' market afterwards.
            RebDateType = 1
        End If

        ' Each record is built from the one before it, so the dates must be processed in index
        ' order starting at 1.
        For i = 1 To HistDate.GetUpperBound(0)
            Dim IsRebDate As Boolean = False
            ' A rebalance falls on indices that are exact multiples of RebDateType. Example with
            ' 4: i = 8 gives 8/4 = 2, equal to Int(2), so True; i = 9 gives 2.25 against 2, so
            ' False.
            If i / RebDateType = Int(i / RebDateType) Then IsRebDate = True
            If RebDateType = 1 Then IsRebDate = False
            'User ptf backtest calculation---------------------------------
            UserPtf(i).PtfName = "Client portfolio"
            UserPtf(i).PtfCrncy = TargetCrncy
            UserPtf(i).PtfValDate = HistDate(i)
            ' On a rebalance date the value is carried over from the previous date and then
            ' redistributed by PtfRebalance at this date's prices; the value is not re-marked
            ' before the new weights are applied.
            If IsRebDate Then
                UserPtf(i).PtfValue = UserPtf(i - 1).PtfValue ' Funzione per il calcolo dell'evoluzione del valore del ptf
                UserPtf(i).IsRebalanceDate = True
                UserPtf(i).Holdings = PriceFunctions.PtfRebalance(UserPtf(i).PtfValue, SelectedPtf, SetOfMktTimeSeries, UserPtf(i).PtfValDate)
            Else
                UserPtf(i).IsRebalanceDate = False
                ' Otherwise the previous quantities are kept and revalued at this date's prices,
                ' and the portfolio value is then derived from those holdings by PortfolioValue.
                UserPtf(i).Holdings = PriceFunctions.Holdings_M2M(UserPtf(i - 1).Holdings, SetOfMktTimeSeries, UserPtf(i).PtfValDate)
                UserPtf(i).PtfValue = PriceFunctions.PortfolioValue(UserPtf(i).Holdings)
            End If

            'Efficient ptf backtest calculation---------------------------------
            OptimalPtf1(i).PtfName = "Efficient portfolio"
            OptimalPtf1(i).PtfCrncy = TargetCrncy
            OptimalPtf1(i).PtfValDate = HistDate(i)
            ' Same two branches for the efficient allocation, driven by the same IsRebDate, so
            ' both portfolios rebalance on the same dates.
            If IsRebDate = True Then
                OptimalPtf1(i).PtfValue = OptimalPtf1(i - 1).PtfValue ' Funzione per il calcolo dell'evoluzione del valore del ptf
                OptimalPtf1(i).IsRebalanceDate = True
                OptimalPtf1(i).Holdings = PriceFunctions.PtfRebalance(OptimalPtf1(i).PtfValue, OptimalPtf, SetOfMktTimeSeries, OptimalPtf1(i).PtfValDate)
            Else
                OptimalPtf1(i).IsRebalanceDate = False
                OptimalPtf1(i).Holdings = PriceFunctions.Holdings_M2M(OptimalPtf1(i - 1).Holdings, SetOfMktTimeSeries, OptimalPtf1(i).PtfValDate)
                OptimalPtf1(i).PtfValue = PriceFunctions.PortfolioValue(OptimalPtf1(i).Holdings)
            End If

        Next i

        '-------------------------------SHOW_BACKTEST_RESULTS_IN_THE_GRID_CONTROL--------------------------------

        iGridBacktest.Rows.Clear()
        ' Rows and columns are both cleared so each run rebuilds the tree from the backtest arrays
        ' alone.
        iGridBacktest.Cols.Clear()

        'header settings
        iGridBacktest.FrozenArea.ColCount = 1 'to block the scrolling of the first column

        iGridBacktest.GridLines.GroupRows.Color = Color.Beige
        iGridBacktest.GridLines.Horizontal.Color = Color.Bisque
        iGridBacktest.GridLines.Vertical.Color = Color.Bisque

        ' Eight fixed columns: date, portfolio name and value for the upper levels, then market,
        ' quantity, price, adjusted price and remarks for holding rows.
        iGridBacktest.Cols.Count = 8

        'setting of the header cells

        iGridBacktest.Cols(0).Text = "Date"
        iGridBacktest.Cols(0).CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        iGridBacktest.Cols(0).Width = 80

        iGridBacktest.Cols(1).Text = "Portfolio name"
        iGridBacktest.Cols(1).CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        iGridBacktest.Cols(1).Width = 95

        iGridBacktest.Cols(2).Text = "Portfolio Value"
        iGridBacktest.Cols(2).Width = 80
        iGridBacktest.Cols(2).CellStyle.TextAlign = iGContentAlignment.MiddleCenter

        iGridBacktest.Cols(3).Text = "Market Name"
        iGridBacktest.Cols(3).Width = 150
        iGridBacktest.Cols(3).CellStyle.TextAlign = iGContentAlignment.MiddleLeft

        iGridBacktest.Cols(4).Text = "Held qty"
        iGridBacktest.Cols(4).Width = 65
        iGridBacktest.Cols(4).CellStyle.TextAlign = iGContentAlignment.MiddleRight

        iGridBacktest.Cols(5).Text = "MktPrice"
        iGridBacktest.Cols(5).Width = 65
        iGridBacktest.Cols(5).CellStyle.TextAlign = iGContentAlignment.MiddleRight

        iGridBacktest.Cols(6).Text = "AdjPrice"
        iGridBacktest.Cols(6).Width = 65
        iGridBacktest.Cols(6).CellStyle.TextAlign = iGContentAlignment.MiddleRight

        iGridBacktest.Cols(7).Text = "Remarks"
        iGridBacktest.Cols(7).CellStyle.TextAlign = iGContentAlignment.MiddleRight

        'popolate the grid row by row---


        For i = 0 To UserPtf.GetUpperBound(0)

            ' Each date becomes a three-level tree: a level-0 date row, then for each portfolio a
            ' level-1 summary row followed by its level-2 holding rows. With two holdings per
            ' portfolio, each date adds 1 + 2 × (1 + 2) = 7 rows.
            Dim NewRow As iGRow

            'add the date row
            NewRow = iGridBacktest.Rows.Add
            NewRow.Level = 0
            NewRow.TreeButton = iGTreeButtonState.Visible
            NewRow.Cells(0).Value = FormatDateTime(UserPtf(i).PtfValDate, DateFormat.ShortDate)
            ' The highlight uses the efficient portfolio's flag. Both portfolios share IsRebDate,
            ' so it marks the same dates as the user portfolio's flag would.
            If OptimalPtf1(i).IsRebalanceDate Then NewRow.Cells(0).BackColor = Color.LightGoldenrodYellow

            'add the User Ptf row
            NewRow = iGridBacktest.Rows.Add
            NewRow.Level = 1
            NewRow.TreeButton = iGTreeButtonState.Visible
            ' Summary rows start collapsed, and the holding rows below set VisibleParentExpanded
            ' to False so they stay hidden until the user expands a summary.
            NewRow.Expanded = False
            NewRow.Cells(0).Value = "detail"
            NewRow.Cells(0).ForeColor = Color.DarkGray
            NewRow.Cells(1).Value = UserPtf(i).PtfName
            NewRow.Cells(1).ForeColor = Color.DarkBlue
            ' The value is shown with no decimals, followed by the portfolio currency code.
            NewRow.Cells(2).Value = FormatNumber(UserPtf(i).PtfValue, 0) & " " & UserPtf(i).PtfCrncy

            For j = 0 To UserPtf(i).Holdings.GetUpperBound(0)
                NewRow = iGridBacktest.Rows.Add
                NewRow.Level = 2
                NewRow.VisibleParentExpanded = False
                NewRow.TreeButton = iGTreeButtonState.Absent
                NewRow.Cells(3).Value = UserPtf(i).Holdings(j).MktName
                NewRow.Cells(4).Value = FormatNumber(UserPtf(i).Holdings(j).HeldQty, 2)
                NewRow.Cells(5).Value = FormatNumber(UserPtf(i).Holdings(j).MktPrice, 2)
                NewRow.Cells(6).Value = FormatNumber(UserPtf(i).Holdings(j).FxAdjMktPrice, 2)
                ' Every holding row of a rebalanced date is tagged, not only the holdings whose
                ' quantity changed.
                If UserPtf(i).IsRebalanceDate Then NewRow.Cells(7).Value = "rebalanced"

            Next j

            'add the Optimal Ptf row
            NewRow = iGridBacktest.Rows.Add
            NewRow.Level = 1
            NewRow.TreeButton = iGTreeButtonState.Visible
            NewRow.Expanded = False
            NewRow.Cells(0).Value = "detail"
            NewRow.Cells(0).ForeColor = Color.DarkGray
            NewRow.Cells(1).Value = OptimalPtf1(i).PtfName
            NewRow.Cells(1).ForeColor = Color.DarkGreen
            ' Same summary layout as the user row, told apart only by the green name text.
            NewRow.Cells(2).Value = FormatNumber(OptimalPtf1(i).PtfValue, 0) & " " & OptimalPtf1(i).PtfCrncy

            For j = 0 To OptimalPtf1(i).Holdings.GetUpperBound(0)
                NewRow = iGridBacktest.Rows.Add
                NewRow.Level = 2
                NewRow.VisibleParentExpanded = False
                NewRow.TreeButton = iGTreeButtonState.Absent
                NewRow.Cells(3).Value = OptimalPtf1(i).Holdings(j).MktName
                NewRow.Cells(4).Value = FormatNumber(OptimalPtf1(i).Holdings(j).HeldQty, 2)
                NewRow.Cells(5).Value = FormatNumber(OptimalPtf1(i).Holdings(j).MktPrice, 2)
                NewRow.Cells(6).Value = FormatNumber(OptimalPtf1(i).Holdings(j).FxAdjMktPrice, 2)
                If OptimalPtf1(i).IsRebalanceDate Then NewRow.Cells(7).Value = "rebalanced"
            Next j

        Next i

        '-----------------------GRAPHS---------------------------------------
        'Data removal------------

        BTChart.Series.Clear()

        'Chart series and properties initialization------------

        BTChart.Series.Add("UserPtf")
        ' Series are looked up by these names throughout the method, so renaming one means
        ' changing every later reference to it.
        BTChart.Series.Add("OptimalPtf")

        BTChart.Series("UserPtf").ChartType = SeriesChartType.Line
        BTChart.Series("UserPtf").Color = Color.Blue
        BTChart.Series("UserPtf").BorderWidth = 2

        BTChart.Series("OptimalPtf").ChartType = SeriesChartType.Line
        BTChart.Series("OptimalPtf").Color = Color.Green
        BTChart.Series("OptimalPtf").BorderWidth = 2

        ' Each historical series gets its own legend, both docked below ChartArea1. Old legends
        ' are cleared so repeated runs do not add more.
        BTChart.Legends.Clear()
        BTChart.Legends.Add(New Legend("User Portfolio"))
        BTChart.Legends.Add(New Legend("Efficient Portfolio"))

        BTChart.Series("UserPtf").Legend = "User Portfolio"
        BTChart.Series("UserPtf").LegendText = "Client Portfolio"
        BTChart.Series("UserPtf").IsVisibleInLegend = True
        BTChart.Series("OptimalPtf").Legend = "Efficient Portfolio"
        BTChart.Series("OptimalPtf").LegendText = "Efficient Portfolio"
        BTChart.Series("OptimalPtf").IsVisibleInLegend = True

        BTChart.Legends("User Portfolio").DockedToChartArea = "ChartArea1"
        BTChart.Legends("User Portfolio").Docking = Docking.Bottom

        BTChart.Legends("Efficient Portfolio").DockedToChartArea = "ChartArea1"
        BTChart.Legends("Efficient Portfolio").Docking = Docking.Bottom

        ' Date x-values let the axis format its labels as months; points are supplied as OLE
        ' automation dates.
        BTChart.Series("UserPtf").XValueType = ChartValueType.Date
        BTChart.Series("OptimalPtf").XValueType = ChartValueType.Date

        ' The minimum starts at the initial value and the maximum far below any value, so the scan
        ' always ends with real bounds. Because both lines start at 100000, the minimum found
        ' never exceeds it.
        Dim MinPtfValue As Double = 100000
        Dim MaxPtfValue As Double = -100000

        For i = 0 To UserPtf.GetUpperBound(0)
            BTChart.Series("UserPtf").Points.AddXY(UserPtf(i).PtfValDate.ToOADate(), UserPtf(i).PtfValue)
            BTChart.Series("OptimalPtf").Points.AddXY(OptimalPtf1(i).PtfValDate.ToOADate(), OptimalPtf1(i).PtfValue)
            'chart Y axe max and min---
            If MinPtfValue > UserPtf(i).PtfValue Then MinPtfValue = UserPtf(i).PtfValue
            If MinPtfValue > OptimalPtf1(i).PtfValue Then MinPtfValue = OptimalPtf1(i).PtfValue
            If MaxPtfValue < UserPtf(i).PtfValue Then MaxPtfValue = UserPtf(i).PtfValue
            If MaxPtfValue < OptimalPtf1(i).PtfValue Then MaxPtfValue = OptimalPtf1(i).PtfValue
        Next

        'chart Y axe max and min---
        BTChart.ChartAreas(0).AxisY.IsStartedFromZero = False
        ' The axis spans 80% of the lowest to 110% of the highest historical value, truncated to
        ' whole numbers: values from 90000 to 130000 give 72000 to 143000. The projected paths are
        ' added after these bounds are fixed and do not change them.
        BTChart.ChartAreas(0).AxisY.Minimum = Int(0.8 * MinPtfValue)
        BTChart.ChartAreas(0).AxisY.Maximum = Int(1.1 * MaxPtfValue)

        'chart zoomability---
        BTChart.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
        ' Selection and cursor are enabled on both axes so the user can drag over a range; an
        ' interval of 0 removes snapping to fixed steps.
        BTChart.ChartAreas(0).CursorY.IsUserSelectionEnabled = True
        BTChart.ChartAreas(0).CursorX.IsUserEnabled = True
        BTChart.ChartAreas(0).CursorY.IsUserEnabled = True
        BTChart.ChartAreas(0).CursorX.Interval = 0
        BTChart.ChartAreas(0).CursorY.Interval = 0

        'Setting the labels for the X (date) axe
        BTChart.ChartAreas(0).AxisX.LabelStyle.IntervalType = DateTimeIntervalType.Weeks
        ' One label every 12 weeks, rotated to vertical and shown as month and two-digit year to
        ' fit under the dense date axis.
        BTChart.ChartAreas(0).AxisX.LabelStyle.Interval = 12
        BTChart.ChartAreas(0).AxisX.LabelStyle.Format = "MMM-yy"
        BTChart.ChartAreas(0).AxisX.LabelStyle.Angle = -90
        BTChart.ChartAreas(0).AxisX.LabelStyle.Font = New Font("Arial", 8)

        'Setting the labels for the Y (price) axe
        BTChart.ChartAreas(0).AxisY.LabelStyle.Format = "{0:n1}"
        BTChart.ChartAreas(0).AxisY.LabelStyle.Font = New Font("Arial", 8)

        BTChart.ChartAreas(0).BackColor = Color.WhiteSmoke
        BTChart.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.LightGray
        BTChart.ChartAreas(0).AxisX.MinorGrid.Enabled = False
        BTChart.ChartAreas(0).AxisX.MajorGrid.Enabled = True

        '-----------------------User ptf simulation---------------------------------------

        Dim Ret As Double = CDbl(Replace(lblPtfRet.Text, "%", "")) / 100
        ' Return and volatility come from the user-portfolio labels by removing the percent sign
        ' and dividing by 100, so "6.5%" becomes 0.065. CDbl uses the current culture's decimal
        ' separator and raises an error on a label without a number.
        Dim Vol As Double = CDbl(Replace(lblPtfVol.Text, "%", "")) / 100

        ' SimCounter indexes both the projection step and the chart point. Point 0 is the start,
        ' so step n lands at point index n.
        Dim SimCounter As Integer

        Dim CpDate As Date
        Dim CpPrice As Double

        Dim SimPrices() As Double

        'generate the Simulation series-----
        BTChart.Series.Add("UserSim1")
        BTChart.Series("UserSim1").IsVisibleInLegend = False
        BTChart.Series("UserSim1").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim1").Color = Color.Blue
        BTChart.Series("UserSim1").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim1").BorderWidth = 1
        BTChart.Series("UserSim1").XValueType = ChartValueType.Date

        ' The path starts from the user portfolio's last backtest value and asks MC_SinglePath for
        ' 40 steps. Indices 0 through 40 are read below, so the returned array needs at least 41
        ' elements.
        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        ' The first point sits on the last backtest date, joining the path to the end of the
        ' historical line.
        BTChart.Series("UserSim1").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        ' Step n is placed 7n days after the last backtest date, so 40 steps cover 280 days.
        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim1").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Second user path: a separate call with the same start, return and volatility. The
        ' averaging further down reads all twenty paths by name, so adding or removing one means
        ' changing that sum and its divisor.
        BTChart.Series.Add("UserSim2")
        BTChart.Series("UserSim2").IsVisibleInLegend = False
        BTChart.Series("UserSim2").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim2").Color = Color.Blue
        BTChart.Series("UserSim2").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim2").BorderWidth = 1
        BTChart.Series("UserSim2").XValueType = ChartValueType.Date

        ' SimPrices is overwritten by each call, so a path must be drawn before the next call is
        ' made.
        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim2").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim2").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Third path, built the same way; its point n lines up by index with point n of every
        ' other path.
        BTChart.Series.Add("UserSim3")
        BTChart.Series("UserSim3").IsVisibleInLegend = False
        BTChart.Series("UserSim3").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim3").Color = Color.Blue
        BTChart.Series("UserSim3").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim3").BorderWidth = 1
        BTChart.Series("UserSim3").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim3").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim3").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Fourth path. All twenty user paths share the blue one-pixel style, so they read as one
        ' fan around the historical line.
        BTChart.Series.Add("UserSim4")
        BTChart.Series("UserSim4").IsVisibleInLegend = False
        BTChart.Series("UserSim4").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim4").Color = Color.Blue
        BTChart.Series("UserSim4").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim4").BorderWidth = 1
        BTChart.Series("UserSim4").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim4").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim4").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Fifth path. CpDate is recomputed from the same last backtest date, so every path shares
        ' the same 41 x-values.
        BTChart.Series.Add("UserSim5")
        BTChart.Series("UserSim5").IsVisibleInLegend = False
        BTChart.Series("UserSim5").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim5").Color = Color.Blue
        BTChart.Series("UserSim5").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim5").BorderWidth = 1
        BTChart.Series("UserSim5").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim5").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim5").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Sixth path; the Date value type keeps its x-values on the same date scale as the
        ' historical series.
        BTChart.Series.Add("UserSim6")
        BTChart.Series("UserSim6").IsVisibleInLegend = False
        BTChart.Series("UserSim6").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim6").Color = Color.Blue
        BTChart.Series("UserSim6").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim6").BorderWidth = 1
        BTChart.Series("UserSim6").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim6").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim6").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Seventh path, same start value and parameters; the paths differ only in what each call
        ' to MC_SinglePath returns.
        BTChart.Series.Add("UserSim7")
        BTChart.Series("UserSim7").IsVisibleInLegend = False
        BTChart.Series("UserSim7").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim7").Color = Color.Blue
        BTChart.Series("UserSim7").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim7").BorderWidth = 1
        BTChart.Series("UserSim7").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim7").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim7").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Eighth path. It is hidden from the legend so the twenty thin lines do not crowd the two
        ' portfolio entries.
        BTChart.Series.Add("UserSim8")
        BTChart.Series("UserSim8").IsVisibleInLegend = False
        BTChart.Series("UserSim8").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim8").Color = Color.Blue
        BTChart.Series("UserSim8").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim8").BorderWidth = 1
        BTChart.Series("UserSim8").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim8").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim8").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Ninth path, same construction and style.
        BTChart.Series.Add("UserSim9")
        BTChart.Series("UserSim9").IsVisibleInLegend = False
        BTChart.Series("UserSim9").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim9").Color = Color.Blue
        BTChart.Series("UserSim9").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim9").BorderWidth = 1
        BTChart.Series("UserSim9").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim9").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim9").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Tenth path; every path gets exactly 41 points, which the averaging relies on when it
        ' indexes them.
        BTChart.Series.Add("UserSim10")
        BTChart.Series("UserSim10").IsVisibleInLegend = False
        BTChart.Series("UserSim10").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim10").Color = Color.Blue
        BTChart.Series("UserSim10").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim10").BorderWidth = 1
        BTChart.Series("UserSim10").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim10").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim10").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Eleventh path, same construction.
        BTChart.Series.Add("UserSim11")
        BTChart.Series("UserSim11").IsVisibleInLegend = False
        BTChart.Series("UserSim11").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim11").Color = Color.Blue
        BTChart.Series("UserSim11").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim11").BorderWidth = 1
        BTChart.Series("UserSim11").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim11").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim11").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Twelfth path; Ret and Vol still hold the user portfolio's parameters until the efficient
        ' block below replaces them.
        BTChart.Series.Add("UserSim12")
        BTChart.Series("UserSim12").IsVisibleInLegend = False
        BTChart.Series("UserSim12").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim12").Color = Color.Blue
        BTChart.Series("UserSim12").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim12").BorderWidth = 1
        BTChart.Series("UserSim12").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim12").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim12").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Thirteenth path, same construction.
        BTChart.Series.Add("UserSim13")
        BTChart.Series("UserSim13").IsVisibleInLegend = False
        BTChart.Series("UserSim13").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim13").Color = Color.Blue
        BTChart.Series("UserSim13").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim13").BorderWidth = 1
        BTChart.Series("UserSim13").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim13").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim13").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Fourteenth path, same start taken from the last UserPtf record.
        BTChart.Series.Add("UserSim14")
        BTChart.Series("UserSim14").IsVisibleInLegend = False
        BTChart.Series("UserSim14").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim14").Color = Color.Blue
        BTChart.Series("UserSim14").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim14").BorderWidth = 1
        BTChart.Series("UserSim14").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim14").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim14").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Fifteenth path, same construction and style.
        BTChart.Series.Add("UserSim15")
        BTChart.Series("UserSim15").IsVisibleInLegend = False
        BTChart.Series("UserSim15").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim15").Color = Color.Blue
        BTChart.Series("UserSim15").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim15").BorderWidth = 1
        BTChart.Series("UserSim15").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim15").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim15").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Sixteenth path, same construction.
        BTChart.Series.Add("UserSim16")
        BTChart.Series("UserSim16").IsVisibleInLegend = False
        BTChart.Series("UserSim16").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim16").Color = Color.Blue
        BTChart.Series("UserSim16").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim16").BorderWidth = 1
        BTChart.Series("UserSim16").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim16").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim16").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Seventeenth path, same construction.
        BTChart.Series.Add("UserSim17")
        BTChart.Series("UserSim17").IsVisibleInLegend = False
        BTChart.Series("UserSim17").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim17").Color = Color.Blue
        BTChart.Series("UserSim17").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim17").BorderWidth = 1
        BTChart.Series("UserSim17").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim17").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim17").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Eighteenth path, same construction.
        BTChart.Series.Add("UserSim18")
        BTChart.Series("UserSim18").IsVisibleInLegend = False
        BTChart.Series("UserSim18").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim18").Color = Color.Blue
        BTChart.Series("UserSim18").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim18").BorderWidth = 1
        BTChart.Series("UserSim18").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim18").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim18").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Nineteenth path, same construction.
        BTChart.Series.Add("UserSim19")
        BTChart.Series("UserSim19").IsVisibleInLegend = False
        BTChart.Series("UserSim19").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim19").Color = Color.Blue
        BTChart.Series("UserSim19").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim19").BorderWidth = 1
        BTChart.Series("UserSim19").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim19").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim19").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Twentieth and last user path; its name is the final term in the average below.
        BTChart.Series.Add("UserSim20")
        BTChart.Series("UserSim20").IsVisibleInLegend = False
        BTChart.Series("UserSim20").ChartType = SeriesChartType.Line
        BTChart.Series("UserSim20").Color = Color.Blue
        BTChart.Series("UserSim20").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSim20").BorderWidth = 1
        BTChart.Series("UserSim20").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSim20").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("UserSim20").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        BTChart.Series.Add("UserSimAvg") 'average of the 20 user portfolio realizations
        BTChart.Series("UserSimAvg").IsVisibleInLegend = False
        BTChart.Series("UserSimAvg").ChartType = SeriesChartType.Line
        BTChart.Series("UserSimAvg").Color = Color.Yellow
        BTChart.Series("UserSimAvg").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("UserSimAvg").BorderWidth = 3
        BTChart.Series("UserSimAvg").XValueType = ChartValueType.Date

        ' MC_SinglePath is called again only to obtain the starting value SimPrices(0). The rest
        ' of this path is not drawn, and every later point of the average comes from the twenty
        ' drawn series.
        SimPrices = PortfolioFunctions.MC_SinglePath(UserPtf(UserPtf.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("UserSimAvg").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        Dim AvgPrice As Double

        ' For each step, the y-values at the same point index in all twenty user series are summed
        ' and divided by 20. If two of them are 101000 and 99000 and the rest 100000, the average
        ' is 100000.
        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            ' Reset on every step so each average covers only the current point index.
            AvgPrice = 0
            AvgPrice = AvgPrice + BTChart.Series("UserSim1").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim2").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim3").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim4").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim5").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim6").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim7").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim8").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim9").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim10").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim11").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim12").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim13").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim14").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim15").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim16").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim17").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim18").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim19").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice + BTChart.Series("UserSim20").Points(SimCounter).YValues(0)
            AvgPrice = AvgPrice / 20

            BTChart.Series("UserSimAvg").Points.AddXY(CpDate.ToOADate(), AvgPrice)

        Next SimCounter

        '-----------------------Effivient portfolio simulation---------------------------------------

        Ret = CDbl(Replace(lblExpRet.Text, "%", "")) / 100
        ' The same parsing is applied to the efficient portfolio's labels, reusing Ret and Vol for
        ' the green paths.
        Vol = CDbl(Replace(lblExpVol.Text, "%", "")) / 100

        'generate the Efficient Simulation series-----
        BTChart.Series.Add("EF_Sim1")
        BTChart.Series("EF_Sim1").IsVisibleInLegend = False
        BTChart.Series("EF_Sim1").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim1").Color = Color.Green
        BTChart.Series("EF_Sim1").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim1").BorderWidth = 1
        BTChart.Series("EF_Sim1").XValueType = ChartValueType.Date

        ' Green paths start from the efficient portfolio's last backtest value, the point where
        ' its historical line ends.
        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim1").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        ' Same weekly spacing as the user paths, so both fans share the same x-values.
        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim1").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Second efficient path; like the user set, the twenty green series are read by name in
        ' the averaging below.
        BTChart.Series.Add("EF_Sim2")
        BTChart.Series("EF_Sim2").IsVisibleInLegend = False
        BTChart.Series("EF_Sim2").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim2").Color = Color.Green
        BTChart.Series("EF_Sim2").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim2").BorderWidth = 1
        BTChart.Series("EF_Sim2").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim2").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim2").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Third efficient path, same construction.
        BTChart.Series.Add("EF_Sim3")
        BTChart.Series("EF_Sim3").IsVisibleInLegend = False
        BTChart.Series("EF_Sim3").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim3").Color = Color.Green
        BTChart.Series("EF_Sim3").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim3").BorderWidth = 1
        BTChart.Series("EF_Sim3").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim3").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim3").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Fourth efficient path, same construction.
        BTChart.Series.Add("EF_Sim4")
        BTChart.Series("EF_Sim4").IsVisibleInLegend = False
        BTChart.Series("EF_Sim4").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim4").Color = Color.Green
        BTChart.Series("EF_Sim4").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim4").BorderWidth = 1
        BTChart.Series("EF_Sim4").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim4").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim4").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Fifth efficient path, same construction.
        BTChart.Series.Add("EF_Sim5")
        BTChart.Series("EF_Sim5").IsVisibleInLegend = False
        BTChart.Series("EF_Sim5").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim5").Color = Color.Green
        BTChart.Series("EF_Sim5").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim5").BorderWidth = 1
        BTChart.Series("EF_Sim5").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim5").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim5").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Sixth efficient path, same construction.
        BTChart.Series.Add("EF_Sim6")
        BTChart.Series("EF_Sim6").IsVisibleInLegend = False
        BTChart.Series("EF_Sim6").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim6").Color = Color.Green
        BTChart.Series("EF_Sim6").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim6").BorderWidth = 1
        BTChart.Series("EF_Sim6").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim6").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim6").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Seventh efficient path, same construction.
        BTChart.Series.Add("EF_Sim7")
        BTChart.Series("EF_Sim7").IsVisibleInLegend = False
        BTChart.Series("EF_Sim7").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim7").Color = Color.Green
        BTChart.Series("EF_Sim7").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim7").BorderWidth = 1
        BTChart.Series("EF_Sim7").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim7").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim7").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Eighth efficient path, same construction.
        BTChart.Series.Add("EF_Sim8")
        BTChart.Series("EF_Sim8").IsVisibleInLegend = False
        BTChart.Series("EF_Sim8").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim8").Color = Color.Green
        BTChart.Series("EF_Sim8").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim8").BorderWidth = 1
        BTChart.Series("EF_Sim8").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim8").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim8").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Ninth efficient path, same construction.
        BTChart.Series.Add("EF_Sim9")
        BTChart.Series("EF_Sim9").IsVisibleInLegend = False
        BTChart.Series("EF_Sim9").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim9").Color = Color.Green
        BTChart.Series("EF_Sim9").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim9").BorderWidth = 1
        BTChart.Series("EF_Sim9").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim9").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim9").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Tenth efficient path, same construction.
        BTChart.Series.Add("EF_Sim10")
        BTChart.Series("EF_Sim10").IsVisibleInLegend = False
        BTChart.Series("EF_Sim10").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim10").Color = Color.Green
        BTChart.Series("EF_Sim10").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim10").BorderWidth = 1
        BTChart.Series("EF_Sim10").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim10").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim10").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Eleventh efficient path, same construction.
        BTChart.Series.Add("EF_Sim11")
        BTChart.Series("EF_Sim11").IsVisibleInLegend = False
        BTChart.Series("EF_Sim11").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim11").Color = Color.Green
        BTChart.Series("EF_Sim11").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim11").BorderWidth = 1
        BTChart.Series("EF_Sim11").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim11").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim11").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Twelfth efficient path, same construction.
        BTChart.Series.Add("EF_Sim12")
        BTChart.Series("EF_Sim12").IsVisibleInLegend = False
        BTChart.Series("EF_Sim12").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim12").Color = Color.Green
        BTChart.Series("EF_Sim12").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim12").BorderWidth = 1
        BTChart.Series("EF_Sim12").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim12").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim12").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Thirteenth efficient path, same construction.
        BTChart.Series.Add("EF_Sim13")
        BTChart.Series("EF_Sim13").IsVisibleInLegend = False
        BTChart.Series("EF_Sim13").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim13").Color = Color.Green
        BTChart.Series("EF_Sim13").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim13").BorderWidth = 1
        BTChart.Series("EF_Sim13").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim13").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim13").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Fourteenth efficient path, same construction.
        BTChart.Series.Add("EF_Sim14")
        BTChart.Series("EF_Sim14").IsVisibleInLegend = False
        BTChart.Series("EF_Sim14").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim14").Color = Color.Green
        BTChart.Series("EF_Sim14").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim14").BorderWidth = 1
        BTChart.Series("EF_Sim14").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim14").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim14").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Fifteenth efficient path, same construction.
        BTChart.Series.Add("EF_Sim15")
        BTChart.Series("EF_Sim15").IsVisibleInLegend = False
        BTChart.Series("EF_Sim15").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim15").Color = Color.Green
        BTChart.Series("EF_Sim15").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim15").BorderWidth = 1
        BTChart.Series("EF_Sim15").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim15").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim15").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Sixteenth efficient path, same construction.
        BTChart.Series.Add("EF_Sim16")
        BTChart.Series("EF_Sim16").IsVisibleInLegend = False
        BTChart.Series("EF_Sim16").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim16").Color = Color.Green
        BTChart.Series("EF_Sim16").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim16").BorderWidth = 1
        BTChart.Series("EF_Sim16").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim16").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim16").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Seventeenth efficient path, same construction.
        BTChart.Series.Add("EF_Sim17")
        BTChart.Series("EF_Sim17").IsVisibleInLegend = False
        BTChart.Series("EF_Sim17").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim17").Color = Color.Green
        BTChart.Series("EF_Sim17").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim17").BorderWidth = 1
        BTChart.Series("EF_Sim17").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim17").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim17").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Eighteenth efficient path, same construction.
        BTChart.Series.Add("EF_Sim18")
        BTChart.Series("EF_Sim18").IsVisibleInLegend = False
        BTChart.Series("EF_Sim18").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim18").Color = Color.Green
        BTChart.Series("EF_Sim18").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim18").BorderWidth = 1
        BTChart.Series("EF_Sim18").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim18").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim18").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Nineteenth efficient path, same construction.
        BTChart.Series.Add("EF_Sim19")
        BTChart.Series("EF_Sim19").IsVisibleInLegend = False
        BTChart.Series("EF_Sim19").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim19").Color = Color.Green
        BTChart.Series("EF_Sim19").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim19").BorderWidth = 1
        BTChart.Series("EF_Sim19").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim19").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)

            BTChart.Series("EF_Sim19").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        ' Twentieth and last efficient path; its name is the final term of the green average.
        BTChart.Series.Add("EF_Sim20")
        BTChart.Series("EF_Sim20").IsVisibleInLegend = False
        BTChart.Series("EF_Sim20").ChartType = SeriesChartType.Line
        BTChart.Series("EF_Sim20").Color = Color.Green
        BTChart.Series("EF_Sim20").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_Sim20").BorderWidth = 1
        BTChart.Series("EF_Sim20").XValueType = ChartValueType.Date

        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_Sim20").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            CpPrice = SimPrices(SimCounter)


            BTChart.Series("EF_Sim20").Points.AddXY(CpDate.ToOADate(), CpPrice)

        Next SimCounter

        BTChart.Series.Add("EF_SimAvg") 'average of the 20 efficient portfolio realizations
        BTChart.Series("EF_SimAvg").IsVisibleInLegend = False
        BTChart.Series("EF_SimAvg").ChartType = SeriesChartType.Line
        BTChart.Series("EF_SimAvg").Color = Color.Orange
        BTChart.Series("EF_SimAvg").BorderDashStyle = ChartDashStyle.Solid
        BTChart.Series("EF_SimAvg").BorderWidth = 3
        BTChart.Series("EF_SimAvg").XValueType = ChartValueType.Date

        ' As for the user average, this call supplies only the starting value at point 0.
        SimPrices = PortfolioFunctions.MC_SinglePath(OptimalPtf1(OptimalPtf1.GetUpperBound(0)).PtfValue, Ret, Vol, 40)

        BTChart.Series("EF_SimAvg").Points.AddXY(HistDate(HistDate.GetUpperBound(0)).ToOADate(), SimPrices(0))

        ' Averages the twenty green series point by point, dividing the sum by 20 exactly as the
        ' user average does.
        For SimCounter = 1 To 40

            CpDate = DateAdd(DateInterval.Day, SimCounter * 7, HistDate(HistDate.GetUpperBound(0)))
            ' Declared inside the loop with an initializer, so it restarts at 0 on every step.
            Dim AvgPrice1 As Double = 0
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim1").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim2").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim3").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim4").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim5").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim6").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim7").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim8").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim9").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim10").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim11").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim12").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim13").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim14").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim15").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim16").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim17").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim18").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim19").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 + BTChart.Series("EF_Sim20").Points(SimCounter).YValues(0)
            AvgPrice1 = AvgPrice1 / 20

            BTChart.Series("EF_SimAvg").Points.AddXY(CpDate.ToOADate(), AvgPrice1)

        Next SimCounter


        '-----------------------ADDING a strip line to separate the realizations (to be needed later)---------------------------------------

        Dim NewStripLine As New StripLine
        ' The shaded band uses week units. Interval and IntervalOffset are set to the number of
        ' backtest steps after the first, and the width of 40 weeks matches the 40 weekly
        ' projection steps.
        NewStripLine.IntervalType = DateTimeIntervalType.Weeks
        NewStripLine.Interval = HistDate.GetUpperBound(0)
        NewStripLine.IntervalOffset = HistDate.GetUpperBound(0)
        NewStripLine.StripWidthType = DateTimeIntervalType.Weeks
        NewStripLine.StripWidth = 40
        NewStripLine.BackColor = Color.LightGray
        Dim userFont As Font
        userFont = New Font("Arial", 8, FontStyle.Bold)
        NewStripLine.Font = userFont
        NewStripLine.Text = ""
        NewStripLine.TextAlignment = StringAlignment.Center
        NewStripLine.TextOrientation = TextOrientation.Horizontal
        NewStripLine.ForeColor = Color.Black
        ' Earlier strip lines are removed so repeated runs do not stack bands.
        BTChart.ChartAreas(0).AxisX.StripLines.Clear()
        BTChart.ChartAreas(0).AxisX.StripLines.Add(NewStripLine)

        'add a final title to the simulation window
        Dim Annotation As New TextAnnotation
        ' The title can be dragged by the user; X and Y place it in the chart's relative
        ' coordinates, near the upper right.
        Annotation.AllowMoving = True
        Annotation.Font = userFont
        Annotation.Text = "EXPECTED EVOLUTION" & Chr(13) & Chr(10) & "Monte Carlo simulation"
        Annotation.Visible = True
        Annotation.X = 80
        Annotation.Y = 5
        BTChart.AntiAliasing = AntiAliasingStyles.Text
        ' Annotations are cleared first so only one title remains after repeated runs.
        BTChart.Annotations.Clear()
        BTChart.Annotations.Add(Annotation)

    End Sub

End Class
