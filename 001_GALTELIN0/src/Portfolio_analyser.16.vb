Imports GALTELIN._0.PortfolioFunctions
Imports GALTELIN._0.PublicStructures
Imports GALTELIN._0.PublicFunctions

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' For one to eleven chosen market codes, this returns one row per partner of the first chosen
    ''' market. Each row sums that partner's correlations with every chosen market whose list
    ''' contains it, the rows are ordered by SortAltMktArray, and each is rated by
    ''' DiversificationPower. A count outside 1 to 11 returns a single marker row instead of
    ''' results.
    ''' </summary>
    Private Function SmartAssetAdvise(ByVal FixedMkts() As String) As PublicStructures.AlternativeMkt()
        ' altMkt is assigned on every path before it is read. Each failed check assigns a one-row
        ' array and returns. Once both checks pass, NumFixedMkts lies between 1 and 11, and the
        ' Select Case has a Case for every one of those values. So one Case block always allocates
        ' altMkt before SortAltMktArray receives it.
        Dim altMkt() As PublicStructures.AlternativeMkt
        '********************************************************************************************
        ' Verifiche di ingresso
        ' a. Se non ci sono mercati prefissati restituisco un errore
        ' b. Se ci sono più di 11 mercati prefissati restituisco un errore
        '********************************************************************************************
        Dim NumFixedMkts As Integer
        ' k and j serve every loop in the function. k walks the first list while rows are built,
        ' then the pairs of each later list in the merge passes, and finally the rows in the
        ' rating loop. j always walks the rows of altMkt. Each For starts its counter afresh, so
        ' no value carries from one loop into the next.
        Dim k, j As Integer
        ' MsgBox is given vbInformation and no button style, so the box shows only an OK button.
        ' Its return value is stored in w.
        Dim w As DialogResult
        ' StrMkt1 and StrMkt2 each hold the partner code of the pair being merged. Each pass
        ' writes the variable before reading it, so a value never leaks from one pair or one pass
        ' to the next. LastError holds only the text for the two input checks and is gone once the
        ' function returns.
        Dim StrMkt1, StrMkt2, LastError As String
        ' Each list belongs to one chosen market, by position rather than by the digits in its
        ' name. Rho12 serves FixedMkts(0), Rho21 serves 1, Rho13 serves 2, Rho43 serves 3, Rho51
        ' serves 4, Rho16 serves 5, Rho67 serves 6, Rho78 serves 7, Rho89 serves 8, Rho910 serves
        ' 9 and Rho1011 serves 10.
        Dim Rho12(), Rho21() As PublicStructures.RhoPairs
        ' Each Case fills only the lists it needs, in FixedMkts order, and reads only those. The
        ' lists for positions beyond the chosen count stay Nothing for the whole call. Every list
        ' a Case fills must come back from SortRhoAray as an array, even an empty one, because
        ' GetUpperBound is called on it.
        Dim Rho13() As PublicStructures.RhoPairs
        Dim Rho43(), Rho51(), Rho16() As PublicStructures.RhoPairs
        ' A later list with no pairs has upper bound -1, so its merge pass runs zero times and
        ' leaves every sum and RefMktCode as they were. Only the first list decides whether any
        ' rows exist at all.
        Dim Rho67(), Rho78(), Rho89(), Rho910(), Rho1011() As PublicStructures.RhoPairs

        ' FixedMkts must not be Nothing, since GetUpperBound is called on it before any check. An
        ' empty array has upper bound -1, which gives 0 here and falls into the first check.
        NumFixedMkts = FixedMkts.GetUpperBound(0) + 1
        '----------------------------------------------------------------
        ' VERIFICA a
        '----------------------------------------------------------------
        If NumFixedMkts < 1 Then
            ' The text asks the user to choose at least one starting market. It is kept in
            ' LastError only to pass it to the message box.
            LastError = "E' necessario scelgiere almeno 1 mercato di partenza"
            ' MsgBox is modal, so the message is shown and closed before the marker row is
            ' returned.
            w = MsgBox(LastError, vbInformation, "")
            ' On this error the function still returns an array, not Nothing. It holds one row
            ' whose AltMktName is the marker "less than 1" and whose other fields keep their
            ' defaults. Callers must check that name before treating the row as a candidate.
            altMkt = New PublicStructures.AlternativeMkt(0) {}
            ' No list is fetched and no market lookup runs on this path, since the return comes
            ' before the Select Case.
            altMkt(0).AltMktName = "less than 1"
            ' Returning here also skips SortAltMktArray and DiversificationPower, so the marker
            ' row's Power keeps its default rather than a rating. By length alone the result looks
            ' like a genuine result with one candidate.
            Return altMkt
        End If

        '----------------------------------------------------------------
        ' VERIFICA b
        '----------------------------------------------------------------
        If NumFixedMkts > 11 Then
            ' The limit matches the Select Case below, which has one Case for each count from 1 to
            ' 11 and none beyond. A larger count would match no Case and would reach
            ' SortAltMktArray with altMkt still unassigned. This check must therefore stay in step
            ' with the highest Case.
            LastError = "Non si possono prefissare più di 11 mercati"
            ' As in the first check, the box is modal and shows only OK. The user closes it before
            ' the marker row is returned.
            w = MsgBox(LastError, vbInformation, "")
            ' This is the same one-row return, with the marker "more than 11" in AltMktName and
            ' every other field left at its default.
            altMkt = New PublicStructures.AlternativeMkt(0) {}
            ' "less than 1" and "more than 11" are the only two marker names the function sets. A
            ' caller can tell the two failures apart by comparing AltMktName with these exact
            ' strings.
            altMkt(0).AltMktName = "more than 11"
            ' This return also comes before any list is fetched, so no correlation data is read
            ' for any of the twelve or more codes. The row is neither sorted nor rated.
            Return altMkt
        End If
        '********************************************************************************************
        '********************************************************************************************


        Select Case NumFixedMkts
            ' With one chosen market, each sum is a single correlation and RefMktCode is just that
            ' market's code.
            Case 1
                ' Case 1 fetches and sorts a single list. The sorted result must be an array,
                ' since its upper bound sizes altMkt just below.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                ' SortRhoAray returns the sorted list, so its result is assigned back. This order
                ' only decides the row order before the final sort.
                Rho12 = SortRhoAray(Rho12)
                ' The result gets exactly one row per pair in the first chosen market's list, so
                ' that list alone decides the candidates. A market that pairs only with later
                ' chosen markets never gets a row. Nothing drops the other chosen markets: if
                ' FixedMkts(1) is a partner of FixedMkts(0), it becomes a row like any other
                ' partner.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {} ' Preparo la risposta
                ' Row k is built from pair k, so altMkt holds exactly one row per pair and the
                ' rows start in the order SortRhoAray left Rho12. With 40 pairs, k runs from 0 to
                ' 39 and fills rows 0 to 39.
                For k = 0 To Rho12.GetUpperBound(0)
                    ' The sum starts from this single correlation with FixedMkts(0). Each later
                    ' merge pass adds to it.
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    ' A pair may hold the chosen market in either Mkt1 or Mkt2. The candidate is
                    ' whichever side differs from FixedMkts(0).
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        ' Traced with FixedMkts(0) = "A": a pair with Mkt1 "X" and Mkt2 "A" takes
                        ' "X" here. A pair with Mkt1 "A" and Mkt2 "X" falls to the Else and also
                        ' takes "X". A pair naming "A" on neither side takes its Mkt1. A pair
                        ' naming "A" on both sides makes "A" its own candidate.
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        ' The test uses the <> operator on strings, so the project's Option
                        ' Compare setting decides whether two codes that differ only in letter
                        ' case count as different. The same holds for every code match in the
                        ' merge passes.
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    ' RefMktCode starts as the first chosen market's code. Each later pass appends
                    ' "-" and its own code only when it matches this row, so the string lists
                    ' exactly the chosen markets that contributed to SumOfRhos, in FixedMkts
                    ' order.
                    altMkt(k).RefMktCode = FixedMkts(0)
                    ' AltMktName must be set before the next two lines, because currency and area
                    ' are looked up by name. Asset class, by contrast, is looked up by code.
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    ' Each row runs its own lookups. With 40 pairs, GetMktName, GetMktCrncy,
                    ' GetMktArea and GetMktClass each run 40 times, and so does the
                    ' expected-return chain on the next line.
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    ' ExpRet9m comes from GetMktExpRetVol for this market under the reference
                    ' return picked by GetSelectedRefReturn. ReturnBaseChanged then moves it from
                    ' the "9m" base to "12m". GetSelectedRefReturn is read again for every row.
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")
                Next

            ' Two chosen markets: Case 1's rows plus one merge pass that adds FixedMkts(1) using
            ' Rho21.
            Case 2
                ' Every Case starts from nothing: it fetches and sorts all the lists it needs
                ' again rather than reusing those of a smaller Case. A Case for n markets
                ' therefore calls GetRhoPairsFullList n times and SortRhoAray n times.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                Rho12 = SortRhoAray(Rho12)
                ' If FixedMkts(1) repeats FixedMkts(0), this fetches the list for the same code
                ' again. If that list holds the same pairs, every row gets its starting
                ' correlation added a second time: 0.5 becomes 1.0, and RefMktCode becomes "A-A".
                ' Nothing in the function rejects repeated codes.
                Rho21 = GetRhoPairsFullList(FixedMkts(1))
                Rho21 = SortRhoAray(Rho21)
                ' As in Case 1, only Rho12 sizes the result, so the length of Rho21 has no effect
                ' on the number of rows.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {} ' Preparo la risposta
                ' The rows must be complete before the merge pass below, because that pass finds a
                ' row by its AltMktCode, which is set only in this loop.
                For k = 0 To Rho12.GetUpperBound(0)
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    altMkt(k).RefMktCode = FixedMkts(0)
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")

                Next
                ' Pairs are matched to rows by code, not by position. The order SortRhoAray gave
                ' Rho21 therefore has no effect on the totals.
                For k = 0 To Rho21.GetUpperBound(0)
                    ' The same either-side rule applies: the partner is the side of the pair that
                    ' is not FixedMkts(1).
                    If Rho21(k).Mkt1 <> FixedMkts(1) Then
                        ' Traced with FixedMkts "A", "B". Rho12 holds (A, X, 0.5), (Y, A, 0.2) and
                        ' (A, B, 0.3), so the rows start as X 0.5, Y 0.2 and B 0.3, each with
                        ' RefMktCode "A". Rho21 holds (B, X, -0.1), (A, B, 0.3) and (B, Z, 0.4). X
                        ' becomes 0.4 with "A-B". Partners A and Z have no row and are skipped. Y
                        ' keeps 0.2. Row B keeps 0.3 with "A", since B's own list names A rather
                        ' than B.
                        StrMkt1 = Rho21(k).Mkt1
                    Else
                        StrMkt1 = Rho21(k).Mkt2
                    End If
                    ' The inner scan has no early exit, so every row whose AltMktCode equals the
                    ' partner receives the correlation. If a partner appears twice in Rho21, its
                    ' correlation is added twice and FixedMkts(1) is appended twice. Each merge
                    ' pass compares every pair with every row, so the work for one chosen market
                    ' is the list length times the row count.
                    For j = 0 To altMkt.GetUpperBound(0)
                        ' A partner of the current chosen market that has no row is skipped. A row
                        ' whose code is not in the current list keeps its sum unchanged, so sums
                        ' built from different numbers of terms are ranked side by side. Example:
                        ' with chosen A, B, C, market X pairs with A at 0.30, B at 0.10 and C at
                        ' -0.20, giving SumOfRhos 0.20 and RefMktCode "A-B-C". Market Y pairs only
                        ' with A at 0.40 and C at 0.10, giving 0.50 and "A-C".
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            ' SumOfRhos is a plain running total with no averaging, so its range
                            ' widens with the number of chosen markets that pair with a row. With
                            ' eleven chosen markets, a row gets one starting value and up to ten
                            ' additions. If all its correlations are 0.9, it reaches 9.9.
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho21(k).Rho
                            ' The hyphen is added only together with a code, so RefMktCode never
                            ' starts or ends with "-".
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(1)
                        End If
                    Next
                Next

            ' Three chosen markets: Case 2's steps plus a merge pass that adds FixedMkts(2) using
            ' Rho13.
            Case 3
                ' All three lists are fetched and sorted before the first row is built. Each list
                ' is fetched by its own chosen code, so none of the fetches depends on another.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                Rho12 = SortRhoAray(Rho12)
                Rho21 = GetRhoPairsFullList(FixedMkts(1))
                Rho21 = SortRhoAray(Rho21)
                Rho13 = GetRhoPairsFullList(FixedMkts(2))
                Rho13 = SortRhoAray(Rho13)

                ' Rho12 sizes the result here as in every Case. Rho21 and Rho13 can be longer or
                ' shorter without changing the row count.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {}

                For k = 0 To Rho12.GetUpperBound(0)
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    altMkt(k).RefMktCode = FixedMkts(0)
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")
                Next
                ' StrMkt2 here plays the same part StrMkt1 plays in Case 2 and from Case 8 on. It
                ' only holds the partner code of the current pair.
                For k = 0 To Rho21.GetUpperBound(0)
                    If Rho21(k).Mkt1 <> FixedMkts(1) Then
                        StrMkt2 = Rho21(k).Mkt1
                    Else
                        StrMkt2 = Rho21(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho21(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(1)
                        End If
                    Next
                Next
                ' A chosen market can itself be a row and receive other chosen markets'
                ' correlations. Take FixedMkts A, B, C, where B pairs with A at 0.3 and with C at
                ' 0.1. Row B starts at 0.3 with "A". Rho21 names A, which has no row. Rho13's pair
                ' (C, B, 0.1) names B, so row B ends at 0.4 with "A-C".
                For k = 0 To Rho13.GetUpperBound(0)
                    If Rho13(k).Mkt1 <> FixedMkts(2) Then
                        StrMkt2 = Rho13(k).Mkt1
                    Else
                        StrMkt2 = Rho13(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho13(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(2)
                        End If
                    Next
                Next

            ' Four chosen markets: Case 3's steps plus a merge pass that adds FixedMkts(3) using
            ' Rho43.
            Case 4
                ' Case 4 repeats Case 3's fetches and adds Rho43 for FixedMkts(3). All four lists
                ' are fetched and sorted before the first row is built.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                Rho12 = SortRhoAray(Rho12)
                Rho21 = GetRhoPairsFullList(FixedMkts(1))
                Rho21 = SortRhoAray(Rho21)
                Rho13 = GetRhoPairsFullList(FixedMkts(2))
                Rho13 = SortRhoAray(Rho13)
                Rho43 = GetRhoPairsFullList(FixedMkts(3))
                Rho43 = SortRhoAray(Rho43)

                ' The result is sized from Rho12 alone, so a fourth chosen market never adds rows.
                ' It can only raise or lower the sums of existing ones.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {}

                For k = 0 To Rho12.GetUpperBound(0)
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    altMkt(k).RefMktCode = FixedMkts(0)
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")
                Next
                For k = 0 To Rho21.GetUpperBound(0)
                    If Rho21(k).Mkt1 <> FixedMkts(1) Then
                        StrMkt2 = Rho21(k).Mkt1
                    Else
                        StrMkt2 = Rho21(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho21(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(1)
                        End If
                    Next
                Next
                For k = 0 To Rho13.GetUpperBound(0)
                    If Rho13(k).Mkt1 <> FixedMkts(2) Then
                        StrMkt2 = Rho13(k).Mkt1
                    Else
                        StrMkt2 = Rho13(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho13(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(2)
                        End If
                    Next
                Next
                ' Each merge pass compares every pair with every row. With 50 pairs in each list
                ' and 50 rows, one pass makes 2,500 comparisons, so Case 4's three passes make
                ' 7,500.
                For k = 0 To Rho43.GetUpperBound(0)
                    If Rho43(k).Mkt1 <> FixedMkts(3) Then
                        StrMkt2 = Rho43(k).Mkt1
                    Else
                        StrMkt2 = Rho43(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho43(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(3)
                        End If
                    Next
                Next

            ' Five chosen markets: Case 4's steps plus a merge pass that adds FixedMkts(4) using
            ' Rho51.
            Case 5
                ' Case 5 fetches five lists, one per chosen market. It builds the rows and then
                ' runs four merge passes.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                Rho12 = SortRhoAray(Rho12)
                Rho21 = GetRhoPairsFullList(FixedMkts(1))
                Rho21 = SortRhoAray(Rho21)
                Rho13 = GetRhoPairsFullList(FixedMkts(2))
                Rho13 = SortRhoAray(Rho13)
                Rho43 = GetRhoPairsFullList(FixedMkts(3))
                Rho43 = SortRhoAray(Rho43)
                Rho51 = GetRhoPairsFullList(FixedMkts(4))
                Rho51 = SortRhoAray(Rho51)

                ' As in every Case, the row count equals the number of pairs in the first list,
                ' whatever the other four lists hold.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {}

                For k = 0 To Rho12.GetUpperBound(0)
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    altMkt(k).RefMktCode = FixedMkts(0)
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")
                Next
                For k = 0 To Rho21.GetUpperBound(0)
                    If Rho21(k).Mkt1 <> FixedMkts(1) Then
                        StrMkt2 = Rho21(k).Mkt1
                    Else
                        StrMkt2 = Rho21(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho21(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(1)
                        End If
                    Next
                Next
                For k = 0 To Rho13.GetUpperBound(0)
                    If Rho13(k).Mkt1 <> FixedMkts(2) Then
                        StrMkt2 = Rho13(k).Mkt1
                    Else
                        StrMkt2 = Rho13(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho13(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(2)
                        End If
                    Next
                Next
                For k = 0 To Rho43.GetUpperBound(0)
                    If Rho43(k).Mkt1 <> FixedMkts(3) Then
                        StrMkt2 = Rho43(k).Mkt1
                    Else
                        StrMkt2 = Rho43(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho43(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(3)
                        End If
                    Next
                Next
                ' For a row to carry all five codes, as in "A-B-C-D-E", its market must appear as
                ' a partner in every one of the five lists. A market that no later list reaches
                ' keeps "A" and its single starting correlation. It is still sorted and rated
                ' alongside the five-term sums.
                For k = 0 To Rho51.GetUpperBound(0)
                    If Rho51(k).Mkt1 <> FixedMkts(4) Then
                        StrMkt2 = Rho51(k).Mkt1
                    Else
                        StrMkt2 = Rho51(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho51(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(4)
                        End If
                    Next
                Next

            ' Six chosen markets: Case 5's steps plus a merge pass that adds FixedMkts(5) using
            ' Rho16.
            Case 6
                ' Case 6 fetches six lists and runs five merge passes. The first list is again the
                ' only one that creates rows.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                Rho12 = SortRhoAray(Rho12)
                Rho21 = GetRhoPairsFullList(FixedMkts(1))
                Rho21 = SortRhoAray(Rho21)
                Rho13 = GetRhoPairsFullList(FixedMkts(2))
                Rho13 = SortRhoAray(Rho13)
                Rho43 = GetRhoPairsFullList(FixedMkts(3))
                Rho43 = SortRhoAray(Rho43)
                Rho51 = GetRhoPairsFullList(FixedMkts(4))
                Rho51 = SortRhoAray(Rho51)
                Rho16 = GetRhoPairsFullList(FixedMkts(5))
                Rho16 = SortRhoAray(Rho16)

                ' Rho12 alone sizes the result, as in the Cases above.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {}

                For k = 0 To Rho12.GetUpperBound(0)
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    altMkt(k).RefMktCode = FixedMkts(0)
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")
                Next
                For k = 0 To Rho21.GetUpperBound(0)
                    If Rho21(k).Mkt1 <> FixedMkts(1) Then
                        StrMkt2 = Rho21(k).Mkt1
                    Else
                        StrMkt2 = Rho21(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho21(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(1)
                        End If
                    Next
                Next
                For k = 0 To Rho13.GetUpperBound(0)
                    If Rho13(k).Mkt1 <> FixedMkts(2) Then
                        StrMkt2 = Rho13(k).Mkt1
                    Else
                        StrMkt2 = Rho13(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho13(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(2)
                        End If
                    Next
                Next
                For k = 0 To Rho43.GetUpperBound(0)
                    If Rho43(k).Mkt1 <> FixedMkts(3) Then
                        StrMkt2 = Rho43(k).Mkt1
                    Else
                        StrMkt2 = Rho43(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho43(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(3)
                        End If
                    Next
                Next
                For k = 0 To Rho51.GetUpperBound(0)
                    If Rho51(k).Mkt1 <> FixedMkts(4) Then
                        StrMkt2 = Rho51(k).Mkt1
                    Else
                        StrMkt2 = Rho51(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho51(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(4)
                        End If
                    Next
                Next
                ' Repeated codes are not rejected. Suppose FixedMkts(5) repeats FixedMkts(1). This
                ' pass then merges that code's list a second time, its correlations are added
                ' again, and RefMktCode reads "A-B-C-D-E-B".
                For k = 0 To Rho16.GetUpperBound(0)
                    If Rho16(k).Mkt1 <> FixedMkts(5) Then
                        StrMkt2 = Rho16(k).Mkt1
                    Else
                        StrMkt2 = Rho16(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho16(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(5)
                        End If
                    Next
                Next

            ' Seven chosen markets: Case 6's steps plus a merge pass that adds FixedMkts(6) using
            ' Rho67.
            Case 7
                ' Case 7 fetches seven lists. The fetch at each position reads FixedMkts at that
                ' same index, so every element of FixedMkts is fetched exactly once.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                Rho12 = SortRhoAray(Rho12)
                Rho21 = GetRhoPairsFullList(FixedMkts(1))
                Rho21 = SortRhoAray(Rho21)
                Rho13 = GetRhoPairsFullList(FixedMkts(2))
                Rho13 = SortRhoAray(Rho13)
                Rho43 = GetRhoPairsFullList(FixedMkts(3))
                Rho43 = SortRhoAray(Rho43)
                Rho51 = GetRhoPairsFullList(FixedMkts(4))
                Rho51 = SortRhoAray(Rho51)
                Rho16 = GetRhoPairsFullList(FixedMkts(5))
                Rho16 = SortRhoAray(Rho16)
                Rho67 = GetRhoPairsFullList(FixedMkts(6))
                Rho67 = SortRhoAray(Rho67)

                ' Rho12 sizes the result, so the six later lists only change sums.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {}

                For k = 0 To Rho12.GetUpperBound(0)
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    altMkt(k).RefMktCode = FixedMkts(0)
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")
                Next
                For k = 0 To Rho21.GetUpperBound(0)
                    If Rho21(k).Mkt1 <> FixedMkts(1) Then
                        StrMkt2 = Rho21(k).Mkt1
                    Else
                        StrMkt2 = Rho21(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho21(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(1)
                        End If
                    Next
                Next
                For k = 0 To Rho13.GetUpperBound(0)
                    If Rho13(k).Mkt1 <> FixedMkts(2) Then
                        StrMkt2 = Rho13(k).Mkt1
                    Else
                        StrMkt2 = Rho13(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho13(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(2)
                        End If
                    Next
                Next
                For k = 0 To Rho43.GetUpperBound(0)
                    If Rho43(k).Mkt1 <> FixedMkts(3) Then
                        StrMkt2 = Rho43(k).Mkt1
                    Else
                        StrMkt2 = Rho43(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho43(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(3)
                        End If
                    Next
                Next
                For k = 0 To Rho51.GetUpperBound(0)
                    If Rho51(k).Mkt1 <> FixedMkts(4) Then
                        StrMkt2 = Rho51(k).Mkt1
                    Else
                        StrMkt2 = Rho51(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho51(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(4)
                        End If
                    Next
                Next
                For k = 0 To Rho16.GetUpperBound(0)
                    If Rho16(k).Mkt1 <> FixedMkts(5) Then
                        StrMkt2 = Rho16(k).Mkt1
                    Else
                        StrMkt2 = Rho16(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho16(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(5)
                        End If
                    Next
                Next
                ' Correlations keep their sign as given, so a negative Rho in this pass lowers a
                ' row's sum. After SortAltMktArray, that row can end up below rows with fewer
                ' contributing markets.
                For k = 0 To Rho67.GetUpperBound(0)
                    If Rho67(k).Mkt1 <> FixedMkts(6) Then
                        StrMkt2 = Rho67(k).Mkt1
                    Else
                        StrMkt2 = Rho67(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt2 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho67(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(6)
                        End If
                    Next
                Next


            ' Eight chosen markets: Case 7's steps plus a merge pass that adds FixedMkts(7) using
            ' Rho78.
            Case 8
                ' Case 8 fetches eight lists and runs seven merge passes over the rows built from
                ' the first.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                Rho12 = SortRhoAray(Rho12)
                Rho21 = GetRhoPairsFullList(FixedMkts(1))
                Rho21 = SortRhoAray(Rho21)
                Rho13 = GetRhoPairsFullList(FixedMkts(2))
                Rho13 = SortRhoAray(Rho13)
                Rho43 = GetRhoPairsFullList(FixedMkts(3))
                Rho43 = SortRhoAray(Rho43)
                Rho51 = GetRhoPairsFullList(FixedMkts(4))
                Rho51 = SortRhoAray(Rho51)
                Rho16 = GetRhoPairsFullList(FixedMkts(5))
                Rho16 = SortRhoAray(Rho16)
                Rho67 = GetRhoPairsFullList(FixedMkts(6))
                Rho67 = SortRhoAray(Rho67)
                Rho78 = GetRhoPairsFullList(FixedMkts(7))
                Rho78 = SortRhoAray(Rho78)

                ' Rho12 sizes the result here too, regardless of the other seven lists.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {}

                For k = 0 To Rho12.GetUpperBound(0)
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    altMkt(k).RefMktCode = FixedMkts(0)
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")
                Next
                For k = 0 To Rho21.GetUpperBound(0)
                    If Rho21(k).Mkt1 <> FixedMkts(1) Then
                        StrMkt1 = Rho21(k).Mkt1
                    Else
                        StrMkt1 = Rho21(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho21(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(1)
                        End If
                    Next
                Next
                For k = 0 To Rho13.GetUpperBound(0)
                    If Rho13(k).Mkt1 <> FixedMkts(2) Then
                        StrMkt1 = Rho13(k).Mkt1
                    Else
                        StrMkt1 = Rho13(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho13(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(2)
                        End If
                    Next
                Next
                For k = 0 To Rho43.GetUpperBound(0)
                    If Rho43(k).Mkt1 <> FixedMkts(3) Then
                        StrMkt1 = Rho43(k).Mkt1
                    Else
                        StrMkt1 = Rho43(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho43(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(3)
                        End If
                    Next
                Next
                For k = 0 To Rho51.GetUpperBound(0)
                    If Rho51(k).Mkt1 <> FixedMkts(4) Then
                        StrMkt1 = Rho51(k).Mkt1
                    Else
                        StrMkt1 = Rho51(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho51(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(4)
                        End If
                    Next
                Next
                For k = 0 To Rho16.GetUpperBound(0)
                    If Rho16(k).Mkt1 <> FixedMkts(5) Then
                        StrMkt1 = Rho16(k).Mkt1
                    Else
                        StrMkt1 = Rho16(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho16(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(5)
                        End If
                    Next
                Next
                For k = 0 To Rho67.GetUpperBound(0)
                    If Rho67(k).Mkt1 <> FixedMkts(6) Then
                        StrMkt1 = Rho67(k).Mkt1
                    Else
                        StrMkt1 = Rho67(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho67(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(6)
                        End If
                    Next
                Next
                ' The eighth pass adds FixedMkts(7). A row matched in every pass has now been
                ' touched eight times: once when built and once in each of the seven merge passes.
                For k = 0 To Rho78.GetUpperBound(0)
                    If Rho78(k).Mkt1 <> FixedMkts(7) Then
                        StrMkt1 = Rho78(k).Mkt1
                    Else
                        StrMkt1 = Rho78(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho78(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(7)
                        End If
                    Next
                Next

            ' Nine chosen markets: Case 8's steps plus a merge pass that adds FixedMkts(8) using
            ' Rho89.
            Case 9
                ' Case 9 fetches nine lists and runs eight merge passes after the rows are built.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                Rho12 = SortRhoAray(Rho12)
                Rho21 = GetRhoPairsFullList(FixedMkts(1))
                Rho21 = SortRhoAray(Rho21)
                Rho13 = GetRhoPairsFullList(FixedMkts(2))
                Rho13 = SortRhoAray(Rho13)
                Rho43 = GetRhoPairsFullList(FixedMkts(3))
                Rho43 = SortRhoAray(Rho43)
                Rho51 = GetRhoPairsFullList(FixedMkts(4))
                Rho51 = SortRhoAray(Rho51)
                Rho16 = GetRhoPairsFullList(FixedMkts(5))
                Rho16 = SortRhoAray(Rho16)
                Rho67 = GetRhoPairsFullList(FixedMkts(6))
                Rho67 = SortRhoAray(Rho67)
                Rho78 = GetRhoPairsFullList(FixedMkts(7))
                Rho78 = SortRhoAray(Rho78)
                Rho89 = GetRhoPairsFullList(FixedMkts(8))
                Rho89 = SortRhoAray(Rho89)

                ' The row count again comes only from the first list.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {}

                For k = 0 To Rho12.GetUpperBound(0)
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    altMkt(k).RefMktCode = FixedMkts(0)
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")
                Next
                For k = 0 To Rho21.GetUpperBound(0)
                    If Rho21(k).Mkt1 <> FixedMkts(1) Then
                        StrMkt1 = Rho21(k).Mkt1
                    Else
                        StrMkt1 = Rho21(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho21(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(1)
                        End If
                    Next
                Next
                For k = 0 To Rho13.GetUpperBound(0)
                    If Rho13(k).Mkt1 <> FixedMkts(2) Then
                        StrMkt1 = Rho13(k).Mkt1
                    Else
                        StrMkt1 = Rho13(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho13(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(2)
                        End If
                    Next
                Next
                For k = 0 To Rho43.GetUpperBound(0)
                    If Rho43(k).Mkt1 <> FixedMkts(3) Then
                        StrMkt1 = Rho43(k).Mkt1
                    Else
                        StrMkt1 = Rho43(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho43(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(3)
                        End If
                    Next
                Next
                For k = 0 To Rho51.GetUpperBound(0)
                    If Rho51(k).Mkt1 <> FixedMkts(4) Then
                        StrMkt1 = Rho51(k).Mkt1
                    Else
                        StrMkt1 = Rho51(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho51(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(4)
                        End If
                    Next
                Next
                For k = 0 To Rho16.GetUpperBound(0)
                    If Rho16(k).Mkt1 <> FixedMkts(5) Then
                        StrMkt1 = Rho16(k).Mkt1
                    Else
                        StrMkt1 = Rho16(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho16(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(5)
                        End If
                    Next
                Next
                For k = 0 To Rho67.GetUpperBound(0)
                    If Rho67(k).Mkt1 <> FixedMkts(6) Then
                        StrMkt1 = Rho67(k).Mkt1
                    Else
                        StrMkt1 = Rho67(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho67(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(6)
                        End If
                    Next
                Next
                For k = 0 To Rho78.GetUpperBound(0)
                    If Rho78(k).Mkt1 <> FixedMkts(7) Then
                        StrMkt1 = Rho78(k).Mkt1
                    Else
                        StrMkt1 = Rho78(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho78(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(7)
                        End If
                    Next
                Next
                ' Two rows share a code only when the first list names the same partner twice.
                ' Every later match then adds to both rows, and both stay separate in the result.
                For k = 0 To Rho89.GetUpperBound(0)
                    If Rho89(k).Mkt1 <> FixedMkts(8) Then
                        StrMkt1 = Rho89(k).Mkt1
                    Else
                        StrMkt1 = Rho89(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho89(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(8)
                        End If
                    Next
                Next

            ' Ten chosen markets: Case 9's steps plus a merge pass that adds FixedMkts(9) using
            ' Rho910.
            Case 10
                ' Case 10 fetches ten lists and runs nine merge passes after the rows are built.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                Rho12 = SortRhoAray(Rho12)
                Rho21 = GetRhoPairsFullList(FixedMkts(1))
                Rho21 = SortRhoAray(Rho21)
                Rho13 = GetRhoPairsFullList(FixedMkts(2))
                Rho13 = SortRhoAray(Rho13)
                Rho43 = GetRhoPairsFullList(FixedMkts(3))
                Rho43 = SortRhoAray(Rho43)
                Rho51 = GetRhoPairsFullList(FixedMkts(4))
                Rho51 = SortRhoAray(Rho51)
                Rho16 = GetRhoPairsFullList(FixedMkts(5))
                Rho16 = SortRhoAray(Rho16)
                Rho67 = GetRhoPairsFullList(FixedMkts(6))
                Rho67 = SortRhoAray(Rho67)
                Rho78 = GetRhoPairsFullList(FixedMkts(7))
                Rho78 = SortRhoAray(Rho78)
                Rho89 = GetRhoPairsFullList(FixedMkts(8))
                Rho89 = SortRhoAray(Rho89)
                Rho910 = GetRhoPairsFullList(FixedMkts(9))
                Rho910 = SortRhoAray(Rho910)

                ' Rho12 sizes the result, as in every other Case.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {}

                For k = 0 To Rho12.GetUpperBound(0)
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    altMkt(k).RefMktCode = FixedMkts(0)
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")
                Next
                For k = 0 To Rho21.GetUpperBound(0)
                    If Rho21(k).Mkt1 <> FixedMkts(1) Then
                        StrMkt1 = Rho21(k).Mkt1
                    Else
                        StrMkt1 = Rho21(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho21(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(1)
                        End If
                    Next
                Next
                For k = 0 To Rho13.GetUpperBound(0)
                    If Rho13(k).Mkt1 <> FixedMkts(2) Then
                        StrMkt1 = Rho13(k).Mkt1
                    Else
                        StrMkt1 = Rho13(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho13(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(2)
                        End If
                    Next
                Next
                For k = 0 To Rho43.GetUpperBound(0)
                    If Rho43(k).Mkt1 <> FixedMkts(3) Then
                        StrMkt1 = Rho43(k).Mkt1
                    Else
                        StrMkt1 = Rho43(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho43(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(3)
                        End If
                    Next
                Next
                For k = 0 To Rho51.GetUpperBound(0)
                    If Rho51(k).Mkt1 <> FixedMkts(4) Then
                        StrMkt1 = Rho51(k).Mkt1
                    Else
                        StrMkt1 = Rho51(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho51(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(4)
                        End If
                    Next
                Next
                For k = 0 To Rho16.GetUpperBound(0)
                    If Rho16(k).Mkt1 <> FixedMkts(5) Then
                        StrMkt1 = Rho16(k).Mkt1
                    Else
                        StrMkt1 = Rho16(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho16(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(5)
                        End If
                    Next
                Next
                For k = 0 To Rho67.GetUpperBound(0)
                    If Rho67(k).Mkt1 <> FixedMkts(6) Then
                        StrMkt1 = Rho67(k).Mkt1
                    Else
                        StrMkt1 = Rho67(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho67(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(6)
                        End If
                    Next
                Next
                For k = 0 To Rho78.GetUpperBound(0)
                    If Rho78(k).Mkt1 <> FixedMkts(7) Then
                        StrMkt1 = Rho78(k).Mkt1
                    Else
                        StrMkt1 = Rho78(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho78(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(7)
                        End If
                    Next
                Next
                For k = 0 To Rho89.GetUpperBound(0)
                    If Rho89(k).Mkt1 <> FixedMkts(8) Then
                        StrMkt1 = Rho89(k).Mkt1
                    Else
                        StrMkt1 = Rho89(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho89(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(8)
                        End If
                    Next
                Next

                ' The list for FixedMkts(9) is reached only in Case 10 and Case 11. Here it is the
                ' last pass, so its code, when it matches, always ends RefMktCode.
                For k = 0 To Rho910.GetUpperBound(0)
                    If Rho910(k).Mkt1 <> FixedMkts(9) Then
                        StrMkt1 = Rho910(k).Mkt1
                    Else
                        StrMkt1 = Rho910(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho910(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(9)
                        End If
                    Next
                Next

            ' Eleven is the largest count the checks let through. FixedMkts(10) is merged last,
            ' using Rho1011.
            Case 11 ' MORE_THAN 11 IS NOT ALLOWED
                ' Case 11 calls GetRhoPairsFullList and SortRhoAray eleven times each, 22 list
                ' calls in all, before building any row. It then runs ten merge passes.
                Rho12 = GetRhoPairsFullList(FixedMkts(0))
                Rho12 = SortRhoAray(Rho12)
                Rho21 = GetRhoPairsFullList(FixedMkts(1))
                Rho21 = SortRhoAray(Rho21)
                Rho13 = GetRhoPairsFullList(FixedMkts(2))
                Rho13 = SortRhoAray(Rho13)
                Rho43 = GetRhoPairsFullList(FixedMkts(3))
                Rho43 = SortRhoAray(Rho43)
                Rho51 = GetRhoPairsFullList(FixedMkts(4))
                Rho51 = SortRhoAray(Rho51)
                Rho16 = GetRhoPairsFullList(FixedMkts(5))
                Rho16 = SortRhoAray(Rho16)
                Rho67 = GetRhoPairsFullList(FixedMkts(6))
                Rho67 = SortRhoAray(Rho67)
                Rho78 = GetRhoPairsFullList(FixedMkts(7))
                Rho78 = SortRhoAray(Rho78)
                Rho89 = GetRhoPairsFullList(FixedMkts(8))
                Rho89 = SortRhoAray(Rho89)
                Rho910 = GetRhoPairsFullList(FixedMkts(9))
                Rho910 = SortRhoAray(Rho910)
                Rho1011 = GetRhoPairsFullList(FixedMkts(10))
                Rho1011 = SortRhoAray(Rho1011)

                ' The highest Case sizes its result the same way, from the first list alone.
                altMkt = New PublicStructures.AlternativeMkt(Rho12.GetUpperBound(0)) {}

                ' The row-building loop is repeated verbatim in all eleven Cases. A change to how
                ' a row is built must be made in each Case block, or different counts of chosen
                ' markets would yield differently built rows.
                For k = 0 To Rho12.GetUpperBound(0)
                    altMkt(k).SumOfRhos = Rho12(k).Rho
                    If Rho12(k).Mkt1 <> FixedMkts(0) Then
                        altMkt(k).AltMktCode = Rho12(k).Mkt1
                    Else
                        altMkt(k).AltMktCode = Rho12(k).Mkt2
                    End If
                    altMkt(k).RefMktCode = FixedMkts(0)
                    altMkt(k).AltMktName = GetMktName(altMkt(k).AltMktCode)
                    altMkt(k).AltCrncy = GetMktCrncy(altMkt(k).AltMktName)
                    altMkt(k).AltGeoArea = GetMktArea(altMkt(k).AltMktName)
                    altMkt(k).AltAssetClass = GetMktClass(altMkt(k).AltMktCode)
                    altMkt(k).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(altMkt(k).AltMktName, GetSelectedRefReturn()).ExpRet9m, "9m", "12m")
                Next
                For k = 0 To Rho21.GetUpperBound(0)
                    If Rho21(k).Mkt1 <> FixedMkts(1) Then
                        StrMkt1 = Rho21(k).Mkt1
                    Else
                        StrMkt1 = Rho21(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho21(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(1)
                        End If
                    Next
                Next
                For k = 0 To Rho13.GetUpperBound(0)
                    If Rho13(k).Mkt1 <> FixedMkts(2) Then
                        StrMkt1 = Rho13(k).Mkt1
                    Else
                        StrMkt1 = Rho13(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho13(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(2)
                        End If
                    Next
                Next
                For k = 0 To Rho43.GetUpperBound(0)
                    If Rho43(k).Mkt1 <> FixedMkts(3) Then
                        StrMkt1 = Rho43(k).Mkt1
                    Else
                        StrMkt1 = Rho43(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho43(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(3)
                        End If
                    Next
                Next
                For k = 0 To Rho51.GetUpperBound(0)
                    If Rho51(k).Mkt1 <> FixedMkts(4) Then
                        StrMkt1 = Rho51(k).Mkt1
                    Else
                        StrMkt1 = Rho51(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho51(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(4)
                        End If
                    Next
                Next
                For k = 0 To Rho16.GetUpperBound(0)
                    If Rho16(k).Mkt1 <> FixedMkts(5) Then
                        StrMkt1 = Rho16(k).Mkt1
                    Else
                        StrMkt1 = Rho16(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho16(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(5)
                        End If
                    Next
                Next
                For k = 0 To Rho67.GetUpperBound(0)
                    If Rho67(k).Mkt1 <> FixedMkts(6) Then
                        StrMkt1 = Rho67(k).Mkt1
                    Else
                        StrMkt1 = Rho67(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho67(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(6)
                        End If
                    Next
                Next
                For k = 0 To Rho78.GetUpperBound(0)
                    If Rho78(k).Mkt1 <> FixedMkts(7) Then
                        StrMkt1 = Rho78(k).Mkt1
                    Else
                        StrMkt1 = Rho78(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho78(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(7)
                        End If
                    Next
                Next
                For k = 0 To Rho89.GetUpperBound(0)
                    If Rho89(k).Mkt1 <> FixedMkts(8) Then
                        StrMkt1 = Rho89(k).Mkt1
                    Else
                        StrMkt1 = Rho89(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho89(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(8)
                        End If
                    Next
                Next

                ' The tenth pass adds FixedMkts(9) here exactly as the last pass does in Case 10.
                ' In this Case one more pass follows it.
                For k = 0 To Rho910.GetUpperBound(0)
                    If Rho910(k).Mkt1 <> FixedMkts(9) Then
                        StrMkt1 = Rho910(k).Mkt1
                    Else
                        StrMkt1 = Rho910(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho910(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(9)
                        End If
                    Next
                Next
                ' The last pass adds FixedMkts(10). A row matched in every pass ends with eleven
                ' codes and ten hyphens in RefMktCode. With four-character codes that is 54
                ' characters (11 × 4 + 10).
                For k = 0 To Rho1011.GetUpperBound(0)
                    If Rho1011(k).Mkt1 <> FixedMkts(10) Then
                        StrMkt1 = Rho1011(k).Mkt1
                    Else
                        StrMkt1 = Rho1011(k).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = StrMkt1 Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + Rho1011(k).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode + "-" + FixedMkts(10)
                        End If
                    Next
                Next


        End Select

        ' This is the only ordering that reaches the caller. The SortRhoAray calls in each Case
        ' set the row order before the sums are merged, and this sort replaces that order.
        altMkt = SortAltMktArray(altMkt)

        ' The result must hold at least one row here. With an empty result the upper bound is -1,
        ' so neither index 0 nor the upper bound can be read. That means the first chosen market's
        ' list must contain at least one pair.
        Dim MaxSumOfRhos, MinSumOfRhos As Double

        ' The last entry is taken as the smallest SumOfRhos and the first as the largest. This
        ' holds only while SortAltMktArray orders the rows by SumOfRhos from high to low; any
        ' other order would pass a wrong range to every rating below.
        MinSumOfRhos = altMkt(altMkt.GetUpperBound(0)).SumOfRhos
        ' Traced: rows sorted to 0.9, 0.4 and -0.2 give MinSumOfRhos -0.2 and MaxSumOfRhos 0.9. A
        ' single-row result gives both the same value, which is the zero-width case.
        MaxSumOfRhos = altMkt(0).SumOfRhos


        ' Each call gets the same Min and Max, and only the third argument changes. In the example
        ' above the calls receive 0.9, 0.4 and -0.2 in turn. Rating happens after the sort, so
        ' Power has no part in the row order.
        For k = 0 To altMkt.GetUpperBound(0)
            ' Every row is rated against the same Min and Max from this call's list, so Power is
            ' relative to the other candidates of this call. It is not an absolute score. When all
            ' sums are equal, Min equals Max and DiversificationPower receives a range of zero
            ' width.
            altMkt(k).Power = DiversificationPower(MinSumOfRhos, MaxSumOfRhos, altMkt(k).SumOfRhos)
        Next

        ' The caller receives the rows in the order SortAltMktArray set. Each row holds the
        ' partner's code, name, currency, area, asset class and ExpRet12m, together with its
        ' summed correlation, the codes that contributed to it and its Power.
        Return altMkt
    End Function

    
End Class
