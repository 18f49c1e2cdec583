Imports EvteRio.Windows.iGridLib

Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the alternative markets for the locked markets. Each candidate gets the sum of its
    ''' correlations to the locked markets whose lists contain it, the codes of those markets,
    ''' currency, area, asset class and annualised expected return. It is then sorted by that sum
    ''' and given a diversification power. If the locked count is outside 1 to 11, a message is
    ''' shown and a one-element marker array is returned instead.
    ''' </summary>
    Private Function SmartAssetAdvise() As PublicStructures.AlternativeMkt()
        ' Position 0 of this array is special: its pair list alone decides which markets are
        ' offered, and it opens every RefMktCode. Reordering the locked markets can therefore
        ' change the candidate set and the text of RefMktCode, even with the same markets locked.
        Dim mktCodesArray() As String = GetFixedMktCodes()
        ' i indexes whichever pair list the current loop reads, and j indexes altMkt inside the
        ' fold scans. Each For statement resets its own counter, so no value carries from one loop
        ' into the next. A loop added inside a fold must not reuse i or j, or it would disturb the
        ' outer walk.
        Dim i As Integer
        Dim j As Integer
        ' Holds the pair list of mktCodesArray(0) in every branch. It is the only list that seeds
        ' candidates and sets the size of altMkt, so each Case fetches and sorts it before its
        ' ReDim.
        Dim rhoPairsRefRowArray() As PublicStructures.RhoPairs
        ' The digit at the end of each of these names equals the mktCodesArray index whose list it
        ' holds: rhoPairsRefRowArray1 holds index 1 and rhoPairsRefRowArray10 holds index 10. A
        ' branch for N markets fills suffixes 1 to N - 1 and leaves the others Nothing, and Case 1
        ' uses none of them.
        Dim rhoPairsRefRowArray1() As PublicStructures.RhoPairs
        Dim rhoPairsRefRowArray2() As PublicStructures.RhoPairs
        Dim rhoPairsRefRowArray3() As PublicStructures.RhoPairs
        Dim rhoPairsRefRowArray4() As PublicStructures.RhoPairs
        Dim rhoPairsRefRowArray5() As PublicStructures.RhoPairs
        Dim rhoPairsRefRowArray6() As PublicStructures.RhoPairs
        Dim rhoPairsRefRowArray7() As PublicStructures.RhoPairs
        Dim rhoPairsRefRowArray8() As PublicStructures.RhoPairs
        Dim rhoPairsRefRowArray9() As PublicStructures.RhoPairs
        Dim rhoPairsRefRowArray10() As PublicStructures.RhoPairs
        ' Partner code taken from the pair being folded in, that is, the side that is not the
        ' locked market at the loop's index. It is rewritten for every pair and read only by the
        ' inner scan that follows it.
        Dim mktCodeSelected As String
        ' Result array. A guard sizes it to one marker slot, or else the chosen Case sizes it from
        ' the first pair list. Nothing else resizes it, and after the sort it refers to the array
        ' SortAltMktArray returned.
        Dim altMkt() As PublicStructures.AlternativeMkt
        ' For a zero-based one-dimensional array this is its length. An empty array gives -1 + 1 =
        ' 0 and takes the first guard.
        Dim numSelMkt As Integer = mktCodesArray.GetUpperBound(0) + 1
        ' Holds the text of whichever limit message is shown. Each guard sets it just before its
        ' MsgBox.
        Dim msg As String
        ' Receives the button the user pressed on a limit message. The box is shown with
        ' vbInformation and no button flag, so OK is the only button offered.
        Dim questionDialog As DialogResult
        ' At least one locked market is needed, because every branch seeds its candidates from
        ' mktCodesArray(0).
        If numSelMkt < 1 Then
            ' Italian user text saying that at least one market must be locked. It is shown only
            ' when GetFixedMktCodes returned no codes.
            msg = "Occorre bloccare almeno 1 mercato"
            ' MsgBox is modal, so the marker array is returned only after the user closes the
            ' message. No pair list has been fetched at this point.
            questionDialog = MsgBox(msg, vbInformation, "")
            ' Both guards return a one-element array whose only set field is AltMktName.
            ' SumOfRhos, the codes and Power stay at their defaults, and no sort runs. Callers
            ' must test AltMktName to tell this marker from a real one-candidate result.
            ReDim altMkt(0)
            ' The two guards set different marker names, so the text of AltMktName shows which
            ' limit was crossed.
            altMkt(0).AltMktName = "meno di 1"
            ' Leaving here skips the pair-list check, every Case branch, the sort and the Power
            ' loop.
            Return altMkt
        ElseIf numSelMkt > 11 Then
            ' The upper limit of 11 matches the eleven pair-list variables and the Case 11 branch.
            ' Raising it needs another variable and another Case; without them no branch would
            ' fill altMkt for the larger count.
            msg = "Non si possono bloccare più di 11 mercati"
            ' Modal like the first message. No pair list is fetched before the user closes it.
            questionDialog = MsgBox(msg, vbInformation, "")
            ' ReDim without Preserve builds a new one-slot array, so every field of the slot holds
            ' its type's default apart from the name set next.
            ReDim altMkt(0)
            altMkt(0).AltMktName = "più di 11"
            Return altMkt
        End If
        ' With no pairs stored for the first locked market there is no candidate.
        If GetRhoPairsFullList(mktCodesArray(0)) Is Nothing Then Return New PublicStructures.AlternativeMkt() {}
        ' Both bounds are assigned only after the Select Case and the sort, from the first and
        ' last elements.
        Dim sumOfRhosAltMktVerySmall, sumOfRhosAltMktVeryBig As Double
        ' Every branch follows one pattern. It loads and sorts the pair list of each locked
        ' market, builds candidates from market 0, then folds in markets 1 to N-1 one list at a
        ' time. Branches differ only in how many lists they fold in, so a change to one branch
        ' must be repeated in all eleven to keep results consistent across counts.
        Select Case numSelMkt
            ' With one locked market there is nothing to fold in. SumOfRhos is just the rho of
            ' that single pair, and RefMktCode is the one locked code.
            Case 1
                ' With one locked market this is the only list fetched. None of the numbered list
                ' variables is touched in this branch.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                ' The first list is sorted before it seeds altMkt, so its order becomes altMkt's
                ' order until SortAltMktArray runs.
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                ' One slot per pair of the only locked market. An empty pair list leaves altMkt
                ' without candidates.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))
                ' ReDim with an upper bound creates that bound plus one slots, so this loop writes
                ' each slot exactly once. A list of 5 pairs has upper bound 4, altMkt gets indexes
                ' 0 to 4, and altMkt(i) is filled from list entry i.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    ' With one locked market SumOfRhos holds a single term. After the sort, the
                    ' candidates are therefore ordered by their rho to that market alone.
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    ' A pair holds the locked market on one side and the candidate on the other,
                    ' and either side may be the locked one. If a pair named the locked market on
                    ' both sides, the Else branch would return the locked market itself as the
                    ' candidate.
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        ' The test looks only at Mkt1. If neither side equals the locked code,
                        ' Mkt1 is taken as the candidate: for a pair (A, B) in the list of X, the
                        ' candidate is A.
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        ' Reached only when Mkt1 equals the locked code, so Mkt2 is taken whatever
                        ' it holds.
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    ' RefMktCode starts with the first locked code. In the multi-market branches
                    ' the fold loops append to it, so it must be set before they run.
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    ' AltMktName must be filled before the following lines. Currency, area and
                    ' expected return are looked up by this name, while asset class is looked up
                    ' by code. Those three fields therefore depend on what GetMktName returns for
                    ' the code, but AltAssetClass does not.
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    ' These lookups take only the name, not the code. Two candidates that end up
                    ' with the same AltMktName are therefore looked up with the same arguments.
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    ' GetMktClass is passed AltMktName, just like the currency, area and return
                    ' lookups. All four descriptive fields therefore follow what GetMktName
                    ' returned for the code.
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    ' ExpRet9m is scaled linearly to twelve months, not compounded. A nine-month
                    ' figure of 6 becomes 6 / 9 * 12 = 8, and -3 becomes -4. The lookup uses the
                    ' market name, so AltMktName must already be set.
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
            ' Two locked markets: candidates come from the first list, then the second list adds
            ' its rho to each candidate it also contains.
            Case 2
                ' Each multi-market branch starts by fetching the first list, the same one the
                ' check before the Select Case looked at.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                ' Only the array that SortRhoAray returns is read afterwards. The branch therefore
                ' works whether SortRhoAray reorders its argument or builds a new array.
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                ' Every list is fetched and sorted before altMkt exists. Fetch order does not
                ' affect any sum.
                rhoPairsRefRowArray1 = GetRhoPairsFullList(mktCodesArray(1))
                ' Sorted list of locked market 1. Its entries are read only by the fold loop after
                ' the seed pass.
                rhoPairsRefRowArray1 = SortRhoAray(rhoPairsRefRowArray1)
                ' The candidate set is fixed here from the first locked market's pairs alone, with
                ' one slot per pair in that list. Later lists can only add to these slots. A
                ' market that appears only in another locked market's list never becomes a
                ' candidate, and the array is never grown afterwards.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))
                ' Seed pass, the same in shape as the single-market one. Each slot gets its first
                ' rho, its partner code, the first RefMktCode and its looked-up details before any
                ' fold reads or changes it.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    ' ReDim leaves SumOfRhos at zero. This assignment supplies the first term, and
                    ' each fold loop below adds one more term at most per candidate code.
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    ' Side selection against the first locked code. This decides which market each
                    ' slot stands for, and that code is what every later fold matches on.
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    ' Set once here. The fold below only appends to it, so a slot whose code the
                    ' second list never names keeps just the first locked code.
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    ' The name is read through the code chosen two steps above. Swapping Mkt1 and
                    ' Mkt2 in the side test would give the locked market's name to every slot.
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    ' In VB the / operator always yields a floating-point result, so even an
                    ' integer nine-month value is not truncated. A value of 5 gives 5 / 9 * 12,
                    ' about 6.667. Dividing first and then multiplying matches multiplying first,
                    ' up to rounding.
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
                ' The order of this list does not change the result, because each entry is matched
                ' to its candidate by code. Only the first list's order reaches altMkt, and
                ' SortAltMktArray reorders that afterwards.
                For i = 0 To rhoPairsRefRowArray1.GetUpperBound(0)
                    ' Side selection is the same as for the first list, but against this list's
                    ' own locked code, so the matching code is the partner market.
                    If rhoPairsRefRowArray1(i).Mkt1 <> mktCodesArray(1) Then
                        ' Taken whenever Mkt1 is not locked market 1, including a pair where
                        ' neither side is that market.
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt1
                    Else
                        ' Mkt1 is locked market 1 here, so the partner is Mkt2.
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt2
                    End If
                    ' A partner code that no slot holds adds nothing and leaves no trace in the
                    ' result. This includes the first locked market itself when it appears as a
                    ' partner in this list.
                    For j = 0 To altMkt.GetUpperBound(0)
                        ' The scan does not stop at the first match. If altMkt holds the same code
                        ' twice, each copy receives this rho and this suffix. Each extra locked
                        ' market costs the length of its list times the number of candidates in
                        ' comparisons.
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            ' If the same code is locked twice, for instance mktCodesArray holds X
                            ' and X, this fold reads the same pairs as the seed pass. Each
                            ' candidate then gets its rho twice, so 0.30 becomes 0.60, and its
                            ' RefMktCode becomes X-X.
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray1(i).Rho
                            ' RefMktCode records which locked markets actually contributed a rho,
                            ' joined by "-". Example with locked codes X and Y: a candidate found
                            ' in both lists ends as "X-Y", with SumOfRhos = rho(X) + rho(Y), for
                            ' instance 0.40 + (-0.15) = 0.25. A candidate missing from Y's list
                            ' stays "X" and keeps only rho(X), so sums of candidates with
                            ' different RefMktCode lengths hold different numbers of terms.
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(1)
                        End If
                    Next
                Next
            ' Three locked markets: same as two, with a third fold. A candidate found in all three
            ' lists ends with a RefMktCode of three codes and a sum of three rhos. One found only
            ' in the first and third ends with two of each.
            Case 3
                ' As with two markets, the first list is fetched again even though the guard
                ' before the Select Case already fetched it for the same code.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                ' List of locked market 1. It is used by the first of the two folds.
                rhoPairsRefRowArray1 = GetRhoPairsFullList(mktCodesArray(1))
                rhoPairsRefRowArray1 = SortRhoAray(rhoPairsRefRowArray1)
                ' List of locked market 2. It is used by the second fold, which starts only after
                ' the first fold has gone through every pair.
                rhoPairsRefRowArray2 = GetRhoPairsFullList(mktCodesArray(2))
                rhoPairsRefRowArray2 = SortRhoAray(rhoPairsRefRowArray2)
                ' As with two markets, only the first locked market's list sets the size and
                ' content of altMkt.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))

                ' Nothing in the seed pass takes the locked markets out of the candidates. If the
                ' first list pairs locked code X with locked code Y, Y gets a slot like any other
                ' market. Y's own list names Y as partner only in a pair with Y on both sides, so
                ' otherwise it adds no term to that slot.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
                ' First fold, for locked market 1. Partners are matched against slot codes only,
                ' never against names.
                For i = 0 To rhoPairsRefRowArray1.GetUpperBound(0)
                    ' The list variable and both mktCodesArray indexes in a fold must all refer to
                    ' the same locked market. A copied fold that changes only some of them would
                    ' add one market's rho and label it with another market's code.
                    If rhoPairsRefRowArray1(i).Mkt1 <> mktCodesArray(1) Then
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        ' Codes are compared with VB's string operators, so matching follows the
                        ' project's Option Compare setting. Under the default binary comparison,
                        ' codes that differ only in letter case do not match.
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray1(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(1)
                        End If
                    Next
                Next
                ' The third list's rhos go only to candidates already seeded from the first list.
                ' Its other entries are dropped.
                For i = 0 To rhoPairsRefRowArray2.GetUpperBound(0)
                    ' Side selection against mktCodesArray(2), the third and last locked code in
                    ' this branch.
                    If rhoPairsRefRowArray2(i).Mkt1 <> mktCodesArray(2) Then
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            ' Worked case with locked codes X, Y and Z: a candidate with rho 0.50
                            ' to X, no pair in Y's list and rho -0.20 to Z ends with 0.50 +
                            ' (-0.20) = 0.30 and RefMktCode X-Z.
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray2(i).Rho
                            ' If list 2 names the same partner in two pairs, that slot gets two
                            ' rhos from this list and two copies of the suffix.
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(2)
                        End If
                    Next
                Next
            ' Four locked markets: one seed pass from the first list and three folds, in the order
            ' of mktCodesArray.
            Case 4
                ' Four lists are fetched here, for indexes 0 to 3, the only indexes that exist
                ' when four markets are locked.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                rhoPairsRefRowArray1 = GetRhoPairsFullList(mktCodesArray(1))
                rhoPairsRefRowArray1 = SortRhoAray(rhoPairsRefRowArray1)
                rhoPairsRefRowArray2 = GetRhoPairsFullList(mktCodesArray(2))
                rhoPairsRefRowArray2 = SortRhoAray(rhoPairsRefRowArray2)
                rhoPairsRefRowArray3 = GetRhoPairsFullList(mktCodesArray(3))
                rhoPairsRefRowArray3 = SortRhoAray(rhoPairsRefRowArray3)
                ' Candidate slots come from the first list only. The three fold loops below never
                ' add slots.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))

                ' altMkt(i) is tied to list entry i only during this pass. After it, the folds
                ' reach slots by code, and the final loop reaches them by sorted position.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
                ' Fold for locked market 1. Example with locked codes A, B, C and D: a candidate
                ' whose partner appears in the lists of A, C and D but not of B ends with
                ' RefMktCode A-C-D.
                For i = 0 To rhoPairsRefRowArray1.GetUpperBound(0)
                    If rhoPairsRefRowArray1(i).Mkt1 <> mktCodesArray(1) Then
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray1(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(1)
                        End If
                    Next
                Next
                ' Fold for locked market 2. It adds to the sums left by the seed pass and the fold
                ' before it.
                For i = 0 To rhoPairsRefRowArray2.GetUpperBound(0)
                    If rhoPairsRefRowArray2(i).Mkt1 <> mktCodesArray(2) Then
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray2(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(2)
                        End If
                    Next
                Next
                ' The suffix order in RefMktCode follows the fold order, so the codes appear in
                ' the same order as in mktCodesArray.
                For i = 0 To rhoPairsRefRowArray3.GetUpperBound(0)
                    ' Side selection against mktCodesArray(3), the fourth and last locked code.
                    If rhoPairsRefRowArray3(i).Mkt1 <> mktCodesArray(3) Then
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            ' After this fold ends, the sums are final for four markets. No other
                            ' statement in the branch writes SumOfRhos.
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray3(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(3)
                        End If
                    Next
                Next
            ' Five locked markets: one seed pass and four folds. A candidate matched everywhere
            ' carries five rhos and a RefMktCode of five codes with four dashes.
            Case 5
                ' Five lists, for indexes 0 to 4, are fetched in turn. Each one is sorted before
                ' the next is fetched.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                rhoPairsRefRowArray1 = GetRhoPairsFullList(mktCodesArray(1))
                rhoPairsRefRowArray1 = SortRhoAray(rhoPairsRefRowArray1)
                rhoPairsRefRowArray2 = GetRhoPairsFullList(mktCodesArray(2))
                rhoPairsRefRowArray2 = SortRhoAray(rhoPairsRefRowArray2)
                rhoPairsRefRowArray3 = GetRhoPairsFullList(mktCodesArray(3))
                rhoPairsRefRowArray3 = SortRhoAray(rhoPairsRefRowArray3)
                ' List of mktCodesArray(4), the highest index that exists when five markets are
                ' locked.
                rhoPairsRefRowArray4 = GetRhoPairsFullList(mktCodesArray(4))
                rhoPairsRefRowArray4 = SortRhoAray(rhoPairsRefRowArray4)
                ' Sizing still follows the first list alone, regardless of how many markets are
                ' locked.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))

                ' Candidates keep the order of the sorted first list until SortAltMktArray runs.
                ' If two candidates end with equal sums, their final order is whatever that sort
                ' gives them.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
                ' Fold for locked market 1. It begins from the sums written by the seed pass, one
                ' rho per slot.
                For i = 0 To rhoPairsRefRowArray1.GetUpperBound(0)
                    If rhoPairsRefRowArray1(i).Mkt1 <> mktCodesArray(1) Then
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray1(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(1)
                        End If
                    Next
                Next
                ' Fold for locked market 2.
                For i = 0 To rhoPairsRefRowArray2.GetUpperBound(0)
                    If rhoPairsRefRowArray2(i).Mkt1 <> mktCodesArray(2) Then
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray2(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(2)
                        End If
                    Next
                Next
                ' Fold for locked market 3.
                For i = 0 To rhoPairsRefRowArray3.GetUpperBound(0)
                    If rhoPairsRefRowArray3(i).Mkt1 <> mktCodesArray(3) Then
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray3(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(3)
                        End If
                    Next
                Next
                ' Final fold for five markets, for mktCodesArray(4).
                For i = 0 To rhoPairsRefRowArray4.GetUpperBound(0)
                    If rhoPairsRefRowArray4(i).Mkt1 <> mktCodesArray(4) Then
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            ' Worked case: a candidate matched in all five lists with rhos 0.2,
                            ' 0.1, -0.3, 0.4 and 0.0 ends with 0.2 + 0.1 - 0.3 + 0.4 + 0.0 = 0.4.
                            ' Its RefMktCode still gains a suffix for the 0.0 term, because a
                            ' match is decided by code and not by value.
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray4(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(4)
                        End If
                    Next
                Next
            ' Six locked markets: one seed pass and five folds. Each added list multiplies the
            ' scan work by the number of candidates.
            Case 6
                ' Six lists, for indexes 0 to 5, are fetched and sorted before the seed pass.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                rhoPairsRefRowArray1 = GetRhoPairsFullList(mktCodesArray(1))
                rhoPairsRefRowArray1 = SortRhoAray(rhoPairsRefRowArray1)
                rhoPairsRefRowArray2 = GetRhoPairsFullList(mktCodesArray(2))
                rhoPairsRefRowArray2 = SortRhoAray(rhoPairsRefRowArray2)
                rhoPairsRefRowArray3 = GetRhoPairsFullList(mktCodesArray(3))
                rhoPairsRefRowArray3 = SortRhoAray(rhoPairsRefRowArray3)
                rhoPairsRefRowArray4 = GetRhoPairsFullList(mktCodesArray(4))
                rhoPairsRefRowArray4 = SortRhoAray(rhoPairsRefRowArray4)
                ' List of mktCodesArray(5), the last locked market for this count.
                rhoPairsRefRowArray5 = GetRhoPairsFullList(mktCodesArray(5))
                rhoPairsRefRowArray5 = SortRhoAray(rhoPairsRefRowArray5)
                ' Candidate slots again come only from the first locked market's pairs.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))
                ' Cost example: with 40 candidates and lists of 40 pairs each, the five folds
                ' below make 5 × 40 × 40 = 8,000 code comparisons. The seed pass adds five lookups
                ' per candidate, through GetMktName, GetMktCrncy, GetMktArea, GetMktClass and
                ' GetMktExpRetVol.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
                ' Fold for locked market 1.
                For i = 0 To rhoPairsRefRowArray1.GetUpperBound(0)
                    If rhoPairsRefRowArray1(i).Mkt1 <> mktCodesArray(1) Then
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray1(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(1)
                        End If
                    Next
                Next
                ' Fold for locked market 2.
                For i = 0 To rhoPairsRefRowArray2.GetUpperBound(0)
                    If rhoPairsRefRowArray2(i).Mkt1 <> mktCodesArray(2) Then
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray2(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(2)
                        End If
                    Next
                Next
                ' Fold for locked market 3.
                For i = 0 To rhoPairsRefRowArray3.GetUpperBound(0)
                    If rhoPairsRefRowArray3(i).Mkt1 <> mktCodesArray(3) Then
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray3(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(3)
                        End If
                    Next
                Next
                ' Fold for locked market 4.
                For i = 0 To rhoPairsRefRowArray4.GetUpperBound(0)
                    If rhoPairsRefRowArray4(i).Mkt1 <> mktCodesArray(4) Then
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray4(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(4)
                        End If
                    Next
                Next
                ' Last fold for six markets, for mktCodesArray(5).
                For i = 0 To rhoPairsRefRowArray5.GetUpperBound(0)
                    If rhoPairsRefRowArray5(i).Mkt1 <> mktCodesArray(5) Then
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            ' A slot matched by all six lists ends with six rhos. A slot matched
                            ' only by the seed pass keeps one, yet both are ranked on the same
                            ' scale by the sort.
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray5(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(5)
                        End If
                    Next
                Next
            ' Seven locked markets: one seed pass and six folds, same pattern as the smaller
            ' counts.
            Case 7
                ' Seven lists, for indexes 0 to 6, are fetched and sorted.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                rhoPairsRefRowArray1 = GetRhoPairsFullList(mktCodesArray(1))
                rhoPairsRefRowArray1 = SortRhoAray(rhoPairsRefRowArray1)
                rhoPairsRefRowArray2 = GetRhoPairsFullList(mktCodesArray(2))
                rhoPairsRefRowArray2 = SortRhoAray(rhoPairsRefRowArray2)
                rhoPairsRefRowArray3 = GetRhoPairsFullList(mktCodesArray(3))
                rhoPairsRefRowArray3 = SortRhoAray(rhoPairsRefRowArray3)
                rhoPairsRefRowArray4 = GetRhoPairsFullList(mktCodesArray(4))
                rhoPairsRefRowArray4 = SortRhoAray(rhoPairsRefRowArray4)
                rhoPairsRefRowArray5 = GetRhoPairsFullList(mktCodesArray(5))
                rhoPairsRefRowArray5 = SortRhoAray(rhoPairsRefRowArray5)
                ' List of mktCodesArray(6), the highest index for this count.
                rhoPairsRefRowArray6 = GetRhoPairsFullList(mktCodesArray(6))
                rhoPairsRefRowArray6 = SortRhoAray(rhoPairsRefRowArray6)
                ' As in every branch, this array is the whole candidate set. Later lists only add
                ' rhos and suffixes.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))
                ' Seed pass for seven markets. It is the same as in the smaller counts, so the
                ' candidate set does not grow with the number of locked markets.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
                ' Fold for locked market 1.
                For i = 0 To rhoPairsRefRowArray1.GetUpperBound(0)
                    If rhoPairsRefRowArray1(i).Mkt1 <> mktCodesArray(1) Then
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray1(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(1)
                        End If
                    Next
                Next
                ' Fold for locked market 2.
                For i = 0 To rhoPairsRefRowArray2.GetUpperBound(0)
                    If rhoPairsRefRowArray2(i).Mkt1 <> mktCodesArray(2) Then
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray2(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(2)
                        End If
                    Next
                Next
                ' Fold for locked market 3.
                For i = 0 To rhoPairsRefRowArray3.GetUpperBound(0)
                    If rhoPairsRefRowArray3(i).Mkt1 <> mktCodesArray(3) Then
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray3(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(3)
                        End If
                    Next
                Next
                ' Fold for locked market 4.
                For i = 0 To rhoPairsRefRowArray4.GetUpperBound(0)
                    If rhoPairsRefRowArray4(i).Mkt1 <> mktCodesArray(4) Then
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray4(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(4)
                        End If
                    Next
                Next
                ' Fold for locked market 5.
                For i = 0 To rhoPairsRefRowArray5.GetUpperBound(0)
                    If rhoPairsRefRowArray5(i).Mkt1 <> mktCodesArray(5) Then
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray5(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(5)
                        End If
                    Next
                Next
                ' Last fold for seven markets, for mktCodesArray(6).
                For i = 0 To rhoPairsRefRowArray6.GetUpperBound(0)
                    If rhoPairsRefRowArray6(i).Mkt1 <> mktCodesArray(6) Then
                        mktCodeSelected = rhoPairsRefRowArray6(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray6(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray6(i).Rho
                            ' After this append, a fully matched slot's RefMktCode lists all seven
                            ' codes in mktCodesArray order, joined by six dashes.
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(6)
                        End If
                    Next
                Next
            ' Eight locked markets: one seed pass and seven folds.
            Case 8
                ' Eight lists, for indexes 0 to 7, are fetched and sorted.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                rhoPairsRefRowArray1 = GetRhoPairsFullList(mktCodesArray(1))
                rhoPairsRefRowArray1 = SortRhoAray(rhoPairsRefRowArray1)
                rhoPairsRefRowArray2 = GetRhoPairsFullList(mktCodesArray(2))
                rhoPairsRefRowArray2 = SortRhoAray(rhoPairsRefRowArray2)
                rhoPairsRefRowArray3 = GetRhoPairsFullList(mktCodesArray(3))
                rhoPairsRefRowArray3 = SortRhoAray(rhoPairsRefRowArray3)
                rhoPairsRefRowArray4 = GetRhoPairsFullList(mktCodesArray(4))
                rhoPairsRefRowArray4 = SortRhoAray(rhoPairsRefRowArray4)
                rhoPairsRefRowArray5 = GetRhoPairsFullList(mktCodesArray(5))
                rhoPairsRefRowArray5 = SortRhoAray(rhoPairsRefRowArray5)
                rhoPairsRefRowArray6 = GetRhoPairsFullList(mktCodesArray(6))
                rhoPairsRefRowArray6 = SortRhoAray(rhoPairsRefRowArray6)
                ' List of mktCodesArray(7), the highest index for this count.
                rhoPairsRefRowArray7 = GetRhoPairsFullList(mktCodesArray(7))
                rhoPairsRefRowArray7 = SortRhoAray(rhoPairsRefRowArray7)
                ' Candidate slots come from the first list alone.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))
                ' Seed pass for eight markets. Only this pass calls the lookups, so the folds
                ' never change name, currency, area, class or return.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
                ' Fold for locked market 1.
                For i = 0 To rhoPairsRefRowArray1.GetUpperBound(0)
                    If rhoPairsRefRowArray1(i).Mkt1 <> mktCodesArray(1) Then
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray1(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(1)
                        End If
                    Next
                Next
                ' Fold for locked market 2.
                For i = 0 To rhoPairsRefRowArray2.GetUpperBound(0)
                    If rhoPairsRefRowArray2(i).Mkt1 <> mktCodesArray(2) Then
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray2(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(2)
                        End If
                    Next
                Next
                ' Fold for locked market 3.
                For i = 0 To rhoPairsRefRowArray3.GetUpperBound(0)
                    If rhoPairsRefRowArray3(i).Mkt1 <> mktCodesArray(3) Then
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray3(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(3)
                        End If
                    Next
                Next
                ' Fold for locked market 4.
                For i = 0 To rhoPairsRefRowArray4.GetUpperBound(0)
                    If rhoPairsRefRowArray4(i).Mkt1 <> mktCodesArray(4) Then
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray4(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(4)
                        End If
                    Next
                Next
                ' Fold for locked market 5.
                For i = 0 To rhoPairsRefRowArray5.GetUpperBound(0)
                    If rhoPairsRefRowArray5(i).Mkt1 <> mktCodesArray(5) Then
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray5(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(5)
                        End If
                    Next
                Next
                ' Fold for locked market 6.
                For i = 0 To rhoPairsRefRowArray6.GetUpperBound(0)
                    If rhoPairsRefRowArray6(i).Mkt1 <> mktCodesArray(6) Then
                        mktCodeSelected = rhoPairsRefRowArray6(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray6(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray6(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(6)
                        End If
                    Next
                Next
                ' Last fold for eight markets, for mktCodesArray(7).
                For i = 0 To rhoPairsRefRowArray7.GetUpperBound(0)
                    If rhoPairsRefRowArray7(i).Mkt1 <> mktCodesArray(7) Then
                        mktCodeSelected = rhoPairsRefRowArray7(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray7(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray7(i).Rho
                            ' A candidate missing from every list but the first ends this branch
                            ' with its seed rho alone and RefMktCode equal to mktCodesArray(0).
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(7)
                        End If
                    Next
                Next
            ' Nine locked markets: one seed pass and eight folds.
            Case 9
                ' Nine lists, for indexes 0 to 8, are fetched and sorted.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                rhoPairsRefRowArray1 = GetRhoPairsFullList(mktCodesArray(1))
                rhoPairsRefRowArray1 = SortRhoAray(rhoPairsRefRowArray1)
                rhoPairsRefRowArray2 = GetRhoPairsFullList(mktCodesArray(2))
                rhoPairsRefRowArray2 = SortRhoAray(rhoPairsRefRowArray2)
                rhoPairsRefRowArray3 = GetRhoPairsFullList(mktCodesArray(3))
                rhoPairsRefRowArray3 = SortRhoAray(rhoPairsRefRowArray3)
                rhoPairsRefRowArray4 = GetRhoPairsFullList(mktCodesArray(4))
                rhoPairsRefRowArray4 = SortRhoAray(rhoPairsRefRowArray4)
                rhoPairsRefRowArray5 = GetRhoPairsFullList(mktCodesArray(5))
                rhoPairsRefRowArray5 = SortRhoAray(rhoPairsRefRowArray5)
                rhoPairsRefRowArray6 = GetRhoPairsFullList(mktCodesArray(6))
                rhoPairsRefRowArray6 = SortRhoAray(rhoPairsRefRowArray6)
                rhoPairsRefRowArray7 = GetRhoPairsFullList(mktCodesArray(7))
                rhoPairsRefRowArray7 = SortRhoAray(rhoPairsRefRowArray7)
                ' List of mktCodesArray(8), the highest index for this count.
                rhoPairsRefRowArray8 = GetRhoPairsFullList(mktCodesArray(8))
                rhoPairsRefRowArray8 = SortRhoAray(rhoPairsRefRowArray8)
                ' Candidate slots come from the first list alone.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))
                ' Seed pass for nine markets, filled from the first list exactly as in the other
                ' branches.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
                ' Fold for locked market 1.
                For i = 0 To rhoPairsRefRowArray1.GetUpperBound(0)
                    If rhoPairsRefRowArray1(i).Mkt1 <> mktCodesArray(1) Then
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray1(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(1)
                        End If
                    Next
                Next
                ' Fold for locked market 2.
                For i = 0 To rhoPairsRefRowArray2.GetUpperBound(0)
                    If rhoPairsRefRowArray2(i).Mkt1 <> mktCodesArray(2) Then
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray2(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(2)
                        End If
                    Next
                Next
                ' Fold for locked market 3.
                For i = 0 To rhoPairsRefRowArray3.GetUpperBound(0)
                    If rhoPairsRefRowArray3(i).Mkt1 <> mktCodesArray(3) Then
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray3(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(3)
                        End If
                    Next
                Next
                ' Fold for locked market 4.
                For i = 0 To rhoPairsRefRowArray4.GetUpperBound(0)
                    If rhoPairsRefRowArray4(i).Mkt1 <> mktCodesArray(4) Then
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray4(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(4)
                        End If
                    Next
                Next
                ' Fold for locked market 5.
                For i = 0 To rhoPairsRefRowArray5.GetUpperBound(0)
                    If rhoPairsRefRowArray5(i).Mkt1 <> mktCodesArray(5) Then
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray5(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(5)
                        End If
                    Next
                Next
                ' Fold for locked market 6.
                For i = 0 To rhoPairsRefRowArray6.GetUpperBound(0)
                    If rhoPairsRefRowArray6(i).Mkt1 <> mktCodesArray(6) Then
                        mktCodeSelected = rhoPairsRefRowArray6(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray6(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray6(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(6)
                        End If
                    Next
                Next
                ' Fold for locked market 7.
                For i = 0 To rhoPairsRefRowArray7.GetUpperBound(0)
                    If rhoPairsRefRowArray7(i).Mkt1 <> mktCodesArray(7) Then
                        mktCodeSelected = rhoPairsRefRowArray7(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray7(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray7(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(7)
                        End If
                    Next
                Next
                ' Last fold for nine markets, for mktCodesArray(8).
                For i = 0 To rhoPairsRefRowArray8.GetUpperBound(0)
                    If rhoPairsRefRowArray8(i).Mkt1 <> mktCodesArray(8) Then
                        mktCodeSelected = rhoPairsRefRowArray8(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray8(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray8(i).Rho
                            ' With nine locked codes a fully matched RefMktCode holds nine codes
                            ' and eight dashes. Its length therefore grows with both the count and
                            ' the length of each code.
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(8)
                        End If
                    Next
                Next
            ' Ten locked markets: one seed pass and nine folds.
            Case 10
                ' Ten lists, for indexes 0 to 9, are fetched and sorted.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                rhoPairsRefRowArray1 = GetRhoPairsFullList(mktCodesArray(1))
                rhoPairsRefRowArray1 = SortRhoAray(rhoPairsRefRowArray1)
                rhoPairsRefRowArray2 = GetRhoPairsFullList(mktCodesArray(2))
                rhoPairsRefRowArray2 = SortRhoAray(rhoPairsRefRowArray2)
                rhoPairsRefRowArray3 = GetRhoPairsFullList(mktCodesArray(3))
                rhoPairsRefRowArray3 = SortRhoAray(rhoPairsRefRowArray3)
                rhoPairsRefRowArray4 = GetRhoPairsFullList(mktCodesArray(4))
                rhoPairsRefRowArray4 = SortRhoAray(rhoPairsRefRowArray4)
                rhoPairsRefRowArray5 = GetRhoPairsFullList(mktCodesArray(5))
                rhoPairsRefRowArray5 = SortRhoAray(rhoPairsRefRowArray5)
                rhoPairsRefRowArray6 = GetRhoPairsFullList(mktCodesArray(6))
                rhoPairsRefRowArray6 = SortRhoAray(rhoPairsRefRowArray6)
                rhoPairsRefRowArray7 = GetRhoPairsFullList(mktCodesArray(7))
                rhoPairsRefRowArray7 = SortRhoAray(rhoPairsRefRowArray7)
                rhoPairsRefRowArray8 = GetRhoPairsFullList(mktCodesArray(8))
                rhoPairsRefRowArray8 = SortRhoAray(rhoPairsRefRowArray8)
                ' List of mktCodesArray(9), the highest index for this count.
                rhoPairsRefRowArray9 = GetRhoPairsFullList(mktCodesArray(9))
                rhoPairsRefRowArray9 = SortRhoAray(rhoPairsRefRowArray9)
                ' Candidate slots come from the first list alone.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))
                ' Seed pass for ten markets. As everywhere else, a first list with P pairs gives
                ' exactly P slots.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
                ' Fold for locked market 1.
                For i = 0 To rhoPairsRefRowArray1.GetUpperBound(0)
                    If rhoPairsRefRowArray1(i).Mkt1 <> mktCodesArray(1) Then
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray1(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(1)
                        End If
                    Next
                Next
                ' Fold for locked market 2.
                For i = 0 To rhoPairsRefRowArray2.GetUpperBound(0)
                    If rhoPairsRefRowArray2(i).Mkt1 <> mktCodesArray(2) Then
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray2(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(2)
                        End If
                    Next
                Next
                ' Fold for locked market 3.
                For i = 0 To rhoPairsRefRowArray3.GetUpperBound(0)
                    If rhoPairsRefRowArray3(i).Mkt1 <> mktCodesArray(3) Then
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray3(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(3)
                        End If
                    Next
                Next
                ' Fold for locked market 4.
                For i = 0 To rhoPairsRefRowArray4.GetUpperBound(0)
                    If rhoPairsRefRowArray4(i).Mkt1 <> mktCodesArray(4) Then
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray4(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(4)
                        End If
                    Next
                Next
                ' Fold for locked market 5.
                For i = 0 To rhoPairsRefRowArray5.GetUpperBound(0)
                    If rhoPairsRefRowArray5(i).Mkt1 <> mktCodesArray(5) Then
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray5(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(5)
                        End If
                    Next
                Next
                ' Fold for locked market 6.
                For i = 0 To rhoPairsRefRowArray6.GetUpperBound(0)
                    If rhoPairsRefRowArray6(i).Mkt1 <> mktCodesArray(6) Then
                        mktCodeSelected = rhoPairsRefRowArray6(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray6(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray6(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(6)
                        End If
                    Next
                Next
                ' Fold for locked market 7.
                For i = 0 To rhoPairsRefRowArray7.GetUpperBound(0)
                    If rhoPairsRefRowArray7(i).Mkt1 <> mktCodesArray(7) Then
                        mktCodeSelected = rhoPairsRefRowArray7(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray7(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray7(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(7)
                        End If
                    Next
                Next
                ' Fold for locked market 8.
                For i = 0 To rhoPairsRefRowArray8.GetUpperBound(0)
                    If rhoPairsRefRowArray8(i).Mkt1 <> mktCodesArray(8) Then
                        mktCodeSelected = rhoPairsRefRowArray8(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray8(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray8(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(8)
                        End If
                    Next
                Next
                ' Last fold for ten markets, for mktCodesArray(9).
                For i = 0 To rhoPairsRefRowArray9.GetUpperBound(0)
                    If rhoPairsRefRowArray9(i).Mkt1 <> mktCodesArray(9) Then
                        mktCodeSelected = rhoPairsRefRowArray9(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray9(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray9(i).Rho
                            ' This is the final SumOfRhos write for ten markets. The values are
                            ' next read by SortAltMktArray.
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(9)
                        End If
                    Next
                Next
            ' Eleven locked markets, the largest count accepted. It uses every pair-list variable
            ' declared above.
            Case 11
                ' Eleven lists, for indexes 0 to 10, are fetched and sorted. This is the most that
                ' any run fetches.
                rhoPairsRefRowArray = GetRhoPairsFullList(mktCodesArray(0))
                rhoPairsRefRowArray = SortRhoAray(rhoPairsRefRowArray)
                rhoPairsRefRowArray1 = GetRhoPairsFullList(mktCodesArray(1))
                rhoPairsRefRowArray1 = SortRhoAray(rhoPairsRefRowArray1)
                rhoPairsRefRowArray2 = GetRhoPairsFullList(mktCodesArray(2))
                rhoPairsRefRowArray2 = SortRhoAray(rhoPairsRefRowArray2)
                rhoPairsRefRowArray3 = GetRhoPairsFullList(mktCodesArray(3))
                rhoPairsRefRowArray3 = SortRhoAray(rhoPairsRefRowArray3)
                rhoPairsRefRowArray4 = GetRhoPairsFullList(mktCodesArray(4))
                rhoPairsRefRowArray4 = SortRhoAray(rhoPairsRefRowArray4)
                rhoPairsRefRowArray5 = GetRhoPairsFullList(mktCodesArray(5))
                rhoPairsRefRowArray5 = SortRhoAray(rhoPairsRefRowArray5)
                rhoPairsRefRowArray6 = GetRhoPairsFullList(mktCodesArray(6))
                rhoPairsRefRowArray6 = SortRhoAray(rhoPairsRefRowArray6)
                rhoPairsRefRowArray7 = GetRhoPairsFullList(mktCodesArray(7))
                rhoPairsRefRowArray7 = SortRhoAray(rhoPairsRefRowArray7)
                rhoPairsRefRowArray8 = GetRhoPairsFullList(mktCodesArray(8))
                rhoPairsRefRowArray8 = SortRhoAray(rhoPairsRefRowArray8)
                rhoPairsRefRowArray9 = GetRhoPairsFullList(mktCodesArray(9))
                rhoPairsRefRowArray9 = SortRhoAray(rhoPairsRefRowArray9)
                ' List of mktCodesArray(10), the last locked market the method accepts.
                rhoPairsRefRowArray10 = GetRhoPairsFullList(mktCodesArray(10))
                rhoPairsRefRowArray10 = SortRhoAray(rhoPairsRefRowArray10)
                ' Candidate slots come from the first list alone.
                ReDim altMkt(rhoPairsRefRowArray.GetUpperBound(0))
                ' Seed pass for eleven markets. Its slot count still depends only on the first
                ' list, not on the ten lists folded in after it.
                For i = 0 To rhoPairsRefRowArray.GetUpperBound(0)
                    altMkt(i).SumOfRhos = rhoPairsRefRowArray(i).Rho
                    If rhoPairsRefRowArray(i).Mkt1 <> mktCodesArray(0) Then
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt1
                    Else
                        altMkt(i).AltMktCode = rhoPairsRefRowArray(i).Mkt2
                    End If
                    altMkt(i).RefMktCode = mktCodesArray(0)
                    altMkt(i).AltMktName = GetMktName(altMkt(i).AltMktCode)
                    altMkt(i).AltCrncy = GetMktCrncy(altMkt(i).AltMktName)
                    altMkt(i).AltGeoArea = GetMktArea(altMkt(i).AltMktName)
                    altMkt(i).AltAssetClass = GetMktClass(altMkt(i).AltMktName)
                    altMkt(i).ExpRet12m = (GetMktExpRetVol(altMkt(i).AltMktName, GetSelectedRefReturn).ExpRet9m / 9) * 12
                Next
                ' Fold for locked market 1.
                For i = 0 To rhoPairsRefRowArray1.GetUpperBound(0)
                    If rhoPairsRefRowArray1(i).Mkt1 <> mktCodesArray(1) Then
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray1(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray1(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(1)
                        End If
                    Next
                Next
                ' Fold for locked market 2.
                For i = 0 To rhoPairsRefRowArray2.GetUpperBound(0)
                    If rhoPairsRefRowArray2(i).Mkt1 <> mktCodesArray(2) Then
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray2(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray2(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(2)
                        End If
                    Next
                Next
                ' Fold for locked market 3.
                For i = 0 To rhoPairsRefRowArray3.GetUpperBound(0)
                    If rhoPairsRefRowArray3(i).Mkt1 <> mktCodesArray(3) Then
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray3(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray3(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(3)
                        End If
                    Next
                Next
                ' Fold for locked market 4.
                For i = 0 To rhoPairsRefRowArray4.GetUpperBound(0)
                    If rhoPairsRefRowArray4(i).Mkt1 <> mktCodesArray(4) Then
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray4(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray4(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(4)
                        End If
                    Next
                Next
                ' Fold for locked market 5.
                For i = 0 To rhoPairsRefRowArray5.GetUpperBound(0)
                    If rhoPairsRefRowArray5(i).Mkt1 <> mktCodesArray(5) Then
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray5(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray5(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(5)
                        End If
                    Next
                Next
                ' Fold for locked market 6.
                For i = 0 To rhoPairsRefRowArray6.GetUpperBound(0)
                    If rhoPairsRefRowArray6(i).Mkt1 <> mktCodesArray(6) Then
                        mktCodeSelected = rhoPairsRefRowArray6(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray6(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray6(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(6)
                        End If
                    Next
                Next
                ' Fold for locked market 7.
                For i = 0 To rhoPairsRefRowArray7.GetUpperBound(0)
                    If rhoPairsRefRowArray7(i).Mkt1 <> mktCodesArray(7) Then
                        mktCodeSelected = rhoPairsRefRowArray7(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray7(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray7(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(7)
                        End If
                    Next
                Next
                ' Fold for locked market 8.
                For i = 0 To rhoPairsRefRowArray8.GetUpperBound(0)
                    If rhoPairsRefRowArray8(i).Mkt1 <> mktCodesArray(8) Then
                        mktCodeSelected = rhoPairsRefRowArray8(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray8(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray8(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(8)
                        End If
                    Next
                Next
                ' Fold for locked market 9.
                For i = 0 To rhoPairsRefRowArray9.GetUpperBound(0)
                    If rhoPairsRefRowArray9(i).Mkt1 <> mktCodesArray(9) Then
                        mktCodeSelected = rhoPairsRefRowArray9(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray9(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray9(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(9)
                        End If
                    Next
                Next
                ' Last fold for eleven markets. A candidate matched in every list carries eleven
                ' rhos and a RefMktCode of eleven codes joined by ten dashes.
                For i = 0 To rhoPairsRefRowArray10.GetUpperBound(0)
                    ' Side selection against mktCodesArray(10), the highest index any branch
                    ' reads.
                    If rhoPairsRefRowArray10(i).Mkt1 <> mktCodesArray(10) Then
                        mktCodeSelected = rhoPairsRefRowArray10(i).Mkt1
                    Else
                        mktCodeSelected = rhoPairsRefRowArray10(i).Mkt2
                    End If
                    For j = 0 To altMkt.GetUpperBound(0)
                        If altMkt(j).AltMktCode = mktCodeSelected Then
                            ' This is the last place in the method that adds to SumOfRhos.
                            altMkt(j).SumOfRhos = altMkt(j).SumOfRhos + rhoPairsRefRowArray10(i).Rho
                            altMkt(j).RefMktCode = altMkt(j).RefMktCode & "-" & mktCodesArray(10)
                        End If
                    Next
                Next
        End Select
        ' Sorting runs only after every locked market has added its rho, because the order depends
        ' on the finished sums. The sorted array is taken from the return value, so altMkt is
        ' replaced rather than sorted in place.
        altMkt = SortAltMktArray(altMkt)
        ' The two ends are read as the largest and smallest SumOfRhos, so SortAltMktArray must
        ' leave altMkt in ascending SumOfRhos order. A sort in the other direction would swap the
        ' two bounds handed to DiversificationPower. Reading both ends also needs at least one
        ' candidate, and only the first locked market's pair list can supply candidates.
        sumOfRhosAltMktVeryBig = altMkt(altMkt.GetUpperBound(0)).SumOfRhos
        ' With a single candidate both ends are the same slot, so DiversificationPower receives
        ' three equal values: its own sum as the largest, as the smallest and as the value scored.
        sumOfRhosAltMktVerySmall = altMkt(0).SumOfRhos
        ' Power is written into the sorted array, so altMkt(i) here is the slot at sorted position
        ' i, not the slot seeded from list entry i.
        For i = 0 To altMkt.GetUpperBound(0)
            ' Every candidate is scored against the same two bounds. Power therefore compares
            ' candidates only within this one result, and it changes whenever the candidate set or
            ' any sum changes.
            altMkt(i).Power = DiversificationPower(sumOfRhosAltMktVeryBig, sumOfRhosAltMktVerySmall, altMkt(i).SumOfRhos)
        Next
        ' Only this exit returns arrays whose Power values were computed and whose order comes
        ' from SortAltMktArray. The earlier exits return before the sort and the Power loop.
        Return altMkt
    End Function
End Class
