''' <summary>
''' Aligns a security's weekly price history with a market benchmark on a common grid of Fridays,
''' filling gaps by linear interpolation over working days. The aligned prices become paired log
''' returns, which are regressed security-on-benchmark for beta, adjusted beta, intercept and
''' correlation. Data flows from GetSyncedPrices or GetAVSyncedPrices into SyncMkt_Yahoo, which uses
''' GetListOfFridays, AdjToPrevFriday and InterpolatedPrice, and then through LogReturns into
''' SlopeIntercept, which calls Correl. A second group converts market prices into a portfolio
''' currency through EUR rates and values backtest holdings, with every date lookup going through
''' GetRelevantPrice. The module has no fields, so each function depends only on its arguments, the
''' helpers it calls and Today.
''' </summary>
Module PriceFunctions

    ''' <summary>
    ''' One row of the aligned series per grid Friday, holding the benchmark and security price for
    ''' that date. SyncMkt_Yahoo fills every field except the two IsValid flags.
    ''' </summary>
    Structure SyncdSeries
        Dim SyncdDate As Date
        Dim BenchName As String
        Dim BenchCode As String
        Dim BenchPrice As Double
        Dim BenchCrncy As String
        Dim SecurityName As String
        Dim SecurityPrice As Double
        Dim SecurityCrncy As String
        ''' <summary>
        ''' True when the price was not found on the exact Friday. It was then either interpolated
        ''' or borrowed from the first or last row of the source series.
        ''' </summary>
        Dim BenchInterpolated As Boolean
        Dim SecurityInterpolated As Boolean
        Dim BenchIsValid As Boolean
        Dim SecurityIsValid As Boolean
    End Structure

    ''' <summary>
    ''' Two known points that bracket TargetDate. InterpolatedPrice reads Date1, Date2, Price1,
    ''' Price2 and TargetDate and returns its result instead of storing it in TargetPrice.
    ''' </summary>
    Structure PointsToInterpolate
        Dim Date1 As Date
        Dim Date2 As Date
        Dim Price1 As Double
        Dim Price2 As Double
        Dim TargetDate As Date
        Dim TargetPrice As Double
    End Structure

    Structure TimeSeries
        Dim CODE As String
        Dim CRNCY As String
        Dim NAME As String
        Dim PRICE_VAL As Double
        Dim PRICE_DT As Date
        Dim INTERPOLATED As Boolean
    End Structure

    ''' <summary>
    ''' Result of SlopeIntercept: regression slope, its adjusted form, intercept and correlation of
    ''' the same return pairs.
    ''' </summary>
    Structure LinearRegr
        Dim Beta As Double
        Dim AdjBeta As Double
        Dim Alfa As Double
        Dim Rho As Double
    End Structure

    ''' <summary>
    ''' LogRetA holds the benchmark return and LogRetB holds the security return, both for the same
    ''' week.
    ''' </summary>
    Structure PairOfReturns
        Dim LogRetA As Double
        Dim LogRetB As Double
    End Structure

    ''' <summary>
    ''' Returns NumOfDates Fridays, oldest first and 7 days apart, the last being the Friday on or
    ''' before EndingDate, capped at Today. With NumOfDates = 3 and a final Friday F, the result is
    ''' F-14, F-7, F. NumOfDates must be at least 1: with 0 the array is empty and the first
    ''' assignment throws.
    ''' </summary>
    Function GetListOfFridays(ByVal EndingDate As Date, ByVal NumOfDates As Integer) As Date()
        EndingDate = AdjToPrevFriday(EndingDate)
        Dim ret(NumOfDates - 1) As Date
        ret(NumOfDates - 1) = EndingDate
        Dim i As Integer
        For i = NumOfDates - 2 To 0 Step -1
            ret(i) = DateAdd(DateInterval.Day, -7, ret(i + 1))
        Next
        Return DirectCast(ret.Clone, Date())
    End Function

    ''' <summary>
    ''' Linear interpolation in working days rather than calendar days. Example: Price1 100 on a
    ''' Monday and Price2 110 the next Monday gives 5 working days. A Wednesday target lies 2
    ''' working days in, so the result is 100 + 2/5 × 10 = 104. The "/" between the two integers
    ''' yields a Double, so the fraction is not truncated.
    ''' </summary>
    Function InterpolatedPrice(ByVal Details As PointsToInterpolate) As Double
        Dim tempDouble As Double
        tempDouble = Details.Price2 - Details.Price1
        Dim tempInteger, tempInteger2 As Integer
        tempInteger = WorkingDays(Details.Date1, Details.Date2)
        tempInteger2 = WorkingDays(Details.Date1, Details.TargetDate)
        InterpolatedPrice = Details.Price1 + (tempInteger2 / tempInteger) * tempDouble
    End Function

    ''' <summary>
    ''' Counts calendar days from date1 to date2 minus the Saturdays and Sundays found while
    ''' stepping through both endpoints inclusive. Example: Friday to Monday is 3 days minus 2
    ''' weekend days, giving 1. If date2 precedes date1, the loop does not run and the negative day
    ''' count is returned. The return type is undeclared, so the value comes back as Object.
    ''' </summary>
    Function WorkingDays(ByVal date1 As Date, ByVal date2 As Date)
        Dim tempDate As Date
        Dim ExclusionDays As Integer
        ExclusionDays = 0
        tempDate = date1
        While tempDate <= date2
            If (tempDate.DayOfWeek = DayOfWeek.Saturday) Or (tempDate.DayOfWeek = DayOfWeek.Sunday) Then
                ExclusionDays = ExclusionDays + 1
            End If
            tempDate = DateAdd(DateInterval.Day, 1, tempDate)
        End While
        WorkingDays = DateDiff(DateInterval.Day, date1, date2) - ExclusionDays
    End Function

    ''' <summary>
    ''' Dates after Today are first pulled back to Today. The date then steps back one day at a time
    ''' until it lands on a Friday, and a Friday is returned unchanged.
    ''' </summary>
    Function AdjToPrevFriday(ByVal DateToAdj As Date) As Date
        If DateToAdj > Today Then
            DateToAdj = Today
        End If
        If DateToAdj.DayOfWeek <> DayOfWeek.Friday Then
            While DateToAdj.DayOfWeek <> DayOfWeek.Friday
                DateToAdj = DateAdd(DateInterval.Day, -1, DateToAdj)
            End While
        End If
        AdjToPrevFriday = DateToAdj
    End Function

    ''' <summary>
    ''' Both input arrays are read as sorted by ascending date. Index 0 is taken as the start, the
    ''' upper bound as the end, and each scan stops at the first row not earlier than the target.
    ''' All benchmark descriptive fields come from MarketData(0), so MarketData must be non-empty.
    ''' </summary>
    Function SyncMkt_Yahoo(ByVal MarketData() As PublicStructures.MktPrices, ByVal YahooData() As YahooFunctions.YahooHistData) As SyncdSeries()
        ' End here terminates the whole application, not just this function.
        If YahooData Is Nothing Then End
        Dim tempStart As Date = YahooData(0).YDate
        Dim tempEnd As Date = YahooData(YahooData.GetUpperBound(0)).YDate
        ' The day span divided by 7 is rounded into an Integer, so a 100-day span gives 14.29 and
        ' becomes 14 Fridays ending at the last Friday on or before tempEnd. A span under 4 days
        ' rounds to 0 and makes GetListOfFridays throw.
        Dim Num_of_Weeks As Integer = DateDiff(DateInterval.Day, tempStart, tempEnd) / 7
        Dim SyncdDates() As Date = GetListOfFridays(AdjToPrevFriday(tempEnd), Num_of_Weeks)
        Dim SyncdSeries(SyncdDates.GetUpperBound(0)) As SyncdSeries
        'Impostiamo per ogni periodo, la data di sync e il nome + codice della coppia prezzo del security
        Dim tempCrncy As String
        ' The currency is looked up once from the first row's ticker and copied to every synced
        ' row.
        tempCrncy = YahooFunctions.GetYStockCrncy(YahooData(0).Yticker)
        Dim i As Integer
        For i = 0 To SyncdSeries.GetUpperBound(0)
            With SyncdSeries(i)
                .SyncdDate = SyncdDates(i)
                .BenchName = MarketData(0).MktName
                .BenchCode = MarketData(0).MktCode
                .BenchCrncy = MarketData(0).MktCrncy
                .SecurityName = YahooData(0).Yticker
                .SecurityCrncy = tempCrncy
            End With
        Next
        'Per ogni periodo identifichiamo un prezzo
        For i = 0 To SyncdSeries.GetUpperBound(0)
            Dim tempDate As Date
            tempDate = SyncdSeries(i).SyncdDate
            Dim k As Integer
            'BENCH: resettiamo tutto e prendiamo il prezzo dall'array
            For k = 0 To MarketData.GetUpperBound(0)
                If MarketData(k).PriceDt = tempDate Then
                    SyncdSeries(i).BenchPrice = MarketData(k).PriceVal
                    SyncdSeries(i).BenchInterpolated = False
                    Exit For
                ElseIf MarketData(k).PriceDt > tempDate Then
                    If k = 0 Then   'Se il prezzo piu vecchio e' dopo della data di rif, usiamo quello
                        SyncdSeries(i).BenchPrice = MarketData(k).PriceVal
                        SyncdSeries(i).BenchInterpolated = True
                        Exit For
                    ElseIf k > 0 Then   'Se invece il prezzo al tempo x+n --> x-(n-1) 
                        'Prezzo giorno precedente era prima della data di rif, interpoliamo
                        Dim tempPrices As PointsToInterpolate
                        tempPrices.Date1 = MarketData(k - 1).PriceDt
                        tempPrices.Date2 = MarketData(k).PriceDt
                        tempPrices.Price1 = MarketData(k - 1).PriceVal
                        tempPrices.Price2 = MarketData(k).PriceVal
                        tempPrices.TargetDate = tempDate
                        SyncdSeries(i).BenchPrice = InterpolatedPrice(tempPrices)
                        SyncdSeries(i).BenchInterpolated = True
                        Exit For
                    End If
                End If
                ' Reached on the last row only if every row is earlier than the target, because a
                ' matching or later row exits first. BenchPrice is still its default 0 at that
                ' point, so the newest price is carried forward.
                If k = MarketData.GetUpperBound(0) And SyncdSeries(i).BenchPrice <= 0 Then
                    SyncdSeries(i).BenchPrice = MarketData(k).PriceVal
                    SyncdSeries(i).BenchInterpolated = True
                    Exit For
                End If
            Next
            'SECURITY: resettiamo tutto e prendiamo il prezzo dall'array
            For k = 0 To YahooData.GetUpperBound(0)
                If YahooData(k).YDate = tempDate Then
                    SyncdSeries(i).SecurityPrice = YahooData(k).YAdjClose
                    SyncdSeries(i).SecurityInterpolated = False
                    Exit For
                ElseIf YahooData(k).YDate > tempDate Then
                    If k = 0 Then   'Se il prezzo piu vecchio e' dopo della data di rif, usiamo quello
                        SyncdSeries(i).SecurityPrice = YahooData(k).YAdjClose
                        SyncdSeries(i).SecurityInterpolated = True
                        Exit For
                    ElseIf k > 0 Then
                        Dim tempPrices As PointsToInterpolate
                        tempPrices.Date1 = YahooData(k - 1).YDate
                        tempPrices.Date2 = YahooData(k).YDate
                        tempPrices.Price1 = YahooData(k - 1).YAdjClose
                        tempPrices.Price2 = YahooData(k).YAdjClose
                        tempPrices.TargetDate = tempDate
                        SyncdSeries(i).SecurityPrice = InterpolatedPrice(tempPrices)
                        SyncdSeries(i).SecurityInterpolated = True
                        Exit For
                    End If
                End If
                ' As for the benchmark, a target later than every security row takes the last
                ' adjusted close.
                If k = YahooData.GetUpperBound(0) And SyncdSeries(i).SecurityPrice <= 0 Then
                    SyncdSeries(i).SecurityPrice = YahooData(k).YAdjClose
                    SyncdSeries(i).SecurityInterpolated = True
                    Exit For
                End If
            Next
        Next
        Return SyncdSeries
    End Function

    Function GetSyncedPrices(ByVal MktCode As String, ByVal Yticker As String, ByVal StartDt As Date, ByVal EndDt As Date) As SyncdSeries()
        Dim AllData() As YahooFunctions.YahooHistData
        ' The security history is fetched before the benchmark, so no market data is requested
        ' when the security history is too short.
        AllData = YahooFunctions.GetStockWeeklyData(Yticker, True)
        ' Nothing or a single row cannot span a week, so the user is told to set beta by hand and
        ' Nothing is returned. OrElse keeps Length from being read on Nothing.
        If AllData Is Nothing OrElse AllData.Length = 1 Then
            Dim tempMsg As String
            tempMsg = "Not enough historical prices from Alpha Vantage server for " & UCase(Yticker) & vbCr
            tempMsg = tempMsg & "For this stock please set manually a value for beta"
            MsgBox(tempMsg, MsgBoxStyle.Information)
            GetSyncedPrices = Nothing
        Else
            Dim MktPrices() As PublicStructures.MktPrices = WebFunctions.GetMktPrices(MktCode)
            GetSyncedPrices = SyncMkt_Yahoo(MktPrices, AllData)
        End If
    End Function

    ''' <summary>
    ''' Same as GetSyncedPrices, but it works on a clone of a series the caller already holds
    ''' instead of downloading one, so the caller's array is not the one passed on.
    ''' </summary>
    Function GetAVSyncedPrices(ByVal GivenSeries() As YahooFunctions.YahooHistData, ByVal MktCode As String, ByVal Yticker As String, ByVal StartDt As Date, ByVal EndDt As Date) As SyncdSeries()
        Dim AllData() As YahooFunctions.YahooHistData = Nothing
        If GivenSeries IsNot Nothing Then AllData = DirectCast(GivenSeries.Clone, YahooFunctions.YahooHistData())
        If AllData Is Nothing OrElse AllData.Length = 1 Then
            Dim tempMsg As String
            tempMsg = "Not enough historical prices from Alpha Vantage server for " & UCase(Yticker) & vbCr
            tempMsg = tempMsg & "For this stock please set manually a value for beta"
            MsgBox(tempMsg, MsgBoxStyle.Information)
            GetAVSyncedPrices = Nothing
        Else
            Dim MktPrices() As PublicStructures.MktPrices = WebFunctions.GetMktPrices(MktCode)
            GetAVSyncedPrices = SyncMkt_Yahoo(MktPrices, AllData)
        End If
    End Function

    ''' <summary>
    ''' Turns n aligned prices into n-1 pairs, each ln(p_i / p_(i-1)). Example: a benchmark moving
    ''' from 100 to 110 gives ln(1.1) ≈ 0.0953. A Nothing input returns Nothing. A zero or negative
    ''' price produces an infinite or NaN return.
    ''' </summary>
    Function LogReturns(ByVal prices() As SyncdSeries) As PairOfReturns()
        If prices Is Nothing Then Exit Function

        Dim ret(prices.GetUpperBound(0) - 1) As PairOfReturns
        ' Returns are computed only when there are at least three prices. With exactly two, the
        ' single pair stays at zero, and with one the result is an empty array.
        If prices.GetUpperBound(0) > 1 Then
            Dim i As Integer
            For i = 1 To prices.GetUpperBound(0)
                ret(i - 1).LogRetA = Math.Log(prices(i).BenchPrice / prices(i - 1).BenchPrice)
                ret(i - 1).LogRetB = Math.Log(prices(i).SecurityPrice / prices(i - 1).SecurityPrice)
            Next
        End If
        LogReturns = ret
    End Function

    ''' <summary>
    ''' Pearson correlation of the two return columns. N holds the upper bound, so the averages
    ''' divide by N+1, the true count. Den1 and Den2 start at 0 as VB locals. Example: benchmark
    ''' (1,2,3) with security (2,4,6) gives 1. A constant column makes the denominator 0 and the
    ''' result NaN.
    ''' </summary>
    Function Correl(ByVal LogRets() As PairOfReturns) As Double
        Dim Bench(LogRets.GetUpperBound(0)) As Double
        Dim Security(LogRets.GetUpperBound(0)) As Double
        Dim i As Integer

        For i = 0 To LogRets.GetUpperBound(0)
            Bench(i) = LogRets(i).LogRetA
            Security(i) = LogRets(i).LogRetB
        Next

        Dim N, AvgBench, AvgSecurity, S_xx, S_yy, S_xy, Diff_Bench, Diff_Security, Num, Den1, Den2 As Double
        N = Bench.GetUpperBound(0)
        AvgBench = 0
        AvgSecurity = 0
        For i = 0 To N
            AvgBench = AvgBench + Bench(i)
            AvgSecurity = AvgSecurity + Security(i)
        Next
        AvgBench = AvgBench / (N + 1)
        AvgSecurity = AvgSecurity / (N + 1)

        S_xx = 0
        S_yy = 0
        S_xy = 0
        Diff_Bench = 0
        Diff_Security = 0

        For i = 0 To N
            Diff_Bench = Bench(i) - AvgBench
            Diff_Security = Security(i) - AvgSecurity
            S_xy = S_xy + Diff_Bench * Diff_Security
            Den1 = Den1 + (Diff_Bench ^ 2)
            Den2 = Den2 + (Diff_Security ^ 2)
        Next

        Correl = S_xy / Math.Sqrt(Den1 * Den2)
    End Function

    ''' <summary>
    ''' Sample standard deviation from running sums, with M as the element count. Example: (1,2,3)
    ''' gives M=3, Σy²=14, Σy=6, so (42−36)/(3×2)=1 and the result is 1. A single value divides 0 by
    ''' 0.
    ''' </summary>
    Function StandardDeviation(ByVal dati() As Double) As Double
        'Siano yi, i = 1,2,...,M, i valori rappresentati nel diagramma di dispersione 
        'attorno al valore x. Allora, 
        '||=SQRT((M*SOMMA(yi^2) - (SOMMA(yi)^2))/(M*(M-1))) 

        Dim M As Integer
        M = dati.GetUpperBound(0) + 1
        Dim SommatoriaY2 As Double
        Dim SommatoriaY As Double
        SommatoriaY = 0
        SommatoriaY2 = 0
        For i As Integer = 0 To M - 1
            SommatoriaY2 = SommatoriaY2 + dati(i) ^ 2
            SommatoriaY = SommatoriaY + dati(i)
        Next
        Return Math.Sqrt((M * SommatoriaY2 - SommatoriaY ^ 2) / (M * (M - 1)))
    End Function

    ''' <summary>
    ''' Least-squares fit of security returns (y) on benchmark returns (x). A Nothing input returns
    ''' a zeroed structure.
    ''' </summary>
    Function SlopeIntercept(ByVal LogRets() As PairOfReturns) As LinearRegr
        If LogRets Is Nothing Then Exit Function
        'Impostiamo l'equazione y=f(x) 
        Dim LogBench(LogRets.GetUpperBound(0)) As Double
        Dim LogSecurity(LogRets.GetUpperBound(0)) As Double

        Dim i As Integer
        For i = 0 To LogRets.GetUpperBound(0)
            LogBench(i) = LogRets(i).LogRetA
            LogSecurity(i) = LogRets(i).LogRetB
        Next
        Dim sumX As Double = 0
        Dim sumY As Double = 0
        Dim sumX2 As Double = 0
        Dim sumXY As Double = 0
        For i = 0 To LogBench.Length - 1
            sumX = sumX + LogBench(i)       ' sum of x
            sumX2 = sumX2 + LogBench(i) * LogBench(i)
            sumY = sumY + LogSecurity(i)       ' sum of y
            sumXY = sumXY + LogBench(i) * LogSecurity(i)
        Next
        'Costanti: m = denominatore
        Dim m As Double = LogBench.Length * sumX2 - sumX * sumX
        Dim Beta As Double = (LogBench.Length * sumXY - sumY * sumX) / m
        Dim Alfa As Double = (sumY * sumX2 - sumX * sumXY) / m

        SlopeIntercept.Beta = Beta
        ' Adjusted beta is 0.6·Beta + 0.4, which moves it toward 1. A Beta of 2 becomes 1.6, and a
        ' Beta of 0.5 becomes 0.7.
        SlopeIntercept.AdjBeta = Beta * 0.6 + 0.4
        SlopeIntercept.Alfa = Alfa
        SlopeIntercept.Rho = Correl(LogRets)
    End Function

    ''' <summary>
    ''' Works on a clone of the market series. For each price date it finds the EUR rate of the
    ''' market currency and of the portfolio currency, exact or interpolated. It then converts the
    ''' price and stores the converted price and the ratio between the two. Message is always
    ''' returned empty.
    ''' </summary>
    Function GetFxAdjMktPrices(ByVal MktTimeSeries() As PublicStructures.MktPricesAdj, ByVal MktCrncy As String, ByVal PtfCrncy As String, ByVal xRate_EUR_MktCrncy() As PublicStructures.FxRates, ByVal xRate_EUR_PtfCrncy() As PublicStructures.FxRates) As PublicStructures.FxAdjustedTimeSeries
        GetFxAdjMktPrices.AdjTimeSeries = DirectCast(MktTimeSeries.Clone, PublicStructures.MktPricesAdj())
        GetFxAdjMktPrices.Message = ""
        ' Declared outside the loop, so an empty rate array leaves the previous row's rate in
        ' place, or 0 on the first row.
        Dim Eur_Mkt_xRate, Eur_Ptf_xRate As Double

        Dim i As Integer
        For i = 0 To GetFxAdjMktPrices.AdjTimeSeries.GetUpperBound(0)
            ' Equal currencies skip every rate lookup, so the rate arrays are not read at all in
            ' that case.
            If MktCrncy = PtfCrncy Then
                'se numerario del portafoglio e valuta del titolo sono uguali il rate di conversione e' 1:1
                Eur_Mkt_xRate = 1
                Eur_Ptf_xRate = 1
            Else
                'Troviamo il rate di conversione iniziale per la valuta dello strumento
                'e per il numerario del portafoglio. Siamo obbligati a farlo perche mancano
                'i prezzi delle pari di cambio per alcuni giorni.
                Dim tempDate As Date
                tempDate = MktTimeSeries(i).PriceDt
                If MktCrncy = "EUR" Then
                    'Se la valuta del titolo e euro, allora 1 unita di valuta del titolo = 1 Euro
                    Eur_Mkt_xRate = 1
                Else
                    Dim j As Integer

                    For j = 0 To xRate_EUR_MktCrncy.GetUpperBound(0)
                        ' Element 0 is tested on every pass, so a date older than all rates takes
                        ' the oldest rate on the first iteration.
                        If xRate_EUR_MktCrncy(0).FxDate > tempDate Then
                            'se il prezzo piu vecchio disponibile e' successivo al giorno x allora prendiamo quello
                            Eur_Mkt_xRate = xRate_EUR_MktCrncy(0).FxRate
                            Exit For
                        ElseIf xRate_EUR_MktCrncy(j).FxDate = tempDate Then
                            'se il cambio delle 2 valute e noto, allora lo prendiamo
                            Eur_Mkt_xRate = xRate_EUR_MktCrncy(j).FxRate
                            Exit For
                        ElseIf xRate_EUR_MktCrncy(j).FxDate > tempDate Then
                            'se il prezzo e assente per lo specifico giorno, allora interpoliamo
                            If j = 0 Then
                                Eur_Mkt_xRate = xRate_EUR_MktCrncy(j).FxRate
                            Else
                                Dim tempPrices As PointsToInterpolate
                                tempPrices.Date1 = xRate_EUR_MktCrncy(j - 1).FxDate
                                tempPrices.Date2 = xRate_EUR_MktCrncy(j).FxDate
                                tempPrices.Price1 = xRate_EUR_MktCrncy(j - 1).FxRate
                                tempPrices.Price2 = xRate_EUR_MktCrncy(j).FxRate
                                tempPrices.TargetDate = tempDate
                                Eur_Mkt_xRate = InterpolatedPrice(tempPrices)
                            End If
                            Exit For
                        ElseIf j = xRate_EUR_MktCrncy.GetUpperBound(0) Then
                            'Se non c'e e'piu vecchio di tutti i prezzi giornaliera, allora e evidentemente
                            'piu recente di tutti i prezzi disponibili. I cambi spot fra valute Major e 
                            'quoti da anni quindi prendiamo quello piu recente.
                            Eur_Mkt_xRate = xRate_EUR_MktCrncy(j).FxRate
                        End If
                    Next
                End If
                'Ripetiamo ora la procedura per il rate di cambio EUR/PortfolioCrncy
                If PtfCrncy = "EUR" Then
                    Eur_Ptf_xRate = 1
                Else
                    Dim k As Integer

                    ' The same search as for the market currency, applied to the portfolio
                    ' currency's rates.
                    For k = 0 To xRate_EUR_PtfCrncy.GetUpperBound(0)
                        If xRate_EUR_PtfCrncy(0).FxDate > tempDate Then
                            Eur_Ptf_xRate = xRate_EUR_PtfCrncy(0).FxRate
                            Exit For
                        ElseIf xRate_EUR_PtfCrncy(k).FxDate = tempDate Then
                            Eur_Ptf_xRate = xRate_EUR_PtfCrncy(k).FxRate
                            Exit For
                        ElseIf xRate_EUR_PtfCrncy(k).FxDate > tempDate Then
                            If k = 0 Then
                                Eur_Ptf_xRate = xRate_EUR_PtfCrncy(k).FxRate
                            Else
                                Dim tempPrices As PointsToInterpolate
                                tempPrices.Date1 = xRate_EUR_PtfCrncy(k - 1).FxDate
                                tempPrices.Date2 = xRate_EUR_PtfCrncy(k).FxDate
                                tempPrices.Price1 = xRate_EUR_PtfCrncy(k - 1).FxRate
                                tempPrices.Price2 = xRate_EUR_PtfCrncy(k).FxRate
                                tempPrices.TargetDate = tempDate
                                Eur_Ptf_xRate = InterpolatedPrice(tempPrices)
                            End If
                            Exit For
                        ElseIf k = xRate_EUR_PtfCrncy.GetUpperBound(0) Then
                            Eur_Ptf_xRate = xRate_EUR_PtfCrncy(k).FxRate
                        End If
                    Next
                End If
            End If
            ' The currency codes are passed along, but only the two EUR rates enter the
            ' arithmetic.
            GetFxAdjMktPrices.AdjTimeSeries(i).AdjPriceVal = FxConvertedPrice(GetFxAdjMktPrices.AdjTimeSeries(i).PriceVal, _
                                                                GetFxAdjMktPrices.AdjTimeSeries(i).MktCrncy, _
                                                                GetFxAdjMktPrices.AdjTimeSeries(i).TargetCrncy, _
                                                                Eur_Mkt_xRate, _
                                                                Eur_Ptf_xRate)
            'Registriamo la croosrate cosi definita Base/Adj
            GetFxAdjMktPrices.AdjTimeSeries(i).CrossRate = GetFxAdjMktPrices.AdjTimeSeries(i).PriceVal / _
                                                        GetFxAdjMktPrices.AdjTimeSeries(i).AdjPriceVal
        Next
    End Function

    ''' <summary>
    ''' Price ÷ (market-currency rate ÷ target-currency rate). Example: 100 with rates 1.25 and 0.8
    ''' gives 100 / 1.5625 = 64. Equal rates leave the price unchanged.
    ''' </summary>
    Function FxConvertedPrice(ByVal StartingPrice As Double, ByVal StartingFx2 As String, ByVal TargetFx2 As String, ByVal EurStartingFx2Cross As Double, ByVal EurTargetFx2Cross As Double) As Double
        'Trasforma il prezzo di uno strumento da StartingFx2 a TargetFx2, avendo come riferimento la moneta EUR
        FxConvertedPrice = StartingPrice / (EurStartingFx2Cross / EurTargetFx2Cross)
    End Function

    ''' <summary>
    ''' Builds one holding per target allocation priced at RebalanceDate. The quantity is weight ×
    ''' sign × leverage × ValueToAllocate ÷ converted price. Example: 10000 with weight 0.25, sign
    ''' −1 and leverage 2 at a price of 50 gives −100 units, a short position.
    ''' </summary>
    Function PtfRebalance(ByVal ValueToAllocate As Double, _
                          ByVal TargetAllocation() As PublicStructures.AssetAllocation, _
                          ByVal TimeSeries() As PublicStructures.SetOfMktTimeSeries, _
                          ByVal RebalanceDate As Date) As PublicStructures.PtfBackTestHolding()

        Dim NewHoldings(TargetAllocation.GetUpperBound(0)) As PublicStructures.PtfBackTestHolding
        Dim Sign_Value As Double = 0

        Dim i As Integer
        For i = 0 To TargetAllocation.GetUpperBound(0)
            NewHoldings(i).MktName = TargetAllocation(i).MktName
            NewHoldings(i).MktCode = TargetAllocation(i).MktCodes
            NewHoldings(i).MktCrncy = TargetAllocation(i).Curncy
            'Gestione informazioni storiche: cerchiamo all'interno dell'array di SetofMktTimeSeries
            'il prezzo del titolo al giorno del Ctd
            Dim tempMktAsset As PublicStructures.MktPricesAdj = PriceFunctions.GetRelevantPrice(NewHoldings(i).MktCode, RebalanceDate, TimeSeries)
            NewHoldings(i).MktPrice = tempMktAsset.PriceVal
            NewHoldings(i).FxAdjMktPrice = tempMktAsset.AdjPriceVal
            NewHoldings(i).CrossRate = tempMktAsset.CrossRate
            Sign_Value = TargetAllocation(i).WghValues * TargetAllocation(i).WghSigns * TargetAllocation(i).Leverage
            NewHoldings(i).HeldQty = Sign_Value * ValueToAllocate / NewHoldings(i).FxAdjMktPrice
        Next
        Return NewHoldings
    End Function

    ''' <summary>
    ''' Returns copies of the holdings with quantities unchanged and prices refreshed to
    ''' ValuationDate. The input array is not modified.
    ''' </summary>
    Function Holdings_M2M(ByVal CurrentHoldings() As PublicStructures.PtfBackTestHolding, ByVal TimeSeries() As PublicStructures.SetOfMktTimeSeries, ByVal ValuationDate As Date) As PublicStructures.PtfBackTestHolding()
        Dim temp(CurrentHoldings.GetUpperBound(0)) As PublicStructures.PtfBackTestHolding
        Dim tempMktAsset As PublicStructures.MktPricesAdj
        'Nuova perdita del giorno: M2M del portafoglio con prezzi di ieri
        Dim i As Integer
        'Aggiorniamo le quantita e le valorizzazioni dello strumento
        For i = 0 To CurrentHoldings.GetUpperBound(0)
            temp(i).MktName = CurrentHoldings(i).MktName
            temp(i).MktCode = CurrentHoldings(i).MktCode
            temp(i).MktCrncy = CurrentHoldings(i).MktCrncy
            ' These fields are overwritten after the lookup below, so only the ValuationDate price
            ' survives.
            temp(i).MktPrice = tempMktAsset.PriceVal
            temp(i).FxAdjMktPrice = tempMktAsset.AdjPriceVal
            temp(i).CrossRate = tempMktAsset.CrossRate
            temp(i).HeldQty = CurrentHoldings(i).HeldQty
            tempMktAsset = PriceFunctions.GetRelevantPrice(temp(i).MktCode, ValuationDate, TimeSeries)
            temp(i).MktPrice = tempMktAsset.PriceVal
            temp(i).FxAdjMktPrice = tempMktAsset.AdjPriceVal
            temp(i).CrossRate = tempMktAsset.CrossRate
        Next
        Return temp
    End Function

    ''' <summary>
    ''' Values each holding at its converted price for ValuationDate, looked up fresh for each
    ''' holding. A holding with no price on that exact date adds 0.
    ''' </summary>
    Function PtfMark2Market(ByVal CurrentHoldings() As PublicStructures.PtfBackTestHolding, ByVal TimeSeries() As PublicStructures.SetOfMktTimeSeries, ByVal ValuationDate As Date) As Double
        'Calcola il NAV del giorno specificato ValuationDate
        Dim t As Double
        Dim i As Integer
        For i = 0 To CurrentHoldings.GetUpperBound(0)
            'Cerchiamo il prezzo del giorno indicato per la valorizzazione dello strumento
            t = t + CurrentHoldings(i).HeldQty * PriceFunctions.GetRelevantPrice(CurrentHoldings(i).MktCode, ValuationDate, TimeSeries).AdjPriceVal
        Next
        Return t
    End Function

    ''' <summary>
    ''' Unlike PtfMark2Market, it uses the prices already stored in the holdings. The value
    ''' therefore reflects whichever date PtfRebalance or Holdings_M2M last priced them at.
    ''' </summary>
    Function PortfolioValue(ByVal CurrentHoldings() As PublicStructures.PtfBackTestHolding) As Double
        Dim t As Double
        Dim i As Integer
        For i = 0 To CurrentHoldings.GetUpperBound(0)
            'Calcoliamo il valore del portafoglio
            t = t + CurrentHoldings(i).HeldQty * CurrentHoldings(i).FxAdjMktPrice
        Next
        Return t
    End Function

    ''' <summary>
    ''' Selects a series by the code of its first row, so every series needs at least one row. It
    ''' then looks for an exact date match. Exit For leaves only the inner loop, so a later series
    ''' with the same code and date would overwrite the result. With no match the default structure
    ''' is returned, with zero prices.
    ''' </summary>
    Function GetRelevantPrice(ByVal MktCode As String, ByVal RefDate As Date, ByVal TimeSeries() As PublicStructures.SetOfMktTimeSeries) As PublicStructures.MktPricesAdj
        Dim i, j As Integer
        For i = 0 To TimeSeries.GetUpperBound(0)
            If MktCode = TimeSeries(i).HistPrices(0).MktCode Then
                For j = 0 To TimeSeries(i).HistPrices.GetUpperBound(0)
                    If TimeSeries(i).HistPrices(j).PriceDt = RefDate Then
                        GetRelevantPrice.AdjPriceVal = TimeSeries(i).HistPrices(j).AdjPriceVal
                        GetRelevantPrice.CrossRate = TimeSeries(i).HistPrices(j).CrossRate
                        GetRelevantPrice.MktCrncy = TimeSeries(i).HistPrices(j).MktCrncy
                        GetRelevantPrice.MktCode = TimeSeries(i).HistPrices(j).MktCode
                        GetRelevantPrice.PriceDt = TimeSeries(i).HistPrices(j).PriceDt
                        GetRelevantPrice.PriceVal = TimeSeries(i).HistPrices(j).PriceVal
                        GetRelevantPrice.TargetCrncy = TimeSeries(i).HistPrices(j).TargetCrncy
                        Exit For
                    End If
                Next
            End If
        Next
    End Function

End Module
