' Searches a grid of asset weights on a BackgroundWorker thread and builds a table of the best
' portfolio found in each narrow band of expected return. Each asset count from 2 to 12 has its
' own nested loop block. The last asset sweeps its MinWgh–MaxWgh band, each inner asset runs up to
' a bound derived from PesoResiduo, and asset 0 takes what PesoResiduo leaves, capped at its
' MaxWgh. Mixes that pass FullPortfolioValidation are scored by PortfolioFunctions.PortOpt, once
' with all signs at 1 or once per row of a sign table when shorts exist, and dropped into slots
' 0.1 percentage points wide; each slot keeps the mix with the highest return-to-volatility ratio.
' The slots are then flattened into the SaveToFile string table and returned through e.Result. The
' worker reads its inputs from the BackGroundOptim argument and the step text box at the start,
' changes only local arrays, and talks to the form only for progress updates and cancellation
' polling.
Imports System.ComponentModel

Partial Public Class Optimization
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' DoWork handler of BG_Frontiera, so it runs off the UI thread. It expects e.Argument to be a
    ''' BackGroundOptim and, on normal completion, leaves a FromBackGroundOptim in e.Result. A
    ''' cancel request makes it return early with e.Cancel set and no result, and any exception
    ''' thrown here or in the helpers it calls ends the work and reaches the RunWorkerCompleted
    ''' handler through its Error property.
    ''' </summary>
    Private Sub BG_Frontiera_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BG_Frontiera.DoWork

        ' CType throws InvalidCastException when the argument is some other type; a Nothing
        ' argument passes the cast and then fails when the next statement reads ActiveAssets.
        Dim Fnz As BackGroundOptim = CType(e.Argument, BackGroundOptim)
        ' The worker takes its own array of assets, and below its own matrices, so later
        ' replacement of the argument's array elements does not reach the loops; Array.Clone
        ' copies the array itself, not objects its elements may point to.
        Dim BContextAssets As PublicStructures.MarkowAssetClass() = CType(Fnz.ActiveAssets.Clone, PublicStructures.MarkowAssetClass())
        ' The number of short-enabled assets fixes how many sign patterns each accepted weight mix
        ' is scored under: 2 ^ NumOfShorts, so 3 shorts mean 8 PortOpt calls per mix, and 0 means
        ' one call with every sign at 1.
        Dim BContextNumOfShorts As Integer = Fnz.NumOfShorts
        ' Selects which nested block runs. Only counts 2 to 12 have a block, so any other count
        ' leaves every slot empty and returns a table whose cells are all Nothing.
        Dim BContextNumOfAssets As Integer = Fnz.NumOfAssets
        Dim BContextCorrMatr As PublicStructures.RhoPairs(,) = CType(Fnz.CorrMatr.Clone, PublicStructures.RhoPairs(,))
        ' The covariance copy is handed unchanged to every PortOpt call in every block.
        Dim BcontextCovMatr As Double(,) = CType(Fnz.CovMatr.Clone, Double(,))
        ' Text such as "5%" or "5" becomes 0.05: the percent sign is removed, CDbl parses with the
        ' current culture's number format, and the value is divided by 100. The text box is read
        ' once, before any loop; text CDbl cannot parse throws and ends the run.
        Dim BStepSize As Double = CDbl(Replace(TxtStepSize.Text, "%", "")) / 100
        ' Counts PortOpt calls, once per scored mix and sign pattern, and is passed to
        ' UpdateStatusStrip after each call to show progress.
        Dim StepCounter As Double = 0

        ' D2 to D12 are the loop bounds of the nested blocks. Dk holds PesoResiduo's result capped
        ' at the MaxWgh of asset k - 2 and is the upper end of that asset's loop; D2 is asset 0's
        ' weight itself. For example, in the 12-asset block D12 bounds asset 10 and D3 bounds
        ' asset 1.
        Dim D2, D3, D4, D5, D6, D7, D8, D9, D10 As Decimal
        Dim D11, D12 As Decimal

        Dim StartingTime As DateTime = Now
        ' One slot per asset, in the same order as BContextAssets. The loops overwrite only
        ' WghValues and WghSigns in place, so this single array is the mix being built, validated
        ' and scored at every moment.
        Dim CurrentMixPortfolio(BContextNumOfAssets - 1) As PublicStructures.AssetAllocation
        ' Index into MathOptimDim for the current score, recomputed before each use from the
        ' return and MinReturn.
        Dim PosInMatr As Integer

        ' Copies each asset's fixed data into its slot once; code, leverage, expected return and
        ' sigma, class and weight limits do not change later in the run.
        For p As Integer = 0 To BContextNumOfAssets - 1
            CurrentMixPortfolio(p).MktCodes = BContextAssets(p).Code
            CurrentMixPortfolio(p).Leverage = BContextAssets(p).Leverage
            CurrentMixPortfolio(p).ExpRet12m = BContextAssets(p).Return1y
            CurrentMixPortfolio(p).ExpSigma12m = BContextAssets(p).Sigma1y
            CurrentMixPortfolio(p).AssetClass = BContextAssets(p).AssetClass
            CurrentMixPortfolio(p).MinWgh = BContextAssets(p).MinWgh
            CurrentMixPortfolio(p).MaxWgh = BContextAssets(p).MaxWgh
        Next
        ' Signed, leveraged weight of each asset, refreshed before each PortOpt call: weight 0.3,
        ' sign -1 and leverage 2 give -0.6.
        Dim FullReturnVector(BContextNumOfAssets - 1) As Double
        ' Per-asset flag vector for BuildAdjMatrix: 1 for an asset whose ShortEnabled is set, 0
        ' for a long-only one.
        Dim WghSigns(BContextNumOfAssets - 1) As Integer
        For p As Integer = 0 To BContextNumOfAssets - 1
            If BContextAssets(p).ShortEnabled Then WghSigns(p) = 1
            If Not BContextAssets(p).ShortEnabled Then WghSigns(p) = 0
        Next
        ' The sign table is indexed as (pattern, asset). The short branches read rows 0 to 2 ^
        ' NumOfShorts - 1 and copy one row into the WghSigns of every asset before each score.
        Dim ShortAdjFactor(,) As Integer = BuildAdjMatrix(BContextNumOfAssets, BContextNumOfShorts, WghSigns)

        'max e,min rendimento in possisbili in portafogli long only
        'Min e max consentiti
        Dim MinReturn As Double = 10
        ' MinReturn starts at 10 and MaxReturn at -10 (1000% either way as fractions), so the
        ' first ordinary asset return replaces both.
        Dim MaxReturn As Double = -10
        For p As Integer = 0 To BContextNumOfAssets - 1
            ' Both extremes use return times leverage, so an asset with Return1y 0.04 and Leverage
            ' 3 counts as 0.12.
            If MinReturn > BContextAssets(p).Return1y * BContextAssets(p).Leverage Then MinReturn = BContextAssets(p).Return1y * BContextAssets(p).Leverage
            If MaxReturn < BContextAssets(p).Return1y * BContextAssets(p).Leverage Then MaxReturn = BContextAssets(p).Return1y * BContextAssets(p).Leverage
        Next
        ' The extremes are turned into percent and passed through PublicFunctions.RoundDown and
        ' RoundUp; for asset extremes of -0.05 and 0.12 the percents going in are -5 and 12.
        MinReturn = PublicFunctions.RoundDown(MinReturn * 100)
        MaxReturn = PublicFunctions.RoundUp(MaxReturn * 100)
        ' When the lowest return is negative, the top of the range is raised to at least its
        ' magnitude: MinReturn -8 with MaxReturn 5 gives MaxReturn 8, so the range runs from -8 to
        ' 8.
        If MinReturn < 0 Then MaxReturn = Math.Max(MaxReturn, Math.Abs(MinReturn))
        ' Slots are 0.1 percentage points wide. With MinReturn -5 and MaxReturn 12, MatrDIM is (12
        ' + 5) * 10 = 170, and the arrays below run from index 0 to 170, 171 slots in all.
        Dim MatrDIM As Integer = CInt((MaxReturn - MinReturn) * 10)
        ' Slot r collects portfolios whose return rounds to MinReturn + 0.1 * r percent and keeps
        ' only one of them. MarkowOpt is a structure, since its array elements get fields without
        ' New, so every slot starts with zero fields.
        Dim MathOptimDim(MatrDIM) As PublicStructures.MarkowOpt
        For t As Integer = 0 To MatrDIM
            ' -1 marks a slot as empty. Inserts test for exactly -1 and the table writers test for
            ' more than -1.
            MathOptimDim(t).ExpRet12m = -1
        Next

        ' Output table of MatrDIM + 1 rows and 53 columns: column 0 the slot index, then four
        ' columns per asset from column 1 (code, weight, sign, leverage), so 12 assets fill
        ' columns 1 to 48, then return in 49, volatility in 50, ratio in 51 and asset count in 52.
        Dim SaveToFile(MatrDIM, 52) As String
        '---------------------------OptimizationLoop(2 ASSETS)-----------------------------------------------------
        If BContextNumOfAssets = 2 Then
            ''--------------ast1-----------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(1).MinWgh) To CDec(BContextAssets(1).MaxWgh) Step CDec(BStepSize)
                ' The Decimal loop counter adds the step exactly, so a 0 to 1 band at step 0.05
                ' gives 21 values and the last one is exactly 1 and still runs. The sign is reset
                ' to 1 because a short pattern from the previous pass may still be in it.
                CurrentMixPortfolio(1).WghValues = F0i
                CurrentMixPortfolio(1).WghSigns = 1
                ' The second argument is the number of assets already given a weight in this pass,
                ' here 1; the result, capped at asset 0's MaxWgh, is the weight offered to asset
                ' 0.
                D2 = PesoResiduo(CurrentMixPortfolio, 1)
                ' Example: if PesoResiduo gives 0.7 and asset 0 allows at most 0.6, D2 becomes
                ' 0.6, and that mix must still pass the minimum test and FullPortfolioValidation.
                D2 = Math.Min(BContextAssets(0).MaxWgh, D2)
                '-------------
                If D2 >= BContextAssets(0).MinWgh Then
                    ' Asset 0 takes the residual D2 only where it meets asset 0's minimum.
                    CurrentMixPortfolio(0).WghValues = D2
                    CurrentMixPortfolio(0).WghSigns = 1
                    ' FullPortfolioValidation sees the whole mix with every sign at 1 and decides
                    ' whether it is scored at all; rejected mixes do not advance the step counter.
                    If FullPortfolioValidation(CurrentMixPortfolio) Then
                        ' Cancellation is polled only here, once per accepted mix and before
                        ' scoring, so a Cancel request takes effect at the next mix that passes
                        ' validation; returning with e.Cancel set skips the table and e.Result.
                        If BG_Frontiera.CancellationPending = True Then
                            e.Cancel = True
                            Return
                        End If

                        ' Without shorts each accepted mix is scored once, with every sign still
                        ' at 1.
                        If BContextNumOfShorts = 0 Then
                            For r As Integer = 0 To BContextNumOfAssets - 1
                                FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                            Next
                            Dim MathOptim As PublicStructures.MarkowOpt
                            ' PortOpt gets the private covariance copy and the live mix array; its
                            ' MarkowOpt supplies the return, volatility and asset list used below.
                            MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                            ' Returns below the bottom of the range are dropped, which keeps
                            ' PosInMatr from going negative: with MinReturn -5 a return of -0.051
                            ' is skipped, while -0.05 lands in slot 0.
                            If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                ' Worked slot: MinReturn -5 and a return of 0.07342 give
                                ' Round(7.342, 2) = 7.34, then (7.34 + 5) / 0.1 = 123.4, which
                                ' CInt rounds to 123. Each slot therefore takes returns within
                                ' about 0.05 points of its centre.
                                PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                ' The first mix to reach a slot is stored without comparison.
                                If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                    MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                    MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                    ' Cloning gives the slot its own copy of the allocation array.
                                    ' AssetAllocation is a structure, since its array elements get
                                    ' fields without New, so the copy keeps the weights and signs
                                    ' of this moment even though the loops keep reusing one mix
                                    ' array.
                                    MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                Else
                                    ' The slot keeps the higher return over volatility. Example:
                                    ' stored 0.074 / 0.10 = 0.74, new 0.0745 / 0.095 ≈ 0.784, so
                                    ' the new mix replaces it.
                                    Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                    Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                    ' With >= a later mix with an equal ratio replaces the stored
                                    ' one, so on ties the last mix found wins.
                                    If SharpeNew >= SharpeRef Then
                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                    End If
                                End If
                            End If
                            ' Counted whether or not the mix reached a slot.
                            StepCounter += 1
                            ' Control.Invoke runs UpdateStatusStrip on the UI thread and waits for
                            ' it to finish, so the lambda reads StepCounter at its current value;
                            ' each scored mix costs one such round trip.
                            Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                        End If
                        ' With shorts the same weights are scored once per sign pattern, 2 ^
                        ' NumOfShorts times; with 2 shorts that is rows 0 to 3 of ShortAdjFactor.
                        If BContextNumOfShorts > 0 Then
                            ' Both the bound and the counter are Double; the counter takes only
                            ' whole values and serves directly as the row index.
                            For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                For crr As Integer = 0 To BContextNumOfAssets - 1
                                    ' Every asset's sign, including the 1s set above, is
                                    ' overwritten from row StpF0ct, so PortOpt scores exactly that
                                    ' row's pattern; the next outer pass sets the looped assets
                                    ' back to 1 before validating again.
                                    CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                    FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                Next
                                Dim MathOptim As PublicStructures.MarkowOpt
                                MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                ' Bucketing works as in the branch without shorts; each sign
                                ' pattern competes on its own, so two patterns of one mix can land
                                ' in different slots or replace each other in one slot.
                                If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                    PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                    If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                    Else
                                        Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                        Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                        If SharpeNew >= SharpeRef Then
                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                        End If
                                    End If
                                End If
                                ' One step per pattern, so a mix with 3 shorts advances the
                                ' counter by 8.
                                StepCounter += 1
                                Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                            Next
                        End If
                    End If
                End If
            Next

            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' Column 0 holds the slot index, turned into text on assignment; that row stands
                ' for MinReturn + 0.1 * r percent.
                SaveToFile(r, 0) = r
                ' Return and volatility are written for every slot. An empty slot shows -1 and 0,
                ' the zero being the structure's default volatility; numbers become text with the
                ' current culture's format.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                ' Only filled slots get the ratio, the asset count and the asset columns; in empty
                ' rows those cells stay Nothing.
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' Return over volatility, rounded to 4 places: 0.0734 / 0.0912 gives 0.8048.
                    ' The blocks for the other asset counts write this ratio without rounding.
                    SaveToFile(r, 51) = Math.Round(MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m, 4)
                    ' The asset count in column 52 tells how many four-column groups from column 1
                    ' are in use in this row.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    Dim AssetIdx As Integer = 0
                    ' AssetCol takes 1, 5, 9 and so on, up to 1 + 4*(NumOfAssets - 1). For 2 assets
                    ' that is columns 1 to 8. AssetIdx walks AssetList in step with it.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' The asset at AssetIdx 0 fills columns 1 to 4 and the one at AssetIdx 1
                        ' fills columns 5 to 8, in AssetList order as PortOpt returned it.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        ' CStr formats the weight, sign and leverage with the current culture, so
                        ' the decimal separator depends on the machine.
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If

        '--------------------------------------------OPTIMIZATION LOOP (3 ASSETS)------------------------------------------------------
        '=============================================================================================================================
        If BContextNumOfAssets = 3 Then
            ' Three assets: asset 2 is outermost over its full band, asset 1 runs up to D3, and
            ' asset 0 takes D2. With bands 0 to 1 at a 0.1 step there are at most 11 × 11 = 121
            ' points, before sign patterns. AssetIdx indexes AssetList when the table is written.
            Dim AssetIdx As Integer
            '-----------asset3---------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(2).MinWgh) To CDec(BContextAssets(2).MaxWgh) Step CDec(BStepSize)
                ' The outer asset's sign goes back to 1 on every pass, since the short branch may
                ' have left a pattern in it.
                CurrentMixPortfolio(2).WghValues = F0i
                CurrentMixPortfolio(2).WghSigns = 1
                ' PesoResiduo is called with 1 assigned asset; after the cap at asset 1's MaxWgh,
                ' D3 is the top of asset 1's loop.
                D3 = PesoResiduo(CurrentMixPortfolio, 1)
                ' Example: asset 2 at 0.3, PesoResiduo giving 0.7 and asset 1 allowing at most 0.5
                ' make asset 1 run from its MinWgh to 0.5.
                D3 = Math.Min(BContextAssets(1).MaxWgh, D3)
                '-------asset2-------------------------------------------------------------------------------------
                For F1i As Decimal = CDec(BContextAssets(1).MinWgh) To D3 Step CDec(BStepSize)
                    ' VB evaluates D3 once when the loop starts, so a later change to D3 does not
                    ' move the bound; when D3 is below asset 1's MinWgh the loop body does not run
                    ' at all and the outer asset moves on.
                    CurrentMixPortfolio(1).WghValues = F1i
                    CurrentMixPortfolio(1).WghSigns = 1
                    ' Count 2 now, as assets 2 and 1 hold weights; the capped result is what asset
                    ' 0 is offered.
                    D2 = PesoResiduo(CurrentMixPortfolio, 2)
                    D2 = Math.Min(BContextAssets(0).MaxWgh, D2)
                    ' Asset 0 has no loop of its own, so an offer below its MinWgh discards this
                    ' inner point outright.
                    If D2 >= BContextAssets(0).MinWgh Then
                        CurrentMixPortfolio(0).WghValues = D2
                        CurrentMixPortfolio(0).WghSigns = 1
                        ' Validation sees all three weights with every sign at 1; mixes it rejects
                        ' are neither scored nor counted.
                        If FullPortfolioValidation(CurrentMixPortfolio) Then

                            ' Polled once per accepted mix; a pending cancel stops the run before
                            ' this mix is scored.
                            If BG_Frontiera.CancellationPending = True Then
                                e.Cancel = True
                                Return
                            End If

                            If BContextNumOfShorts = 0 Then
                                For r As Integer = 0 To BContextNumOfAssets - 1
                                    FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                                Next
                                Dim MathOptim As PublicStructures.MarkowOpt
                                ' Scored with every sign at 1, the only pattern when no asset may
                                ' be short.
                                MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                                If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                    ' Worked slot: MinReturn 0 and a return of 0.0456 give 4.56 /
                                    ' 0.1 = 45.6, which CInt rounds to 46.
                                    PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)

                                    If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                    Else
                                        ' Example: stored 0.0456 / 0.05 = 0.912, new 0.0461 / 0.06
                                        ' ≈ 0.768, so the stored mix stays.
                                        Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                        Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                        If SharpeNew >= SharpeRef Then
                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                        End If
                                    End If
                                End If
                                ' One step per scored mix in this branch.
                                StepCounter += 1
                                Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                            End If
                            ' Three assets with one short-enabled asset give 2 patterns; with all
                            ' three short-enabled, 8.
                            If BContextNumOfShorts > 0 Then
                                For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                    For crr As Integer = 0 To BContextNumOfAssets - 1
                                        ' Row StpF0ct of the table sets every asset's sign,
                                        ' including asset 0's, before the mix is scored.
                                        CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                        FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                    Next

                                    Dim MathOptim As PublicStructures.MarkowOpt
                                    MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                    If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                        ' Same slot rule: the return in percent, rounded to two
                                        ' places, minus MinReturn, divided by 0.1 and rounded by
                                        ' CInt.
                                        PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                        If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                        Else
                                            Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                            Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                            ' Ties go to the newer pattern or mix, as elsewhere.
                                            If SharpeNew >= SharpeRef Then
                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                            End If
                                        End If
                                    End If
                                    ' The counter advances once per pattern, so the total is the
                                    ' number of accepted mixes times 2 ^ NumOfShorts.
                                    StepCounter += 1
                                    Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                Next
                            End If
                        End If
                    End If
                Next
            Next
            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' The row index written here is the slot number; slot 0 is MinReturn percent.
                SaveToFile(r, 0) = r
                ' Empty rows still get -1 in the return column and 0 in the volatility column.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' The ratio is stored unrounded here, so the text carries full Double
                    ' precision.
                    SaveToFile(r, 51) = MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m
                    ' Column 52 holds 3 in every filled row of this block.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    AssetIdx = 0
                    ' Columns 1 to 12: AssetCol takes 1, 5 and 9 for assets 0, 1 and 2.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' Asset groups follow AssetList order: index 0 to columns 1 to 4, index 1
                        ' to 5 to 8, index 2 to 9 to 12.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If
        '========================================End Optimization Loop (3 ASSETS)======================================================
        '--------------------------------------------OPTIMIZATION LOOP (4 ASSETS)------------------------------------------------------
        '=============================================================================================================================
        If BContextNumOfAssets = 4 Then
            ' AssetIdx is declared in each block and reset to 0 before each row's asset groups are
            ' written.
            Dim AssetIdx As Integer
            '-----------asset4---------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(3).MinWgh) To CDec(BContextAssets(3).MaxWgh) Step CDec(BStepSize)
                ' Asset 3 sweeps its full band; with 0 to 1 at step 0.1 that is 11 values before
                ' the inner assets split what PesoResiduo allows.
                CurrentMixPortfolio(3).WghValues = F0i
                CurrentMixPortfolio(3).WghSigns = 1

                ' Count 1, as only asset 3 holds a weight yet; after the cap, D4 bounds asset 2's
                ' loop.
                D4 = PesoResiduo(CurrentMixPortfolio, 1)
                ' The cap uses asset 2's MaxWgh: a result of 0.8 with a limit of 0.4 gives 0.4.
                D4 = Math.Min(BContextAssets(2).MaxWgh, D4)
                '-----asset3----------------------------------------------------------------------------------
                For F0j As Decimal = CDec(BContextAssets(2).MinWgh) To D4 Step CDec(BStepSize)
                    ' Asset 2's weight is set before PesoResiduo is called again, so the next
                    ' bound reflects it.
                    CurrentMixPortfolio(2).WghValues = F0j
                    CurrentMixPortfolio(2).WghSigns = 1

                    ' Count 2; after the cap at asset 1's MaxWgh this bounds asset 1's loop.
                    D3 = PesoResiduo(CurrentMixPortfolio, 2)
                    D3 = Math.Min(BContextAssets(1).MaxWgh, D3)
                    '----asset2-----------------------------------------------------------------------------------
                    For F0k As Decimal = CDec(BContextAssets(1).MinWgh) To D3 Step CDec(BStepSize)
                        ' Innermost looped asset; each of its values produces at most one offer
                        ' for asset 0.
                        CurrentMixPortfolio(1).WghValues = F0k
                        CurrentMixPortfolio(1).WghSigns = 1

                        ' Count 3, as assets 3, 2 and 1 hold weights; the capped result is what
                        ' asset 0 is offered.
                        D2 = PesoResiduo(CurrentMixPortfolio, 3)
                        D2 = Math.Min(BContextAssets(0).MaxWgh, D2)
                        ' An offer below asset 0's MinWgh skips this point without validation or
                        ' counting.
                        If D2 >= BContextAssets(0).MinWgh Then
                            CurrentMixPortfolio(0).WghValues = D2
                            CurrentMixPortfolio(0).WghSigns = 1
                            ' Only mixes accepted here reach cancellation polling, scoring and the
                            ' progress counter.
                            If FullPortfolioValidation(CurrentMixPortfolio) Then
                                ' A cancel pending while no mix passes validation is not seen
                                ' until one does.
                                If BG_Frontiera.CancellationPending = True Then
                                    e.Cancel = True
                                    Return
                                End If

                                If BContextNumOfShorts = 0 Then
                                    For r As Integer = 0 To BContextNumOfAssets - 1
                                        FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                                    Next
                                    Dim MathOptim As PublicStructures.MarkowOpt
                                    ' PortOpt scores the mix as it stands in CurrentMixPortfolio,
                                    ' every sign 1.
                                    MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                                    ' The threshold is MinReturn back in fraction form: MinReturn
                                    ' -3 means -0.03.
                                    If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                        ' Worked slot: MinReturn -3 and a return of 0.1218 give
                                        ' (12.18 + 3) / 0.1 = 151.8, slot 152.
                                        PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                        If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                        Else
                                            ' Example: stored 0.12 / 0.15 = 0.8 and new 0.1224 /
                                            ' 0.153 = 0.8, a tie, so the new mix replaces the
                                            ' stored one.
                                            Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                            Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                            If SharpeNew >= SharpeRef Then
                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                            End If
                                        End If
                                    End If
                                    ' Counted even when the return falls below the threshold.
                                    StepCounter += 1
                                    ' The worker waits here for the UI thread on every step, so a
                                    ' busy UI thread slows the search.
                                    Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                End If

                                ' Four assets with 2 short-enabled give 4 PortOpt calls for each
                                ' accepted weight mix.
                                If BContextNumOfShorts > 0 Then
                                    For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                        For crr As Integer = 0 To BContextNumOfAssets - 1
                                            ' The pattern from row StpF0ct replaces the 1s set by
                                            ' the loops; weights stay as the loops set them.
                                            CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                            FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                        Next

                                        Dim MathOptim As PublicStructures.MarkowOpt
                                        MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                        If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                            ' A pattern that turns the return negative can still
                                            ' be stored, as long as it is not below MinReturn
                                            ' percent.
                                            PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                            If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                            Else
                                                Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                ' In slots with negative returns the ratio is
                                                ' negative, so of two equal returns the one with the
                                                ' higher volatility has the higher ratio and is
                                                ' kept.
                                                If SharpeNew >= SharpeRef Then
                                                    MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                    MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                    MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                End If
                                            End If
                                        End If
                                        ' One step per pattern scored.
                                        StepCounter += 1
                                        Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                    Next
                                End If
                            End If
                        End If
                    Next

                Next
            Next
            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' Slot index in column 0, as in every block.
                SaveToFile(r, 0) = r
                ' Rounded return to 4 places: 0.12184 becomes 0.1218.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                ' Rows never filled keep Nothing in columns 1 to 48, 51 and 52.
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' Unrounded ratio of the stored return and volatility.
                    SaveToFile(r, 51) = MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m
                    ' Column 52 holds 4 in every filled row of this block.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    AssetIdx = 0
                    ' Columns 1 to 16: AssetCol takes 1, 5, 9 and 13.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' Four groups: AssetIdx 0 to 3 fill columns 1 to 16 in AssetList order.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If
        '========================================End Optimization Loop (4 ASSETS)======================================================
        '========================================Begin Optimization Loop (5 ASSETS)=========================================================
        If BContextNumOfAssets = 5 Then
            ' Counter for AssetList entries when the rows are written, reset per row.
            Dim AssetIdx As Integer
            '-----------asset5---------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(4).MinWgh) To CDec(BContextAssets(4).MaxWgh) Step CDec(BStepSize)
                ' Asset 4 is outermost and runs over its full band, from MinWgh to MaxWgh in
                ' BStepSize steps.
                CurrentMixPortfolio(4).WghValues = F0i
                CurrentMixPortfolio(4).WghSigns = 1

                ' Count 1; after the cap at asset 3's MaxWgh, D5 bounds asset 3's loop.
                D5 = PesoResiduo(CurrentMixPortfolio, 1)
                D5 = Math.Min(BContextAssets(3).MaxWgh, D5)
                '-----asset4-----------------------------------------------------------------------------------
                For F0j As Decimal = CDec(BContextAssets(3).MinWgh) To D5 Step CDec(BStepSize)
                    ' Asset 3 runs from its MinWgh to D5; a D5 below that minimum skips the whole
                    ' inner search for this outer value.
                    CurrentMixPortfolio(3).WghValues = F0j
                    CurrentMixPortfolio(3).WghSigns = 1

                    ' Count 2; the cap at asset 2's MaxWgh makes D4 the top of asset 2's loop.
                    D4 = PesoResiduo(CurrentMixPortfolio, 2)
                    D4 = Math.Min(BContextAssets(2).MaxWgh, D4)
                    '-----asset3-----------------------------------------------------
                    For F0k As Decimal = CDec(BContextAssets(2).MinWgh) To D4 Step CDec(BStepSize)
                        ' Third level of five; its weight enters the next PesoResiduo call.
                        CurrentMixPortfolio(2).WghValues = F0k
                        CurrentMixPortfolio(2).WghSigns = 1

                        ' Count 3; D3, capped at asset 1's MaxWgh, bounds the last looped asset.
                        D3 = PesoResiduo(CurrentMixPortfolio, 3)
                        D3 = Math.Min(BContextAssets(1).MaxWgh, D3)
                        '-----asset2-----------------------------------------------------------------------------
                        For F0l As Decimal = CDec(BContextAssets(1).MinWgh) To D3 Step CDec(BStepSize)
                            ' Asset 1 is the innermost loop; for each value asset 0 is offered
                            ' what remains.
                            CurrentMixPortfolio(1).WghValues = F0l
                            CurrentMixPortfolio(1).WghSigns = 1
                            ' Count 4, as assets 4 down to 1 hold weights; after the cap at asset
                            ' 0's MaxWgh this is asset 0's weight.
                            D2 = PesoResiduo(CurrentMixPortfolio, 4)
                            D2 = Math.Min(BContextAssets(0).MaxWgh, D2)
                            ' Asset 0 is the only asset whose weight is not looped, so its minimum
                            ' is checked here and not by a loop start.
                            If D2 >= BContextAssets(0).MinWgh Then
                                CurrentMixPortfolio(0).WghValues = D2
                                CurrentMixPortfolio(0).WghSigns = 1
                                ' Validation runs on all five weights with every sign at 1.
                                If FullPortfolioValidation(CurrentMixPortfolio) Then
                                    ' Cancellation is polled before scoring, so a cancelled run
                                    ' never stores a half-scored mix.
                                    If BG_Frontiera.CancellationPending = True Then
                                        e.Cancel = True
                                        Return
                                    End If

                                    If BContextNumOfShorts = 0 Then
                                        For r As Integer = 0 To BContextNumOfAssets - 1
                                            FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                                        Next
                                        Dim MathOptim As PublicStructures.MarkowOpt
                                        ' Single score per mix when no asset may be short.
                                        MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                                        ' Example with MinReturn 2: a return of 0.0199 is below
                                        ' 0.02 and is dropped.
                                        If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                            ' Worked slot: MinReturn 2 and a return of 0.0204 give
                                            ' (2.04 - 2) / 0.1 = 0.4, slot 0.
                                            PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                            If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                            Else
                                                ' Example: stored 0.0204 / 0.04 = 0.51, new 0.0201 /
                                                ' 0.03 = 0.67, so the new mix replaces it.
                                                Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                ' Only the stored return, volatility and cloned list
                                                ' change; the mix array keeps changing with the
                                                ' loops.
                                                If SharpeNew >= SharpeRef Then
                                                    MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                    MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                    MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                End If
                                            End If
                                        End If
                                        ' One step per PortOpt call.
                                        StepCounter += 1
                                        ' Progress goes to the UI thread synchronously; the worker
                                        ' resumes only after UpdateStatusStrip returns.
                                        Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                    End If

                                    ' With shorts the five weights are kept and only signs vary
                                    ' across the patterns.
                                    If BContextNumOfShorts > 0 Then
                                        ' 2 ^ NumOfShorts is computed as a Double; with 3 shorts
                                        ' the counter runs 0 to 7.
                                        For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                            For crr As Integer = 0 To BContextNumOfAssets - 1
                                                ' Row StpF0ct holds one sign per asset for all five
                                                ' assets.
                                                CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                                FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                            Next

                                            Dim MathOptim As PublicStructures.MarkowOpt
                                            ' Each pattern is a separate PortOpt call on the same
                                            ' weights.
                                            MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                            ' A pattern whose return falls below MinReturn percent
                                            ' is dropped but still counted.
                                            If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                ' Same slot formula; two patterns with close returns
                                                ' can share a slot and compete by ratio.
                                                PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)

                                                ' An empty slot takes the first pattern that lands
                                                ' in it.
                                                If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                    MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                    MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                    MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                Else
                                                    ' Ratio of the stored slot against the new pattern.
                                                    Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                    Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                    ' Equal ratios replace, so the later pattern in
                                                    ' table order wins.
                                                    If SharpeNew >= SharpeRef Then
                                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                    End If
                                                End If
                                            End If
                                            ' Counted per pattern.
                                            StepCounter += 1
                                            ' Synchronous UI update per pattern.
                                            Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                        Next
                                    End If
                                End If
                            End If
                        Next
                    Next

                Next
            Next
            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' Slot index as text in column 0.
                SaveToFile(r, 0) = r
                ' Empty rows get -1 here.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                ' Empty rows get 0 here, the default volatility.
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                ' Only filled rows get columns 1 to 20, 51 and 52.
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' Ratio left unrounded.
                    SaveToFile(r, 51) = MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m
                    ' Holds 5 for every filled row of this block.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    AssetIdx = 0
                    ' Columns 1 to 20: AssetCol takes 1, 5, 9, 13 and 17.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' AssetIdx 0 to 4 fill columns 1 to 20 in AssetList order.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If
        '========================================End Optimization Loop (5 ASSETS)======================================================

        '--------------------------------------------OPTIMIZATION LOOP (6 ASSETS)------------------------------------------------------
        '=============================================================================================================================
        If BContextNumOfAssets = 6 Then
            ' Row-writing counter for AssetList, reset to 0 for each filled row.
            Dim AssetIdx As Integer
            '-----------asset6---------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(5).MinWgh) To CDec(BContextAssets(5).MaxWgh) Step CDec(BStepSize)
                ' Asset 5 is outermost over its full band; each of its values opens a five-deep
                ' inner search.
                CurrentMixPortfolio(5).WghValues = F0i
                CurrentMixPortfolio(5).WghSigns = 1

                ' Count 1; capped at asset 4's MaxWgh, D6 is the top of asset 4's loop.
                D6 = PesoResiduo(CurrentMixPortfolio, 1)
                D6 = Math.Min(BContextAssets(4).MaxWgh, D6)
                '-----asset5----------------------------------------------------------------------------------
                For F0j As Decimal = CDec(BContextAssets(4).MinWgh) To D6 Step CDec(BStepSize)
                    ' Asset 4's weight is set before the next PesoResiduo call.
                    CurrentMixPortfolio(4).WghValues = F0j
                    CurrentMixPortfolio(4).WghSigns = 1

                    ' Count 2; D5, capped at asset 3's MaxWgh, bounds asset 3.
                    D5 = PesoResiduo(CurrentMixPortfolio, 2)
                    D5 = Math.Min(BContextAssets(3).MaxWgh, D5)
                    '-----asset4----------------------------------------------------------------------------------
                    For F0k As Decimal = CDec(BContextAssets(3).MinWgh) To D5 Step CDec(BStepSize)
                        ' Third of five looped assets.
                        CurrentMixPortfolio(3).WghValues = F0k
                        CurrentMixPortfolio(3).WghSigns = 1

                        ' Count 3; D4, capped at asset 2's MaxWgh, bounds asset 2.
                        D4 = PesoResiduo(CurrentMixPortfolio, 3)
                        D4 = Math.Min(BContextAssets(2).MaxWgh, D4)
                        '----asset3------------------------------------------------------------------------wwwwwww
                        For F0l As Decimal = CDec(BContextAssets(2).MinWgh) To D4 Step CDec(BStepSize)
                            ' Fourth looped asset.
                            CurrentMixPortfolio(2).WghValues = F0l
                            CurrentMixPortfolio(2).WghSigns = 1

                            ' Count 4; D3, capped at asset 1's MaxWgh, bounds the innermost loop.
                            D3 = PesoResiduo(CurrentMixPortfolio, 4)
                            D3 = Math.Min(BContextAssets(1).MaxWgh, D3)
                            '----asset2-----------------------------------------------------------------------------------
                            For F0m As Decimal = CDec(BContextAssets(1).MinWgh) To D3 Step CDec(BStepSize)
                                ' Innermost loop; asset 0 is offered a weight for each value.
                                CurrentMixPortfolio(1).WghValues = F0m
                                CurrentMixPortfolio(1).WghSigns = 1

                                ' Count 5, one per looped asset; after the cap at asset 0's MaxWgh
                                ' it is asset 0's weight.
                                D2 = PesoResiduo(CurrentMixPortfolio, 5)
                                D2 = Math.Min(BContextAssets(0).MaxWgh, D2)
                                ' Offers below asset 0's MinWgh are skipped without validation.
                                If D2 >= BContextAssets(0).MinWgh Then
                                    CurrentMixPortfolio(0).WghValues = D2
                                    CurrentMixPortfolio(0).WghSigns = 1
                                    ' All six weights are validated with every sign at 1.
                                    If FullPortfolioValidation(CurrentMixPortfolio) Then
                                        ' Polled once per accepted mix.
                                        If BG_Frontiera.CancellationPending = True Then
                                            e.Cancel = True
                                            Return
                                        End If

                                        If BContextNumOfShorts = 0 Then
                                            For r As Integer = 0 To BContextNumOfAssets - 1
                                                FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                                            Next
                                            Dim MathOptim As PublicStructures.MarkowOpt
                                            ' One PortOpt call per mix when no asset may be short.
                                            MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                                            ' Drops returns below MinReturn percent, keeping the
                                            ' slot index at 0 or above.
                                            If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                ' Worked slot: MinReturn -10 and a return of exactly
                                                ' 0 give (0 + 10) / 0.1 = 100, slot 100.
                                                PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                ' A slot still at -1 takes the mix directly.
                                                If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                    MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                    MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                    MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                Else
                                                    ' Example: stored 0 / 0.02 = 0 and new 0.0003 / 0.02
                                                    ' = 0.015, so the new mix replaces it.
                                                    Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                    Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                    ' Replacement keeps return, volatility and a fresh
                                                    ' clone of the asset list together.
                                                    If SharpeNew >= SharpeRef Then
                                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                    End If
                                                End If
                                            End If
                                            ' Counted per scored mix.
                                            StepCounter += 1
                                            ' One synchronous UI call per step.
                                            Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                        End If

                                        ' Short patterns: each accepted mix is scored 2 ^
                                        ' NumOfShorts times.
                                        If BContextNumOfShorts > 0 Then
                                            ' With 4 shorts the counter runs 0 to 15.
                                            For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                                For crr As Integer = 0 To BContextNumOfAssets - 1
                                                    ' Every one of the six signs comes from row StpF0ct.
                                                    CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                                    FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                                Next

                                                Dim MathOptim As PublicStructures.MarkowOpt
                                                ' Scored with this row's signs and the unchanged
                                                ' weights.
                                                MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                                ' Patterns below MinReturn percent are dropped.
                                                If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                    ' Same slot rule as above.
                                                    PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                    If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                    Else
                                                        ' Comparison by return over volatility.
                                                        Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                        Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                        ' Ties replace.
                                                        If SharpeNew >= SharpeRef Then
                                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                        End If
                                                    End If
                                                End If
                                                ' Counted per pattern.
                                                StepCounter += 1
                                                ' UI update per pattern.
                                                Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                            Next
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    Next
                Next
            Next
            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' Slot index column.
                SaveToFile(r, 0) = r
                ' Return rounded to 4 places, -1 for empty slots.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                ' Volatility rounded to 4 places, 0 for empty slots.
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                ' Filled rows only from here.
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' Unrounded ratio.
                    SaveToFile(r, 51) = MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m
                    ' Holds 6.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    AssetIdx = 0
                    ' Columns 1 to 24: AssetCol takes 1, 5, 9, 13, 17 and 21.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' AssetIdx 0 to 5 fill columns 1 to 24.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If
        '========================================End Optimization Loop (6 ASSETS)======================================================
        '--------------------------------------------OPTIMIZATION LOOP (7 ASSETS)------------------------------------------------------
        '=============================================================================================================================
        If BContextNumOfAssets = 7 Then
            ' Row-writing counter for AssetList.
            Dim AssetIdx As Integer
            '-----------asset7---------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(6).MinWgh) To CDec(BContextAssets(6).MaxWgh) Step CDec(BStepSize)
                ' Asset 6 is outermost over its full band.
                CurrentMixPortfolio(6).WghValues = F0i
                CurrentMixPortfolio(6).WghSigns = 1

                ' Count 1; capped at asset 5's MaxWgh, D7 bounds asset 5.
                D7 = PesoResiduo(CurrentMixPortfolio, 1)
                D7 = Math.Min(BContextAssets(5).MaxWgh, D7)
                '-----asset6----------------------------------------------------------------------------------
                For F0j As Decimal = CDec(BContextAssets(5).MinWgh) To D7 Step CDec(BStepSize)
                    ' Second level; its weight feeds the next PesoResiduo call.
                    CurrentMixPortfolio(5).WghValues = F0j
                    CurrentMixPortfolio(5).WghSigns = 1

                    ' Count 2; D6, capped at asset 4's MaxWgh, bounds asset 4.
                    D6 = PesoResiduo(CurrentMixPortfolio, 2)
                    D6 = Math.Min(BContextAssets(4).MaxWgh, D6)
                    '-----asset5----------------------------------------------------------------------------------
                    For F0k As Decimal = CDec(BContextAssets(4).MinWgh) To D6 Step CDec(BStepSize)
                        ' Third level.
                        CurrentMixPortfolio(4).WghValues = F0k
                        CurrentMixPortfolio(4).WghSigns = 1

                        ' Count 3; D5, capped at asset 3's MaxWgh, bounds asset 3.
                        D5 = PesoResiduo(CurrentMixPortfolio, 3)
                        D5 = Math.Min(BContextAssets(3).MaxWgh, D5)
                        '----asset4-----------------------------------------------------------------------------------
                        For F0l As Decimal = CDec(BContextAssets(3).MinWgh) To D5 Step CDec(BStepSize)
                            ' Fourth level.
                            CurrentMixPortfolio(3).WghValues = F0l
                            CurrentMixPortfolio(3).WghSigns = 1
                            ' Count 4; D4, capped at asset 2's MaxWgh, bounds asset 2.
                            D4 = PesoResiduo(CurrentMixPortfolio, 4)
                            D4 = Math.Min(BContextAssets(2).MaxWgh, D4)
                            '----asset3------------------------------------------------------------------------wwwwwww
                            For F0m As Decimal = CDec(BContextAssets(2).MinWgh) To D4 Step CDec(BStepSize)
                                ' Fifth level.
                                CurrentMixPortfolio(2).WghValues = F0m
                                CurrentMixPortfolio(2).WghSigns = 1

                                ' Count 5; D3, capped at asset 1's MaxWgh, bounds the innermost
                                ' loop.
                                D3 = PesoResiduo(CurrentMixPortfolio, 5)
                                D3 = Math.Min(BContextAssets(1).MaxWgh, D3)
                                '----asset2-----------------------------------------------------------------------------------
                                For F0n As Decimal = CDec(BContextAssets(1).MinWgh) To D3 Step CDec(BStepSize)
                                    ' Innermost loop over asset 1.
                                    CurrentMixPortfolio(1).WghValues = F0n
                                    CurrentMixPortfolio(1).WghSigns = 1

                                    ' Count 6; after the cap at asset 0's MaxWgh this is asset 0's
                                    ' offered weight.
                                    D2 = PesoResiduo(CurrentMixPortfolio, 6)
                                    D2 = Math.Min(BContextAssets(0).MaxWgh, D2)

                                    ' Offers below asset 0's minimum skip the point.
                                    If D2 >= BContextAssets(0).MinWgh Then
                                        CurrentMixPortfolio(0).WghValues = D2
                                        CurrentMixPortfolio(0).WghSigns = 1
                                        ' All seven weights validated with every sign at 1.
                                        If FullPortfolioValidation(CurrentMixPortfolio) Then
                                            ' Cancellation checked once per accepted mix.
                                            If BG_Frontiera.CancellationPending = True Then
                                                e.Cancel = True
                                                Return
                                            End If

                                            If BContextNumOfShorts = 0 Then
                                                For r As Integer = 0 To BContextNumOfAssets - 1
                                                    FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                                                Next
                                                Dim MathOptim As PublicStructures.MarkowOpt
                                                ' Single score without shorts.
                                                MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                                                ' Threshold MinReturn / 100 in fraction form.
                                                If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                    ' Worked slot: MinReturn -1 and a return of 0.0813
                                                    ' give (8.13 + 1) / 0.1 = 91.3, slot 91.
                                                    PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                    If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                    Else
                                                        ' Example: stored 0.0813 / 0.09 ≈ 0.903, new 0.0809
                                                        ' / 0.085 ≈ 0.952, so the new mix replaces it.
                                                        Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                        Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                        ' Equal ratios replace.
                                                        If SharpeNew >= SharpeRef Then
                                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                        End If
                                                    End If
                                                End If
                                                ' Step per scored mix.
                                                StepCounter += 1
                                                ' Synchronous UI update.
                                                Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                            End If

                                            ' With shorts each accepted mix is rescored per
                                            ' pattern.
                                            If BContextNumOfShorts > 0 Then
                                                ' 2 ^ NumOfShorts rows, 0-based.
                                                For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                                    For crr As Integer = 0 To BContextNumOfAssets - 1
                                                        ' Row StpF0ct sets all seven signs.
                                                        CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                                        FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                                    Next

                                                    Dim MathOptim As PublicStructures.MarkowOpt
                                                    ' One PortOpt call per pattern.
                                                    MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                                    ' Below-range patterns dropped.
                                                    If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                        ' Slot from the rounded percent return.
                                                        PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                        If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                        Else
                                                            ' Ratio comparison for the shared slot.
                                                            Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                            Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                            ' Ties replace.
                                                            If SharpeNew >= SharpeRef Then
                                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                            End If
                                                        End If
                                                    End If
                                                    ' Counted per pattern.
                                                    StepCounter += 1
                                                    ' UI update per pattern.
                                                    Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                Next
                                            End If
                                        End If

                                    End If
                                Next
                            Next
                        Next
                    Next
                Next
            Next
            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' Slot index column.
                SaveToFile(r, 0) = r
                ' -1 in empty rows.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                ' 0 in empty rows.
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                ' Filled rows only.
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' Unrounded ratio.
                    SaveToFile(r, 51) = MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m
                    ' Holds 7.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    AssetIdx = 0
                    ' Columns 1 to 28: AssetCol takes 1, 5, …, 25.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' AssetIdx 0 to 6 fill columns 1 to 28.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If
        '========================================End Optimization Loop (7 ASSETS)======================================================
        '--------------------------------------------OPTIMIZATION LOOP (8 ASSETS)------------------------------------------------------
        '=============================================================================================================================
        If BContextNumOfAssets = 8 Then
            ' Row-writing counter for AssetList.
            Dim AssetIdx As Integer
            '-----------asset8---------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(7).MinWgh) To CDec(BContextAssets(7).MaxWgh) Step CDec(BStepSize)
                ' Asset 7 is outermost over its full band.
                CurrentMixPortfolio(7).WghValues = F0i
                CurrentMixPortfolio(7).WghSigns = 1

                ' Count 1; capped at asset 6's MaxWgh, D8 bounds asset 6.
                D8 = PesoResiduo(CurrentMixPortfolio, 1)
                D8 = Math.Min(BContextAssets(6).MaxWgh, D8)
                '-----asset7----------------------------------------------------------------------------------
                For F0j As Decimal = CDec(BContextAssets(6).MinWgh) To D8 Step CDec(BStepSize)
                    ' Second level.
                    CurrentMixPortfolio(6).WghValues = F0j
                    CurrentMixPortfolio(6).WghSigns = 1

                    ' Count 2; D7, capped at asset 5's MaxWgh, bounds asset 5.
                    D7 = PesoResiduo(CurrentMixPortfolio, 2)
                    D7 = Math.Min(BContextAssets(5).MaxWgh, D7)
                    '-----asset6----------------------------------------------------------------------------------
                    For F0k As Decimal = CDec(BContextAssets(5).MinWgh) To D7 Step CDec(BStepSize)
                        ' Third level.
                        CurrentMixPortfolio(5).WghValues = F0k
                        CurrentMixPortfolio(5).WghSigns = 1

                        ' Count 3; D6, capped at asset 4's MaxWgh, bounds asset 4.
                        D6 = PesoResiduo(CurrentMixPortfolio, 3)
                        D6 = Math.Min(BContextAssets(4).MaxWgh, D6)
                        '----asset5-----------------------------------------------------------------------------------
                        For F0l As Decimal = CDec(BContextAssets(4).MinWgh) To D6 Step CDec(BStepSize)
                            ' Fourth level.
                            CurrentMixPortfolio(4).WghValues = F0l
                            CurrentMixPortfolio(4).WghSigns = 1
                            ' Count 4; D5, capped at asset 3's MaxWgh, bounds asset 3.
                            D5 = PesoResiduo(CurrentMixPortfolio, 4)
                            D5 = Math.Min(BContextAssets(3).MaxWgh, D5)
                            '----asset4------------------------------------------------------------------------wwwwwww
                            For F0m As Decimal = CDec(BContextAssets(3).MinWgh) To D5 Step CDec(BStepSize)
                                ' Fifth level.
                                CurrentMixPortfolio(3).WghValues = F0m
                                CurrentMixPortfolio(3).WghSigns = 1

                                ' Count 5; D4, capped at asset 2's MaxWgh, bounds asset 2.
                                D4 = PesoResiduo(CurrentMixPortfolio, 5)
                                D4 = Math.Min(BContextAssets(2).MaxWgh, D4)
                                '----asset3-----------------------------------------------------------------------------------
                                For F0n As Decimal = CDec(BContextAssets(2).MinWgh) To D4 Step CDec(BStepSize)
                                    ' Sixth level.
                                    CurrentMixPortfolio(2).WghValues = F0n
                                    CurrentMixPortfolio(2).WghSigns = 1

                                    ' Count 6; D3, capped at asset 1's MaxWgh, bounds the
                                    ' innermost loop.
                                    D3 = PesoResiduo(CurrentMixPortfolio, 6)
                                    D3 = Math.Min(BContextAssets(1).MaxWgh, D3)
                                    '----asset2-----------------------------------------------------------------------------------
                                    For F0p As Decimal = CDec(BContextAssets(1).MinWgh) To D3 Step CDec(BStepSize)
                                        ' Innermost loop over asset 1.
                                        CurrentMixPortfolio(1).WghValues = F0p
                                        CurrentMixPortfolio(1).WghSigns = 1

                                        ' Count 7; capped at asset 0's MaxWgh, this is asset 0's
                                        ' offered weight.
                                        D2 = PesoResiduo(CurrentMixPortfolio, 7)
                                        D2 = Math.Min(BContextAssets(0).MaxWgh, D2)

                                        ' Below asset 0's minimum the point is skipped.
                                        If D2 >= BContextAssets(0).MinWgh Then
                                            CurrentMixPortfolio(0).WghValues = D2
                                            CurrentMixPortfolio(0).WghSigns = 1
                                            ' Validation over all eight weights with every sign at
                                            ' 1.
                                            If FullPortfolioValidation(CurrentMixPortfolio) Then
                                                ' Polled per accepted mix.
                                                If BG_Frontiera.CancellationPending = True Then
                                                    e.Cancel = True
                                                    Return
                                                End If

                                                If BContextNumOfShorts = 0 Then
                                                    For r As Integer = 0 To BContextNumOfAssets - 1
                                                        FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                                                    Next
                                                    Dim MathOptim As PublicStructures.MarkowOpt
                                                    ' Single score without shorts.
                                                    MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                                                    ' Threshold in fraction form.
                                                    If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                        ' Worked slot: MinReturn -6 and a return of -0.0421
                                                        ' give (-4.21 + 6) / 0.1 = 17.9, slot 18.
                                                        PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                        If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                        Else
                                                            ' Example in a negative slot: stored -0.0421 / 0.08
                                                            ' ≈ -0.526, new -0.0418 / 0.10 = -0.418, so the new,
                                                            ' more volatile mix replaces it.
                                                            Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                            Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                            ' Ties replace.
                                                            If SharpeNew >= SharpeRef Then
                                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                            End If
                                                        End If
                                                    End If
                                                    ' Step per scored mix.
                                                    StepCounter += 1
                                                    ' Synchronous UI update.
                                                    Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                End If

                                                ' Shorts: one score per pattern.
                                                If BContextNumOfShorts > 0 Then
                                                    ' 2 ^ NumOfShorts patterns.
                                                    For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                                        For crr As Integer = 0 To BContextNumOfAssets - 1
                                                            ' Row StpF0ct sets all eight signs.
                                                            CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                                            FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                                        Next
                                                        Dim MathOptim As PublicStructures.MarkowOpt
                                                        ' PortOpt per pattern.
                                                        MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                                        ' Below-range patterns dropped.
                                                        If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                            ' Slot formula as above.
                                                            PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                            If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                            Else
                                                                ' Ratio comparison.
                                                                Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                                Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                                ' Ties replace.
                                                                If SharpeNew >= SharpeRef Then
                                                                    MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                    MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                    MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                End If
                                                            End If
                                                        End If
                                                        ' Step per pattern.
                                                        StepCounter += 1
                                                        ' UI update per pattern.
                                                        Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                    Next
                                                End If
                                            End If

                                        End If
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' Slot index column.
                SaveToFile(r, 0) = r
                ' -1 for empty slots.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                ' 0 for empty slots.
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                ' Filled rows only.
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' Unrounded ratio.
                    SaveToFile(r, 51) = MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m
                    ' Holds 8.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    AssetIdx = 0
                    ' Columns 1 to 32: AssetCol takes 1, 5, …, 29.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' AssetIdx 0 to 7 fill columns 1 to 32.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If
        '========================================End Optimization Loop (8 ASSETS)======================================================
        '--------------------------------------------OPTIMIZATION LOOP (9 ASSETS)------------------------------------------------------
        '=============================================================================================================================
        If BContextNumOfAssets = 9 Then
            ' Row-writing counter for AssetList.
            Dim AssetIdx As Integer
            '-----------asset9---------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(8).MinWgh) To CDec(BContextAssets(8).MaxWgh) Step CDec(BStepSize)
                ' Asset 8 is outermost over its full band; eight loop levels sit beneath it.
                CurrentMixPortfolio(8).WghValues = F0i
                CurrentMixPortfolio(8).WghSigns = 1

                ' Count 1; capped at asset 7's MaxWgh, D9 bounds asset 7.
                D9 = PesoResiduo(CurrentMixPortfolio, 1)
                D9 = Math.Min(BContextAssets(7).MaxWgh, D9)
                '-----asset8----------------------------------------------------------------------------------
                For F0j As Decimal = CDec(BContextAssets(7).MinWgh) To D9 Step CDec(BStepSize)
                    ' Second level.
                    CurrentMixPortfolio(7).WghValues = F0j
                    CurrentMixPortfolio(7).WghSigns = 1

                    ' Count 2; D8, capped at asset 6's MaxWgh, bounds asset 6.
                    D8 = PesoResiduo(CurrentMixPortfolio, 2)
                    D8 = Math.Min(BContextAssets(6).MaxWgh, D8)
                    '-----asset7----------------------------------------------------------------------------------
                    For F0k As Decimal = CDec(BContextAssets(6).MinWgh) To D8 Step CDec(BStepSize)
                        ' Third level.
                        CurrentMixPortfolio(6).WghValues = F0k
                        CurrentMixPortfolio(6).WghSigns = 1
                        ' Count 3; D7, capped at asset 5's MaxWgh, bounds asset 5.
                        D7 = PesoResiduo(CurrentMixPortfolio, 3)
                        D7 = Math.Min(BContextAssets(5).MaxWgh, D7)
                        '----asset6----------------------------------------------------------------------------------
                        For F0l As Decimal = CDec(BContextAssets(5).MinWgh) To D7 Step CDec(BStepSize)
                            ' Fourth level.
                            CurrentMixPortfolio(5).WghValues = F0l
                            CurrentMixPortfolio(5).WghSigns = 1

                            ' Count 4; D6, capped at asset 4's MaxWgh, bounds asset 4.
                            D6 = PesoResiduo(CurrentMixPortfolio, 4)
                            D6 = Math.Min(BContextAssets(4).MaxWgh, D6)
                            '----asset5------------------------------------------------------------------------wwwwwww
                            For F0m As Decimal = CDec(BContextAssets(4).MinWgh) To D6 Step CDec(BStepSize)
                                ' Fifth level.
                                CurrentMixPortfolio(4).WghValues = F0m
                                CurrentMixPortfolio(4).WghSigns = 1

                                ' Count 5; D5, capped at asset 3's MaxWgh, bounds asset 3.
                                D5 = PesoResiduo(CurrentMixPortfolio, 5)
                                D5 = Math.Min(BContextAssets(3).MaxWgh, D5)
                                '----asset4-----------------------------------------------------------------------------------
                                For F0n As Decimal = CDec(BContextAssets(3).MinWgh) To D5 Step CDec(BStepSize)
                                    ' Sixth level.
                                    CurrentMixPortfolio(3).WghValues = F0n
                                    CurrentMixPortfolio(3).WghSigns = 1

                                    ' Count 6; D4, capped at asset 2's MaxWgh, bounds asset 2.
                                    D4 = PesoResiduo(CurrentMixPortfolio, 6)
                                    D4 = Math.Min(BContextAssets(2).MaxWgh, D4)
                                    '----asset3-----------------------------------------------------------------------------------
                                    For F0p As Decimal = CDec(BContextAssets(2).MinWgh) To D4 Step CDec(BStepSize)
                                        ' Seventh level.
                                        CurrentMixPortfolio(2).WghValues = F0p
                                        CurrentMixPortfolio(2).WghSigns = 1

                                        ' Count 7; D3, capped at asset 1's MaxWgh, bounds the
                                        ' innermost loop.
                                        D3 = PesoResiduo(CurrentMixPortfolio, 7)
                                        D3 = Math.Min(BContextAssets(1).MaxWgh, D3)
                                        '----asset2-----------------------------------------------------------------------------------
                                        For F0q As Decimal = CDec(BContextAssets(1).MinWgh) To D3 Step CDec(BStepSize)
                                            ' Innermost loop over asset 1.
                                            CurrentMixPortfolio(1).WghValues = F0q
                                            CurrentMixPortfolio(1).WghSigns = 1

                                            ' Count 8; capped at asset 0's MaxWgh, this is asset
                                            ' 0's offered weight.
                                            D2 = PesoResiduo(CurrentMixPortfolio, 8)
                                            D2 = Math.Min(BContextAssets(0).MaxWgh, D2)

                                            ' Below asset 0's minimum the point is skipped.
                                            If D2 >= BContextAssets(0).MinWgh Then
                                                CurrentMixPortfolio(0).WghValues = D2
                                                CurrentMixPortfolio(0).WghSigns = 1
                                                ' Validation of all nine weights with every sign at
                                                ' 1.
                                                If FullPortfolioValidation(CurrentMixPortfolio) Then

                                                    ' Polled per accepted mix.
                                                    If BG_Frontiera.CancellationPending = True Then
                                                        e.Cancel = True
                                                        Return
                                                    End If

                                                    If BContextNumOfShorts = 0 Then
                                                        For r As Integer = 0 To BContextNumOfAssets - 1
                                                            FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                                                        Next
                                                        Dim MathOptim As PublicStructures.MarkowOpt
                                                        ' Single score without shorts.
                                                        MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                                                        ' Threshold in fraction form.
                                                        If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                            ' Worked slot: MinReturn 1 and a return of 0.15 give
                                                            ' (15 - 1) / 0.1 = 140, slot 140.
                                                            PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                            If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                            Else
                                                                ' Example: stored 0.15 / 0.2 = 0.75, new 0.1496 /
                                                                ' 0.18 ≈ 0.831, so the new mix replaces it.
                                                                Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                                Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                                ' Ties replace.
                                                                If SharpeNew >= SharpeRef Then
                                                                    MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                    MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                    MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                End If
                                                            End If
                                                        End If
                                                        ' Step per scored mix.
                                                        StepCounter += 1
                                                        ' Synchronous UI update.
                                                        Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                    End If

                                                    ' Shorts: one score per pattern.
                                                    If BContextNumOfShorts > 0 Then
                                                        ' 2 ^ NumOfShorts patterns.
                                                        For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                                            For crr As Integer = 0 To BContextNumOfAssets - 1
                                                                ' Row StpF0ct sets all nine signs.
                                                                CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                                                FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                                            Next

                                                            Dim MathOptim As PublicStructures.MarkowOpt
                                                            ' PortOpt per pattern.
                                                            MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                                            ' Below-range patterns dropped.
                                                            If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                                ' Slot formula as above.
                                                                PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                                If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                                    MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                    MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                    MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                Else
                                                                    ' Ratio comparison.
                                                                    Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                                    Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                                    ' Ties replace.
                                                                    If SharpeNew >= SharpeRef Then
                                                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                    End If
                                                                End If
                                                            End If
                                                            ' Step per pattern.
                                                            StepCounter += 1
                                                            ' UI update per pattern.
                                                            Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                        Next
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' Slot index column.
                SaveToFile(r, 0) = r
                ' -1 for empty slots.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                ' 0 for empty slots.
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                ' Filled rows only.
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' Unrounded ratio.
                    SaveToFile(r, 51) = MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m
                    ' Holds 9.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    AssetIdx = 0
                    ' Columns 1 to 36: AssetCol takes 1, 5, …, 33.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' AssetIdx 0 to 8 fill columns 1 to 36.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If
        '========================================End Optimization Loop (9 ASSETS)======================================================
        '--------------------------------------------OPTIMIZATION LOOP (10 ASSETS)------------------------------------------------------
        '=============================================================================================================================
        If BContextNumOfAssets = 10 Then
            ' Row-writing counter for AssetList.
            Dim AssetIdx As Integer
            '-----------asset10---------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(9).MinWgh) To CDec(BContextAssets(9).MaxWgh) Step CDec(BStepSize)
                ' Asset 9 is outermost over its full band.
                CurrentMixPortfolio(9).WghValues = F0i
                CurrentMixPortfolio(9).WghSigns = 1

                ' Count 1; capped at asset 8's MaxWgh, D10 bounds asset 8.
                D10 = PesoResiduo(CurrentMixPortfolio, 1)
                D10 = Math.Min(BContextAssets(8).MaxWgh, D10)

                '-----asset9----------------------------------------------------------------------------------
                For F0j As Decimal = CDec(BContextAssets(8).MinWgh) To D10 Step CDec(BStepSize)
                    ' Second level.
                    CurrentMixPortfolio(8).WghValues = F0j
                    CurrentMixPortfolio(8).WghSigns = 1

                    ' Count 2; D9, capped at asset 7's MaxWgh, bounds asset 7.
                    D9 = PesoResiduo(CurrentMixPortfolio, 2)
                    D9 = Math.Min(BContextAssets(7).MaxWgh, D9)
                    '-----asset8----------------------------------------------------------------------------------
                    For F0k As Decimal = CDec(BContextAssets(7).MinWgh) To D9 Step CDec(BStepSize)
                        ' Third level.
                        CurrentMixPortfolio(7).WghValues = F0k
                        CurrentMixPortfolio(7).WghSigns = 1

                        ' Count 3; D8, capped at asset 6's MaxWgh, bounds asset 6.
                        D8 = PesoResiduo(CurrentMixPortfolio, 3)
                        D8 = Math.Min(BContextAssets(6).MaxWgh, D8)
                        '----asset7----------------------------------------------------------------------------------
                        For F0l As Decimal = CDec(BContextAssets(6).MinWgh) To D8 Step CDec(BStepSize)
                            ' Fourth level.
                            CurrentMixPortfolio(6).WghValues = F0l
                            CurrentMixPortfolio(6).WghSigns = 1
                            ' Count 4; D7, capped at asset 5's MaxWgh, bounds asset 5.
                            D7 = PesoResiduo(CurrentMixPortfolio, 4)
                            D7 = Math.Min(BContextAssets(5).MaxWgh, D7)
                            '----asset6------------------------------------------------------------------------wwwwwww
                            For F0m As Decimal = CDec(BContextAssets(5).MinWgh) To D7 Step CDec(BStepSize)
                                ' Fifth level.
                                CurrentMixPortfolio(5).WghValues = F0m
                                CurrentMixPortfolio(5).WghSigns = 1

                                ' Count 5; D6, capped at asset 4's MaxWgh, bounds asset 4.
                                D6 = PesoResiduo(CurrentMixPortfolio, 5)
                                D6 = Math.Min(BContextAssets(4).MaxWgh, D6)
                                '----asset5-----------------------------------------------------------------------------------
                                For F0n As Decimal = CDec(BContextAssets(4).MinWgh) To D6 Step CDec(BStepSize)
                                    ' Sixth level.
                                    CurrentMixPortfolio(4).WghValues = F0n
                                    CurrentMixPortfolio(4).WghSigns = 1

                                    ' Count 6; D5, capped at asset 3's MaxWgh, bounds asset 3.
                                    D5 = PesoResiduo(CurrentMixPortfolio, 6)
                                    D5 = Math.Min(BContextAssets(3).MaxWgh, D5)
                                    '----asset4-----------------------------------------------------------------------------------
                                    For F0p As Decimal = CDec(BContextAssets(3).MinWgh) To D5 Step CDec(BStepSize)
                                        ' Seventh level.
                                        CurrentMixPortfolio(3).WghValues = F0p
                                        CurrentMixPortfolio(3).WghSigns = 1

                                        ' Count 7; D4, capped at asset 2's MaxWgh, bounds asset 2.
                                        D4 = PesoResiduo(CurrentMixPortfolio, 7)
                                        D4 = Math.Min(BContextAssets(2).MaxWgh, D4)
                                        '----asset3-----------------------------------------------------------------------------------
                                        For F0q As Decimal = CDec(BContextAssets(2).MinWgh) To D4 Step CDec(BStepSize)
                                            ' Eighth level.
                                            CurrentMixPortfolio(2).WghValues = F0q
                                            CurrentMixPortfolio(2).WghSigns = 1

                                            ' Count 8; D3, capped at asset 1's MaxWgh, bounds the
                                            ' innermost loop.
                                            D3 = PesoResiduo(CurrentMixPortfolio, 8)
                                            D3 = Math.Min(BContextAssets(1).MaxWgh, D3)
                                            '----asset2-----------------------------------------------------------------------------------
                                            For F0ar As Decimal = CDec(BContextAssets(1).MinWgh) To D3 Step CDec(BStepSize)
                                                ' Innermost loop over asset 1.
                                                CurrentMixPortfolio(1).WghValues = F0ar
                                                CurrentMixPortfolio(1).WghSigns = 1

                                                ' Count 9; capped at asset 0's MaxWgh, this is asset
                                                ' 0's offered weight.
                                                D2 = PesoResiduo(CurrentMixPortfolio, 9)
                                                D2 = Math.Min(BContextAssets(0).MaxWgh, D2)

                                                ' Below asset 0's minimum the point is skipped.
                                                If D2 >= BContextAssets(0).MinWgh Then
                                                    CurrentMixPortfolio(0).WghValues = D2
                                                    CurrentMixPortfolio(0).WghSigns = 1
                                                    ' Validation of all ten weights with every sign at
                                                    ' 1.
                                                    If FullPortfolioValidation(CurrentMixPortfolio) Then
                                                        ' Polled per accepted mix.
                                                        If BG_Frontiera.CancellationPending = True Then
                                                            e.Cancel = True
                                                            Return
                                                        End If

                                                        If BContextNumOfShorts = 0 Then
                                                            For r As Integer = 0 To BContextNumOfAssets - 1
                                                                FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                                                            Next
                                                            Dim MathOptim As PublicStructures.MarkowOpt
                                                            ' Single score without shorts.
                                                            MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                                                            ' Threshold in fraction form.
                                                            If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                                ' Worked slot: MinReturn -4 and a return of 0.0333
                                                                ' give (3.33 + 4) / 0.1 = 73.3, slot 73.
                                                                PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                                If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                                    MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                    MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                    MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                Else
                                                                    ' Example: stored 0.0333 / 0.05 = 0.666, new 0.0335
                                                                    ' / 0.05 = 0.67, so the new mix replaces it.
                                                                    Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                                    Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                                    ' Ties replace.
                                                                    If SharpeNew >= SharpeRef Then
                                                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                    End If
                                                                End If
                                                            End If
                                                            ' Step per scored mix.
                                                            StepCounter += 1
                                                            ' Synchronous UI update.
                                                            Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                        End If

                                                        ' Shorts: one score per pattern.
                                                        If BContextNumOfShorts > 0 Then
                                                            ' 2 ^ NumOfShorts patterns.
                                                            For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                                                For crr As Integer = 0 To BContextNumOfAssets - 1
                                                                    ' Row StpF0ct sets all ten signs.
                                                                    CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                                                    FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                                                Next

                                                                Dim MathOptim As PublicStructures.MarkowOpt
                                                                ' PortOpt per pattern.
                                                                MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                                                ' Below-range patterns dropped.
                                                                If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                                    ' Slot formula as above.
                                                                    PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                                    If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                    Else
                                                                        ' Ratio comparison.
                                                                        Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                                        Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                                        ' Ties replace.
                                                                        If SharpeNew >= SharpeRef Then
                                                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                        End If
                                                                    End If
                                                                End If
                                                                ' Step per pattern.
                                                                StepCounter += 1
                                                                ' UI update per pattern.
                                                                Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                            Next
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' Slot index column.
                SaveToFile(r, 0) = r
                ' -1 for empty slots.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                ' 0 for empty slots.
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                ' Filled rows only.
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' Unrounded ratio.
                    SaveToFile(r, 51) = MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m
                    ' Holds 10.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    AssetIdx = 0
                    ' Columns 1 to 40: AssetCol takes 1, 5, …, 37.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' AssetIdx 0 to 9 fill columns 1 to 40.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If
        '========================================End Optimization Loop (10 ASSETS)======================================================
        '--------------------------------------------OPTIMIZATION LOOP (11 ASSETS)------------------------------------------------------
        '=============================================================================================================================
        If BContextNumOfAssets = 11 Then
            ' Row-writing counter for AssetList.
            Dim AssetIdx As Integer
            '-----------asset11---------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(10).MinWgh) To CDec(BContextAssets(10).MaxWgh) Step CDec(BStepSize)
                ' Asset 10 is outermost over its full band.
                CurrentMixPortfolio(10).WghValues = F0i
                CurrentMixPortfolio(10).WghSigns = 1

                ' Count 1; capped at asset 9's MaxWgh, D11 bounds asset 9.
                D11 = PesoResiduo(CurrentMixPortfolio, 1)
                D11 = Math.Min(BContextAssets(9).MaxWgh, D11)
                '-----asset10----------------------------------------------------------------------------------
                For F0j As Decimal = CDec(BContextAssets(9).MinWgh) To D11 Step CDec(BStepSize)
                    ' Second level.
                    CurrentMixPortfolio(9).WghValues = F0j
                    CurrentMixPortfolio(9).WghSigns = 1

                    ' Count 2; D10, capped at asset 8's MaxWgh, bounds asset 8.
                    D10 = PesoResiduo(CurrentMixPortfolio, 2)
                    D10 = Math.Min(BContextAssets(8).MaxWgh, D10)
                    '-----asset9----------------------------------------------------------------------------------
                    For F0k As Decimal = CDec(BContextAssets(8).MinWgh) To D10 Step CDec(BStepSize)
                        ' Third level.
                        CurrentMixPortfolio(8).WghValues = F0k
                        CurrentMixPortfolio(8).WghSigns = 1

                        ' Count 3; D9, capped at asset 7's MaxWgh, bounds asset 7.
                        D9 = PesoResiduo(CurrentMixPortfolio, 3)
                        D9 = Math.Min(BContextAssets(7).MaxWgh, D9)
                        '----asset8----------------------------------------------------------------------------------
                        For F0l As Decimal = CDec(BContextAssets(7).MinWgh) To D9 Step CDec(BStepSize)
                            ' Fourth level.
                            CurrentMixPortfolio(7).WghValues = F0l
                            CurrentMixPortfolio(7).WghSigns = 1

                            ' Count 4; D8, capped at asset 6's MaxWgh, bounds asset 6.
                            D8 = PesoResiduo(CurrentMixPortfolio, 4)
                            D8 = Math.Min(BContextAssets(6).MaxWgh, D8)
                            '----asset7------------------------------------------------------------------------wwwwwww
                            For F0m As Decimal = CDec(BContextAssets(6).MinWgh) To D8 Step CDec(BStepSize)
                                ' Fifth level.
                                CurrentMixPortfolio(6).WghValues = F0m
                                CurrentMixPortfolio(6).WghSigns = 1
                                ' Count 5; D7, capped at asset 5's MaxWgh, bounds asset 5.
                                D7 = PesoResiduo(CurrentMixPortfolio, 5)
                                D7 = Math.Min(BContextAssets(5).MaxWgh, D7)
                                '----asset6------------------------------------------------------------------------wwwwwwwwwwww
                                For F0n As Decimal = CDec(BContextAssets(5).MinWgh) To D7 Step CDec(BStepSize)
                                    ' Sixth level.
                                    CurrentMixPortfolio(5).WghValues = F0n
                                    CurrentMixPortfolio(5).WghSigns = 1

                                    ' Count 6; D6, capped at asset 4's MaxWgh, bounds asset 4.
                                    D6 = PesoResiduo(CurrentMixPortfolio, 6)
                                    D6 = Math.Min(BContextAssets(4).MaxWgh, D6)
                                    '----asset5-----------------------------------------------------------------------------------
                                    For F0p As Decimal = CDec(BContextAssets(4).MinWgh) To D6 Step CDec(BStepSize)
                                        ' Seventh level.
                                        CurrentMixPortfolio(4).WghValues = F0p
                                        CurrentMixPortfolio(4).WghSigns = 1

                                        ' Count 7; D5, capped at asset 3's MaxWgh, bounds asset 3.
                                        D5 = PesoResiduo(CurrentMixPortfolio, 7)
                                        D5 = Math.Min(BContextAssets(3).MaxWgh, D5)
                                        '----asset4-----------------------------------------------------------------------------------
                                        For F0q As Decimal = CDec(BContextAssets(3).MinWgh) To D5 Step CDec(BStepSize)
                                            ' Eighth level.
                                            CurrentMixPortfolio(3).WghValues = F0q
                                            CurrentMixPortfolio(3).WghSigns = 1

                                            ' Count 8; D4, capped at asset 2's MaxWgh, bounds
                                            ' asset 2.
                                            D4 = PesoResiduo(CurrentMixPortfolio, 8)
                                            D4 = Math.Min(BContextAssets(2).MaxWgh, D4)
                                            '----asset3-----------------------------------------------------------------------------------
                                            For F0ar As Decimal = CDec(BContextAssets(2).MinWgh) To D4 Step CDec(BStepSize)
                                                ' Ninth level.
                                                CurrentMixPortfolio(2).WghValues = F0ar
                                                CurrentMixPortfolio(2).WghSigns = 1

                                                ' Count 9; D3, capped at asset 1's MaxWgh, bounds
                                                ' the innermost loop.
                                                D3 = PesoResiduo(CurrentMixPortfolio, 9)
                                                D3 = Math.Min(BContextAssets(1).MaxWgh, D3)
                                                '----asset2-----------------------------------------------------------------------------------
                                                For F0as As Decimal = CDec(BContextAssets(1).MinWgh) To D3 Step CDec(BStepSize)
                                                    ' Innermost loop over asset 1.
                                                    CurrentMixPortfolio(1).WghValues = F0as
                                                    CurrentMixPortfolio(1).WghSigns = 1

                                                    ' Count 10; capped at asset 0's MaxWgh, this is
                                                    ' asset 0's offered weight.
                                                    D2 = PesoResiduo(CurrentMixPortfolio, 10)
                                                    D2 = Math.Min(BContextAssets(0).MaxWgh, D2)

                                                    ' Below asset 0's minimum the point is skipped.
                                                    If D2 >= BContextAssets(0).MinWgh Then
                                                        CurrentMixPortfolio(0).WghValues = D2
                                                        CurrentMixPortfolio(0).WghSigns = 1
                                                        ' Validation of all eleven weights with every sign
                                                        ' at 1.
                                                        If FullPortfolioValidation(CurrentMixPortfolio) Then
                                                            ' Polled per accepted mix.
                                                            If BG_Frontiera.CancellationPending = True Then
                                                                e.Cancel = True
                                                                Return
                                                            End If

                                                            If BContextNumOfShorts = 0 Then
                                                                For r As Integer = 0 To BContextNumOfAssets - 1
                                                                    FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                                                                Next
                                                                Dim MathOptim As PublicStructures.MarkowOpt
                                                                ' Single score without shorts.
                                                                MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                                                                ' Threshold in fraction form.
                                                                If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                                    ' Worked slot: MinReturn -2 and a return of 0.2677
                                                                    ' give (26.77 + 2) / 0.1 = 287.7, slot 288.
                                                                    PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                                    If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                                        MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                        MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                        MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                    Else
                                                                        ' Example: stored 0.2677 / 0.3 ≈ 0.892, new 0.2681 /
                                                                        ' 0.31 ≈ 0.865, so the stored mix stays.
                                                                        Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                                        Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                                        ' Ties replace.
                                                                        If SharpeNew >= SharpeRef Then
                                                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                        End If
                                                                    End If
                                                                End If
                                                                ' Step per scored mix.
                                                                StepCounter += 1
                                                                ' Synchronous UI update.
                                                                Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                            End If

                                                            ' Shorts: one score per pattern.
                                                            If BContextNumOfShorts > 0 Then
                                                                ' 2 ^ NumOfShorts patterns.
                                                                For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                                                    For crr As Integer = 0 To BContextNumOfAssets - 1
                                                                        ' Row StpF0ct sets all eleven signs.
                                                                        CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                                                        FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                                                    Next

                                                                    Dim MathOptim As PublicStructures.MarkowOpt
                                                                    ' PortOpt per pattern.
                                                                    MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                                                    ' Below-range patterns dropped.
                                                                    If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                                        ' Slot formula as above.
                                                                        PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                                        If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                        Else
                                                                            ' Ratio comparison.
                                                                            Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                                            Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                                            ' Ties replace.
                                                                            If SharpeNew >= SharpeRef Then
                                                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                            End If
                                                                        End If
                                                                    End If
                                                                    ' Step per pattern.
                                                                    StepCounter += 1
                                                                    ' UI update per pattern.
                                                                    Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                                Next
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' Slot index column.
                SaveToFile(r, 0) = r
                ' -1 for empty slots.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                ' 0 for empty slots.
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                ' Filled rows only.
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' Unrounded ratio.
                    SaveToFile(r, 51) = MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m
                    ' Holds 11.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    AssetIdx = 0
                    ' Columns 1 to 44: AssetCol takes 1, 5, …, 41.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' AssetIdx 0 to 10 fill columns 1 to 44.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If
        '========================================End Optimization Loop (11 ASSETS)======================================================

        If BContextNumOfAssets = 12 Then
            ' Row-writing counter for AssetList; this is the largest block, with eleven looped
            ' assets.
            Dim AssetIdx As Integer

            '-----------asset12---------------------------------------------------------------------------
            For F0i As Decimal = CDec(BContextAssets(11).MinWgh) To CDec(BContextAssets(11).MaxWgh) Step CDec(BStepSize)
                ' Asset 11 is outermost over its full band.
                CurrentMixPortfolio(11).WghValues = F0i
                CurrentMixPortfolio(11).WghSigns = 1

                ' Count 1; capped at asset 10's MaxWgh, D12 bounds asset 10.
                D12 = PesoResiduo(CurrentMixPortfolio, 1)
                D12 = Math.Min(BContextAssets(10).MaxWgh, D12)
                '-----asset11----------------------------------------------------------------------------------
                For F0j As Decimal = CDec(BContextAssets(10).MinWgh) To D12 Step CDec(BStepSize)
                    ' Second level.
                    CurrentMixPortfolio(10).WghValues = F0j
                    CurrentMixPortfolio(10).WghSigns = 1

                    ' Count 2; D11, capped at asset 9's MaxWgh, bounds asset 9.
                    D11 = PesoResiduo(CurrentMixPortfolio, 2)
                    D11 = Math.Min(BContextAssets(9).MaxWgh, D11)
                    '-----asset10----------------------------------------------------------------------------------
                    For F0k As Decimal = CDec(BContextAssets(9).MinWgh) To D11 Step CDec(BStepSize)
                        ' Third level.
                        CurrentMixPortfolio(9).WghValues = F0k
                        CurrentMixPortfolio(9).WghSigns = 1

                        ' Count 3; D10, capped at asset 8's MaxWgh, bounds asset 8.
                        D10 = PesoResiduo(CurrentMixPortfolio, 3)
                        D10 = Math.Min(BContextAssets(8).MaxWgh, D10)
                        '-----asset9----------------------------------------------------------------------------------
                        For F0l As Decimal = CDec(BContextAssets(8).MinWgh) To D10 Step CDec(BStepSize)
                            ' Fourth level.
                            CurrentMixPortfolio(8).WghValues = F0l
                            CurrentMixPortfolio(8).WghSigns = 1

                            ' Count 4; D9, capped at asset 7's MaxWgh, bounds asset 7.
                            D9 = PesoResiduo(CurrentMixPortfolio, 4)
                            D9 = Math.Min(BContextAssets(7).MaxWgh, D9)
                            '----asset8------------------------------------------------------------------------wwwwwww
                            For F0m As Decimal = CDec(BContextAssets(7).MinWgh) To D9 Step CDec(BStepSize)
                                ' Fifth level.
                                CurrentMixPortfolio(7).WghValues = F0m
                                CurrentMixPortfolio(7).WghSigns = 1

                                ' Count 5; D8, capped at asset 6's MaxWgh, bounds asset 6.
                                D8 = PesoResiduo(CurrentMixPortfolio, 5)
                                D8 = Math.Min(BContextAssets(6).MaxWgh, D8)
                                '----asset7------------------------------------------------------------------------wwwwwwwwwwwwwwwww
                                For F0n As Decimal = CDec(BContextAssets(6).MinWgh) To D8 Step CDec(BStepSize)
                                    ' Sixth level.
                                    CurrentMixPortfolio(6).WghValues = F0n
                                    CurrentMixPortfolio(6).WghSigns = 1

                                    ' Count 6; D7, capped at asset 5's MaxWgh, bounds asset 5.
                                    D7 = PesoResiduo(CurrentMixPortfolio, 6)
                                    D7 = Math.Min(BContextAssets(5).MaxWgh, D7)
                                    '----asset6-----------------------------------------------------------------------------------
                                    For F0p As Decimal = CDec(BContextAssets(5).MinWgh) To D7 Step CDec(BStepSize)
                                        ' Seventh level.
                                        CurrentMixPortfolio(5).WghValues = F0p
                                        CurrentMixPortfolio(5).WghSigns = 1

                                        ' Count 7; D6, capped at asset 4's MaxWgh, bounds asset 4.
                                        D6 = PesoResiduo(CurrentMixPortfolio, 7)
                                        D6 = Math.Min(BContextAssets(4).MaxWgh, D6)
                                        '----asset5-----------------------------------------------------------------------------------
                                        For F0q As Decimal = CDec(BContextAssets(4).MinWgh) To D6 Step CDec(BStepSize)
                                            ' Eighth level.
                                            CurrentMixPortfolio(4).WghValues = F0q
                                            CurrentMixPortfolio(4).WghSigns = 1

                                            ' Count 8; D5, capped at asset 3's MaxWgh, bounds
                                            ' asset 3.
                                            D5 = PesoResiduo(CurrentMixPortfolio, 8)
                                            D5 = Math.Min(BContextAssets(3).MaxWgh, D5)
                                            '----asset4-----------------------------------------------------------------------------------
                                            For F0ar As Decimal = CDec(BContextAssets(3).MinWgh) To D5 Step CDec(BStepSize)
                                                ' Ninth level.
                                                CurrentMixPortfolio(3).WghValues = F0ar
                                                CurrentMixPortfolio(3).WghSigns = 1

                                                ' Count 9; D4, capped at asset 2's MaxWgh, bounds
                                                ' asset 2.
                                                D4 = PesoResiduo(CurrentMixPortfolio, 9)
                                                D4 = Math.Min(BContextAssets(2).MaxWgh, D4)
                                                '----asset3-----------------------------------------------------------------------------------
                                                For F0as As Decimal = CDec(BContextAssets(2).MinWgh) To D4 Step CDec(BStepSize)
                                                    ' Tenth level.
                                                    CurrentMixPortfolio(2).WghValues = F0as
                                                    CurrentMixPortfolio(2).WghSigns = 1

                                                    ' Count 10; D3, capped at asset 1's MaxWgh, bounds
                                                    ' the innermost loop.
                                                    D3 = PesoResiduo(CurrentMixPortfolio, 10)
                                                    D3 = Math.Min(BContextAssets(1).MaxWgh, D3)
                                                    '----asset2-----------------------------------------------------------------------------------
                                                    For F0af As Decimal = CDec(BContextAssets(1).MinWgh) To D3 Step CDec(BStepSize)
                                                        ' Innermost loop over asset 1.
                                                        CurrentMixPortfolio(1).WghValues = F0af
                                                        CurrentMixPortfolio(1).WghSigns = 1

                                                        ' Count 11, one per looped asset; capped at asset
                                                        ' 0's MaxWgh, this is asset 0's offered weight.
                                                        D2 = PesoResiduo(CurrentMixPortfolio, 11)
                                                        D2 = Math.Min(BContextAssets(0).MaxWgh, D2)

                                                        ' Below asset 0's minimum the point is skipped.
                                                        If D2 >= BContextAssets(0).MinWgh Then
                                                            CurrentMixPortfolio(0).WghValues = D2
                                                            CurrentMixPortfolio(0).WghSigns = 1

                                                            ' Validation of all twelve weights with every sign
                                                            ' at 1.
                                                            If FullPortfolioValidation(CurrentMixPortfolio) Then
                                                                ' Polled per accepted mix.
                                                                If BG_Frontiera.CancellationPending = True Then
                                                                    e.Cancel = True
                                                                    Return
                                                                End If

                                                                If BContextNumOfShorts = 0 Then
                                                                    For r As Integer = 0 To BContextNumOfAssets - 1
                                                                        FullReturnVector(r) = CurrentMixPortfolio(r).WghValues * CurrentMixPortfolio(r).WghSigns * CurrentMixPortfolio(r).Leverage
                                                                    Next
                                                                    Dim MathOptim As PublicStructures.MarkowOpt
                                                                    ' Single score without shorts.
                                                                    MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)
                                                                    ' Threshold in fraction form.
                                                                    If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                                        ' Worked slot: MinReturn 0 and a return of 0.1001
                                                                        ' give 10.01 / 0.1 = 100.1, slot 100.
                                                                        PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                                        If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                                            MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                            MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                            MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                        Else
                                                                            ' Example: stored 0.1001 / 0.12 ≈ 0.834, new 0.0998
                                                                            ' / 0.11 ≈ 0.907, so the new mix replaces it.
                                                                            Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                                            Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                                            ' Ties replace.
                                                                            If SharpeNew >= SharpeRef Then
                                                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                            End If
                                                                        End If
                                                                    End If
                                                                    ' Step per scored mix.
                                                                    StepCounter += 1
                                                                    ' Synchronous UI update.
                                                                    Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                                End If

                                                                ' Shorts: one score per pattern.
                                                                If BContextNumOfShorts > 0 Then
                                                                    ' 2 ^ NumOfShorts patterns; with all 12 assets
                                                                    ' short-enabled that is 4096 per accepted mix.
                                                                    For StpF0ct As Double = 0 To (2 ^ BContextNumOfShorts) - 1
                                                                        For crr As Integer = 0 To BContextNumOfAssets - 1
                                                                            ' Row StpF0ct sets all twelve signs.
                                                                            CurrentMixPortfolio(crr).WghSigns = ShortAdjFactor(StpF0ct, crr)
                                                                            FullReturnVector(crr) = CurrentMixPortfolio(crr).WghValues * CurrentMixPortfolio(crr).WghSigns * CurrentMixPortfolio(crr).Leverage
                                                                        Next

                                                                        Dim MathOptim As PublicStructures.MarkowOpt
                                                                        ' PortOpt per pattern.
                                                                        MathOptim = PortfolioFunctions.PortOpt(BcontextCovMatr, CurrentMixPortfolio)

                                                                        ' Below-range patterns dropped.
                                                                        If MathOptim.ExpRet12m >= MinReturn / 100 Then
                                                                            ' Slot formula as above.
                                                                            PosInMatr = CInt((Math.Round(MathOptim.ExpRet12m * 100, 2) - MinReturn) / 0.1)
                                                                            If MathOptimDim(PosInMatr).ExpRet12m = -1 Then
                                                                                MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                                MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                                MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                            Else
                                                                                ' Ratio comparison.
                                                                                Dim SharpeRef As Double = MathOptimDim(PosInMatr).ExpRet12m / MathOptimDim(PosInMatr).ExpVol12m
                                                                                Dim SharpeNew As Double = MathOptim.ExpRet12m / MathOptim.ExpVol12m
                                                                                ' Ties replace.
                                                                                If SharpeNew >= SharpeRef Then
                                                                                    MathOptimDim(PosInMatr).ExpRet12m = MathOptim.ExpRet12m
                                                                                    MathOptimDim(PosInMatr).ExpVol12m = MathOptim.ExpVol12m
                                                                                    MathOptimDim(PosInMatr).AssetList = CType(MathOptim.AssetList.Clone, PublicStructures.AssetAllocation())
                                                                                End If
                                                                            End If
                                                                        End If
                                                                        ' Step per pattern.
                                                                        StepCounter += 1
                                                                        ' UI update per pattern.
                                                                        Me.Invoke(Sub() UpdateStatusStrip(StepCounter))
                                                                    Next
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                Next
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
            '---------------------------------------------SaveToFile------------------------------------------------------------------------
            For r As Integer = 0 To MatrDIM
                ' Slot index column.
                SaveToFile(r, 0) = r
                ' -1 for empty slots.
                SaveToFile(r, 49) = Math.Round(MathOptimDim(r).ExpRet12m, 4)
                ' 0 for empty slots.
                SaveToFile(r, 50) = Math.Round(MathOptimDim(r).ExpVol12m, 4)
                ' Filled rows only.
                If MathOptimDim(r).ExpRet12m > -1 Then
                    ' Unrounded ratio.
                    SaveToFile(r, 51) = MathOptimDim(r).ExpRet12m / MathOptimDim(r).ExpVol12m
                    ' Holds 12.
                    SaveToFile(r, 52) = BContextNumOfAssets
                    AssetIdx = 0
                    ' Columns 1 to 48: AssetCol takes 1, 5, …, 45, which fills every per-asset column
                    ' up to the return column 49.
                    For AssetCol As Integer = 1 To 1 + 4 * (BContextNumOfAssets - 1) Step 4
                        ' AssetIdx 0 to 11 fill the four-column groups in AssetList order.
                        SaveToFile(r, AssetCol) = MathOptimDim(r).AssetList(AssetIdx).MktCodes
                        SaveToFile(r, AssetCol + 1) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghValues)
                        SaveToFile(r, AssetCol + 2) = CStr(MathOptimDim(r).AssetList(AssetIdx).WghSigns)
                        SaveToFile(r, AssetCol + 3) = CStr(MathOptimDim(r).AssetList(AssetIdx).Leverage)
                        AssetIdx += 1
                    Next
                End If
            Next
        End If

        ' The local variable has the same name as its type; one result object is created per
        ' completed run.
        Dim FromBackGroundOptim As New FromBackGroundOptim

        ' A clone of the table goes out, so the result does not share the worker's local array.
        FromBackGroundOptim.SaveToFile = CType(SaveToFile.Clone, String(,))
        ' The asset count travels with the table and tells how many four-column groups in a filled
        ' row are in use.
        FromBackGroundOptim.NumOfAssets = BContextNumOfAssets
        ' MatrDim is the last row index, so the table has MatrDim + 1 rows; e.Result is set only
        ' on this path, since cancelled runs return earlier.
        FromBackGroundOptim.MatrDim = MatrDIM
        '------------------------------------------------------------------------


        e.Result = FromBackGroundOptim

    End Sub

End Class
