Imports System.Math

''' <summary>
''' Genetic-algorithm helpers for the efficient-frontier study. An Individual is two parallel
''' arrays: MktArray holds market codes and WghArray holds integer percent weights. Index j of one
''' belongs to index j of the other, and the weights sum to 100. Every operator below keeps both
''' arrays the same length.
''' </summary>
Module GeneticFunctions

    ''' <summary>Creates, initializes and returns a brand new population of Individuals.</summary>
    ''' <param name="NumOfIndividuals">The number of Individuals which will make up a new Population</param>
    ''' <param name="StepSize">The minimum difference in exposure between 2 LInked markets.</param>
    ''' <param name="SharpeWeight">The weight assigned to Sharpe in the Survival Probability</param>
    ''' <param name="SetOfReturns">The set of expected returns and volatilities used to generate the new population.</param>
    ''' <remarks>It calles the functions GetSetOfWghts, GetSetOfMktCodes, GetMktName on Mkt Codes, GetMktExpRetVol, GetPortfolioRetVol, SurvivalProb functions to generate a new population.
    ''' At the end of execution it returns the <paramref name="NumOfIndividuals"/> Individuals with their Sharpe, expected Volatility and Survival Probability.</remarks>
    Public Function CreatePopulation(ByVal NumOfIndividuals As Integer, ByVal StepSize As Integer, ByVal SharpeWeight As Double, ByVal SetOfReturns As String) As PublicStructures.Population

        ' Forcing at least one individual means the array is never empty, so the averages at the
        ' end never divide by zero.
        If NumOfIndividuals <= 0 Then NumOfIndividuals = 1
        Dim NewPopulation As PublicStructures.Population
        ReDim NewPopulation.Individuals(CInt(NumOfIndividuals) - 1)

        ' The extremes start at ±100 so that the first individual replaces them, provided its
        ' Sharpe and volatility lie inside that range.
        Dim MinSharpe As Double = 100
        Dim MaxSharpe As Double = -100
        Dim MinSigma As Double = 100
        Dim MaxSigma As Double = -100
        Dim SharpeSum As Double = 0
        Dim SigmaSum As Double = 0
        For i = 0 To NumOfIndividuals - 1
            ' Weights and markets are drawn independently. They pair up only by position, and both
            ' arrays have 100 / StepSize entries (e.g. StepSize 20 gives 5).
            NewPopulation.Individuals(i).WghArray = GetSetOfWghts(StepSize)
            NewPopulation.Individuals(i).MktArray = GetSetOfMktCodes(StepSize)

            'make the asset/t allocaiton in order to be able to calculate the portoflio's return and volatility.
            Dim TempAssTAll(0) As PublicStructures.AssetAllocation
            ' The loop bound comes from MktArray but it indexes WghArray too, so both arrays must
            ' have the same length.
            For j = 0 To NewPopulation.Individuals(i).MktArray.GetUpperBound(0)
                ' Markets with zero weight are left out, so the allocation only lists markets that
                ' actually hold exposure.
                If NewPopulation.Individuals(i).WghArray(j) > 0 Then
                    ' An empty code in slot 0 means nothing has been written yet, so the first
                    ' market fills the pre-sized slot instead of growing the array.
                    If TempAssTAll(0).MktCodes = "" Then
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).MktCodes = NewPopulation.Individuals(i).MktArray(j)
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName = GetMktName(NewPopulation.Individuals(i).MktArray(j))
                        ' GetMktExpRetVol is looked up by market name, not by code, so a code that
                        ' GetMktName does not know gives an empty name here.
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName, SetOfReturns).ExpRet9m, "9m", "1y") / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).ExpSigma12m = SigmaBasedChangedIID(GetMktExpRetVol(TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName, SetOfReturns).ExpVol1w, "1w", "1y") / 100
                        ' Weights are stored as percents (summing to 100), so dividing by 100
                        ' gives fractions that sum to 1. For example, 40 becomes 0.4.
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).WghValues = NewPopulation.Individuals(i).WghArray(j) / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).WghSigns = 1
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).Leverage = 1
                    Else
                        ' Each further market grows the array by one. The final length equals the
                        ' number of non-zero weights.
                        ReDim Preserve TempAssTAll(TempAssTAll.GetUpperBound(0) + 1)
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).MktCodes = NewPopulation.Individuals(i).MktArray(j)
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName = GetMktName(NewPopulation.Individuals(i).MktArray(j))
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName, SetOfReturns).ExpRet9m, "9m", "1y") / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).ExpSigma12m = SigmaBasedChangedIID(GetMktExpRetVol(TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName, SetOfReturns).ExpVol1w, "1w", "1y") / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).WghValues = NewPopulation.Individuals(i).WghArray(j) / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).WghSigns = 1
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).Leverage = 1
                    End If
                End If
            Next

            'assign the Expected Values
            Dim TempPortRetVol As PublicStructures.MarkowOpt
            'ret and vol is returend in %, means ex: 25%
            TempPortRetVol = GetPortfolioRetVol(TempAssTAll, SetOfReturns)
            NewPopulation.Individuals(i).ExpRet = TempPortRetVol.ExpRet12m
            NewPopulation.Individuals(i).ExpVol = TempPortRetVol.ExpVol12m
            ' Sharpe here is return over volatility with no risk-free rate subtracted. Both values
            ' come in the same units, so the ratio has no unit. A zero volatility gives Infinity
            ' or NaN in Double arithmetic, not an exception.
            NewPopulation.Individuals(i).Sharpe = TempPortRetVol.ExpRet12m / TempPortRetVol.ExpVol12m
            SharpeSum = SharpeSum + NewPopulation.Individuals(i).Sharpe
            SigmaSum = SigmaSum + NewPopulation.Individuals(i).ExpVol
            If MinSharpe > NewPopulation.Individuals(i).Sharpe Then MinSharpe = NewPopulation.Individuals(i).Sharpe
            If MaxSharpe < NewPopulation.Individuals(i).Sharpe Then MaxSharpe = NewPopulation.Individuals(i).Sharpe
            If MinSigma > NewPopulation.Individuals(i).ExpVol Then MinSigma = NewPopulation.Individuals(i).ExpVol
            If MaxSigma < NewPopulation.Individuals(i).ExpVol Then MaxSigma = NewPopulation.Individuals(i).ExpVol
        Next

        'go though the population and assign the survival probabilities
        For i = 0 To NewPopulation.Individuals.GetUpperBound(0)
            ' This needs the population-wide min and max, so it can only run after the first loop
            ' has scored every individual.
            NewPopulation.Individuals(i).SurvProb = SurvivalProb(MinSharpe, MaxSharpe, NewPopulation.Individuals(i).Sharpe,
                                                                 MinSigma, MaxSigma, NewPopulation.Individuals(i).ExpVol, SharpeWeight)
        Next

        'assign values to Population
        NewPopulation.Individuals = CType(NewPopulation.Individuals.Clone, PublicStructures.Individual())
        NewPopulation.MaxSharpe = MaxSharpe
        NewPopulation.MinSharpe = MinSharpe
        NewPopulation.MinVol = MinSigma
        NewPopulation.MaxVol = MaxSigma
        ' The length is at least 1 because of the clamp at the top.
        NewPopulation.AvgSharpe = SharpeSum / NewPopulation.Individuals.Length
        NewPopulation.AvgVol = SigmaSum / NewPopulation.Individuals.Length

        Return NewPopulation

    End Function

    ''' <summary>Returns the set of weights distributed on markets. It is alculated on the basisi of StepSize. If the StepSize is not valid then it returns 100 on the first line of the array.</summary>
    ''' <param name="StepSize">The minimum difference in exposure between 2 LInked markets.</param>
    Public Function GetSetOfWghts(ByVal StepSize As Integer) As Integer()

        ' StepSize is clamped to 1..50 so that there are at least 2 slots and never more than 100.
        If StepSize < 1 Then StepSize = 1
        If StepSize > 50 Then StepSize = 50
        ' Temp1 is the rounded quotient and Temp2 is the exact one. They match only when StepSize
        ' divides 100: 1, 2, 4, 5, 10, 20, 25 or 50. For example, 30 gives 3 against 3.33 and is
        ' rejected.
        Dim Temp1 As Integer = CInt(100 / StepSize)
        Dim Temp2 As Double = 100 / StepSize

        ' On a bad StepSize the caller gets a single weight of 100 and no exception. Both this
        ' function and GetSetOfMktCodes show their own message box.
        If CDbl(Temp1) <> Temp2 Then
            MsgBox("StepSize must be a valid divisor for 100",
                    MsgBoxStyle.Critical, "StepSize error")
            Dim TempArray(0) As Integer
            TempArray(0) = 100
            Return TempArray
        End If

        ' There are Temp1 slots, one per possible market.
        Dim InitialReturnArray(Temp1 - 1) As Integer
        Dim mod_one As Integer 'this will give the modulus position of the array

        ' Each pass adds one StepSize to a random slot. Temp1 passes of StepSize always total 100.
        ' For example, StepSize 20 makes 5 passes and could give {40, 0, 20, 40, 0}.
        For i = 0 To Temp1 - 1
            Randomize()
            ' Rnd is in [0, 1), so 100 * Rnd / StepSize is below Temp1 and Int keeps the index in
            ' 0..Temp1-1.
            mod_one = CInt(Int(100 * Rnd() / StepSize))
            InitialReturnArray(mod_one) = InitialReturnArray(mod_one) + StepSize
        Next

        Return InitialReturnArray

    End Function

    ''' <summary>Returns the traded markets. It is calculated on the basisi of StepSize. If the StepSize is not valid then it returns "100" on the first line of the array.</summary>
    ''' <param name="StepSize">The minimum difference in exposure between 2 LInked markets.</param>
    Public Function GetSetOfMktCodes(ByVal StepSize As Integer) As String()

        If StepSize < 1 Then StepSize = 1
        If StepSize > 50 Then StepSize = 50
        ' This uses the same divisor check as GetSetOfWghts, so with equal StepSize both arrays
        ' come back with the same length.
        Dim Temp1 As Integer = CInt(100 / StepSize)
        Dim Temp2 As Double = 100 / StepSize

        ' The fallback code "100" is not in the market list, so GetMktName returns an empty name
        ' for it.
        If CDbl(Temp1) <> Temp2 Then
            MsgBox("StepSize must be a valid divisor for 100",
                    MsgBoxStyle.Critical, "StepSize error")
            Dim TempArray(0) As String
            TempArray(0) = CStr(100)
            Return TempArray
        End If

        Dim FinalMktArr(Temp1 - 1) As String
        ' The list holds 136 codes. At most 100 are drawn (StepSize 1), so the list never runs
        ' out.
        Dim fullmkt() As String = BuildListOfMarkets()
        Dim mod_one As Integer 'this will give the modulus position of the array
        For i = 0 To Temp1 - 1
            Randomize()
            ' The index runs from 0 to the current upper bound inclusive. The bound shrinks by one
            ' after each draw.
            mod_one = CInt(Int(Round(fullmkt.GetUpperBound(0) * Rnd())))
            FinalMktArr(i) = fullmkt(mod_one)
            ' Removing the drawn code means no market appears twice within one individual.
            fullmkt = RemoveMkt(fullmkt, FinalMktArr(i))
        Next
        Return FinalMktArr

    End Function

    ''' <summary>Removes an item out of an array.</summary>
    ''' <param name="InitialArray">The initial array to be modified.</param>
    ''' <param name="ItemToRemove">The item to be removed from the array</param>
    Public Function RemoveMkt(ByVal InitialArray As String(), ByVal ItemToRemove As String) As String()

        ' Every element equal to ItemToRemove is dropped and the order of the rest is kept. If
        ' every element matches, or the input is empty, the result is Nothing.
        Dim FinalArr() As String
        For i = 0 To InitialArray.GetUpperBound(0)
            If InitialArray(i) <> ItemToRemove Then
                If IsNothing(FinalArr) Then
                    ReDim FinalArr(0)
                    FinalArr(0) = InitialArray(i)
                Else
                    ReDim Preserve FinalArr(FinalArr.GetUpperBound(0) + 1)
                    FinalArr(FinalArr.GetUpperBound(0)) = InitialArray(i)
                End If
            End If
        Next

        Return FinalArr

    End Function

    ''' <summary>Calculates the survival probability based only on Sharpe</summary>
    ''' <param name="PopMinSharpe">The minimal Sharpe in the population</param>
    ''' <param name="PopMaxSharpe">The maximal Sharpe in the population</param>
    ''' <param name="IndividualSharpe">The sharpe at the level of a certain Individual.</param>
    Public Function SurvivalProb_Sharpe(ByVal PopMinSharpe As Double, ByVal PopMaxSharpe As Double, ByVal IndividualSharpe As Double) As Double

        ' This is a linear rescale: the population's best Sharpe maps to 1 and its worst to 0. For
        ' example, with a range of 0.2–1.0, a Sharpe of 0.6 gives 0.5. When min equals max, 0/0
        ' gives NaN.
        Dim Variation As Double = PopMaxSharpe - PopMinSharpe
        Dim SurvProb As Double = (IndividualSharpe - PopMinSharpe) / Variation
        Return SurvProb

    End Function

    ''' <summary>Calculates the survival probability based only on expected Volatility. The lowest sigma gets the highest Survival Probaiblity.</summary>
    ''' <param name="PopMinSigma">The minimal volatility in the population</param>
    ''' <param name="PopMaxSigma">The maximal volatility in the Population</param>
    ''' <param name="IndividualSigma">The volatility at the level of the Individual.</param>
    Public Function SurvivalProb_Sigma(ByVal PopMinSigma As Double, ByVal PopMaxSigma As Double, ByVal IndividualSigma As Double) As Double

        ' This runs in the opposite direction to Sharpe: the lowest volatility maps to 1 and the
        ' highest to 0. For example, with a range of 5–15, a volatility of 7.5 gives 0.75. Equal
        ' min and max give NaN.
        Dim variation As Double = PopMaxSigma - PopMinSigma
        Dim SurvProb As Double = (PopMaxSigma - IndividualSigma) / variation
        Return SurvProb

    End Function

    ''' <summary>Calculates the global Survival Probability for an Individual, on the basis of Sharpe and Sigma.</summary>
    ''' <param name="PopMinSharpe">The minimal Sharpe Ratio found in the checked Population.</param>
    ''' <param name="PopMaxSharpe">The maximal Sharpe Ratio found in the checked Population.</param>
    ''' <param name="IndividualSharpe">The Sharpe Ratio found at the Individual Level.</param>
    ''' <param name="PopMinSigma">The minimal expected Sigma found in the Population</param>
    ''' <param name="PopMaxSigma">The maximal expected Sigma found in the Population</param>
    ''' <param name="IndividualSigma">The expected Sigma found in the Individual Level.</param>
    ''' <param name="SR_wgh">The Sharpe ratio weigth in the formula used to calculate the Survival Probability.</param>
    Public Function SurvivalProb(ByVal PopMinSharpe As Double, ByVal PopMaxSharpe As Double,
                                 ByVal IndividualSharpe As Double, ByVal PopMinSigma As Double,
                                 ByVal PopMaxSigma As Double, ByVal IndividualSigma As Double, ByVal SR_wgh As Double) As Double

        ' This is a weighted blend of the two scores. With SR_wgh 0.7 and the examples above, 0.5
        ' * 0.7 + 0.75 * 0.3 = 0.575. The result stays in 0..1 only while SR_wgh is in 0..1.
        Dim SurvProb = SurvivalProb_Sharpe(PopMinSharpe, PopMaxSharpe, IndividualSharpe) * SR_wgh +
                       SurvivalProb_Sigma(PopMinSigma, PopMaxSigma, IndividualSigma) * (1 - SR_wgh)
        Return SurvProb

    End Function

    ''' <summary>It builds an array of string, each of item containing a marekt codes used in the GALTELIN.0 Project.</summary>
    Public Function BuildListOfMarkets() As String()

        ' There are 136 distinct codes, and each has a name in GetMktName. A code added here needs
        ' a matching name there.
        Dim Allmarkets(135) As String
        Allmarkets(0) = "AzE04" : Allmarkets(1) = "AzE05" : Allmarkets(2) = "AzE27"
        Allmarkets(3) = "AzE28" : Allmarkets(4) = "AzE29" : Allmarkets(5) = "AzE01"
        Allmarkets(6) = "AzE02" : Allmarkets(7) = "AzE03" : Allmarkets(8) = "AzE31"
        Allmarkets(9) = "AzE30" : Allmarkets(10) = "AzE32" : Allmarkets(11) = "AzE33"
        Allmarkets(12) = "AzE07" : Allmarkets(13) = "AzE08" : Allmarkets(14) = "AzE09"
        Allmarkets(15) = "AzE10" : Allmarkets(16) = "AzE11" : Allmarkets(17) = "AzE12"
        Allmarkets(18) = "AzE13" : Allmarkets(19) = "AzE14" : Allmarkets(20) = "AzE15"
        Allmarkets(21) = "AzE16" : Allmarkets(22) = "AzE17" : Allmarkets(23) = "AzE18"
        Allmarkets(24) = "AzE19" : Allmarkets(25) = "AzE20" : Allmarkets(26) = "AzE21"
        Allmarkets(27) = "AzE22" : Allmarkets(28) = "AzE23" : Allmarkets(29) = "AzE24"
        Allmarkets(30) = "AzE25" : Allmarkets(31) = "AzE26" : Allmarkets(32) = "AzU10"
        Allmarkets(33) = "AzU05" : Allmarkets(34) = "AzU06" : Allmarkets(35) = "AzU07"
        Allmarkets(36) = "AzU01" : Allmarkets(37) = "AzU02" : Allmarkets(38) = "AzU03"
        Allmarkets(39) = "AzU04" : Allmarkets(40) = "AzU08" : Allmarkets(41) = "AzU09"
        Allmarkets(42) = "IMM03" : Allmarkets(43) = "IMM02" : Allmarkets(44) = "IMM05"
        Allmarkets(45) = "IMM01" : Allmarkets(46) = "IMM04" : Allmarkets(47) = "MM01"
        Allmarkets(48) = "MM04" : Allmarkets(49) = "MM05" : Allmarkets(50) = "MM06"
        Allmarkets(51) = "MM03" : Allmarkets(52) = "MM07" : Allmarkets(53) = "MM02"
        Allmarkets(54) = "MtP06" : Allmarkets(55) = "MtP02" : Allmarkets(56) = "MtP05"
        Allmarkets(57) = "MtP03" : Allmarkets(58) = "MtP01" : Allmarkets(59) = "MtP04"
        Allmarkets(60) = "OEU02" : Allmarkets(61) = "OEU01" : Allmarkets(62) = "OEU26"
        Allmarkets(63) = "OUS04" : Allmarkets(64) = "OPE01" : Allmarkets(65) = "OEU03"
        Allmarkets(66) = "OEU05" : Allmarkets(67) = "OEU06" : Allmarkets(68) = "OEU04"
        Allmarkets(69) = "OEU07" : Allmarkets(70) = "OEU08" : Allmarkets(71) = "OEU09"
        Allmarkets(72) = "OEU18" : Allmarkets(73) = "OEU19" : Allmarkets(74) = "OEU20"
        Allmarkets(75) = "OEU21" : Allmarkets(76) = "OEU14" : Allmarkets(77) = "OEU15"
        Allmarkets(78) = "OEU16" : Allmarkets(79) = "OEU17" : Allmarkets(80) = "OEU10"
        Allmarkets(81) = "OEU11" : Allmarkets(82) = "OEU12" : Allmarkets(83) = "OEU13"
        Allmarkets(84) = "OEU22" : Allmarkets(85) = "OEU23" : Allmarkets(86) = "OEU24"
        Allmarkets(87) = "OEU25" : Allmarkets(88) = "OEU27" : Allmarkets(89) = "OEU28"
        Allmarkets(90) = "OUS02" : Allmarkets(91) = "OUS03" : Allmarkets(92) = "OUS01"
        Allmarkets(93) = "OUS06" : Allmarkets(94) = "OUS05" : Allmarkets(95) = "OUS07"
        Allmarkets(96) = "OGB01" : Allmarkets(97) = "OGB02" : Allmarkets(98) = "OGB03"
        Allmarkets(99) = "OGB04" : Allmarkets(100) = "AzA05" : Allmarkets(101) = "AzA02"
        Allmarkets(102) = "AzA01" : Allmarkets(103) = "AzA03" : Allmarkets(104) = "AzA04"
        Allmarkets(105) = "APE04" : Allmarkets(106) = "APE03" : Allmarkets(107) = "APE13"
        Allmarkets(108) = "APE01" : Allmarkets(109) = "APE02" : Allmarkets(110) = "APE05"
        Allmarkets(111) = "APE06" : Allmarkets(112) = "APE08" : Allmarkets(113) = "APE12"
        Allmarkets(114) = "APE10" : Allmarkets(115) = "APE09" : Allmarkets(116) = "APE11"
        Allmarkets(117) = "Pre01" : Allmarkets(118) = "AzW02" : Allmarkets(119) = "AzW03"
        Allmarkets(120) = "AzW04" : Allmarkets(121) = "AzW05" : Allmarkets(122) = "AzW06"
        Allmarkets(123) = "AzW07" : Allmarkets(124) = "AzW08" : Allmarkets(125) = "AzW09"
        Allmarkets(126) = "AzW10" : Allmarkets(127) = "AzW11" : Allmarkets(128) = "AzW01"
        Allmarkets(129) = "AzT01" : Allmarkets(130) = "AzT02" : Allmarkets(131) = "AzT03"
        Allmarkets(132) = "AzT04" : Allmarkets(133) = "AzT05" : Allmarkets(134) = "AzT06"
        Allmarkets(135) = "AzT07"

        Return Allmarkets

    End Function

    ''' <summary>Returns the name of the market for an input Market Code</summary>
    ''' <param name="MktCode">The input market Code</param>
    ''' <remarks>It returns the name of the input market code.</remarks>
    Private Function GetMktName(ByVal MktCode As String) As String

        ' Codes that match no entry return an empty string.
        Dim RetVal As String = ""
        If MktCode = "AzE04" Then RetVal = "Equity EU - Large cap"
        If MktCode = "AzE05" Then RetVal = "Equity EU - Mid cap"
        If MktCode = "AzE27" Then RetVal = "Equity EU - Austria"
        If MktCode = "AzE28" Then RetVal = "Equity EU - Belgium"
        If MktCode = "AzE29" Then RetVal = "Equity EU - Denmark"
        If MktCode = "AzE01" Then RetVal = "Equity EU - France"
        If MktCode = "AzE02" Then RetVal = "Equity EU - Germany"
        If MktCode = "AzE03" Then RetVal = "Equity EU - Italy"
        If MktCode = "AzE31" Then RetVal = "Equity EU - Netherland"
        If MktCode = "AzE30" Then RetVal = "Equity EU - Norway"
        If MktCode = "AzE32" Then RetVal = "Equity EU - Spain"
        If MktCode = "AzE33" Then RetVal = "Equity EU - Sweden"
        If MktCode = "AzE07" Then RetVal = "Equity EU - Swizerland"
        If MktCode = "AzE08" Then RetVal = "Equity EU - UK"
        If MktCode = "AzE09" Then RetVal = "Equity EUR - Automobiles & Parts"
        If MktCode = "AzE10" Then RetVal = "Equity EUR - Banks"
        If MktCode = "AzE11" Then RetVal = "Equity EUR - Basic Resources"
        If MktCode = "AzE12" Then RetVal = "Equity EUR - Chemicals"
        If MktCode = "AzE13" Then RetVal = "Equity EUR - Construction and Materials"
        If MktCode = "AzE14" Then RetVal = "Equity EUR - Financial Services"
        If MktCode = "AzE15" Then RetVal = "Equity EUR - Food and Bev"
        If MktCode = "AzE16" Then RetVal = "Equity EUR - Health Care"
        If MktCode = "AzE17" Then RetVal = "Equity EUR - Industrial Goods and Serv"
        If MktCode = "AzE18" Then RetVal = "Equity EUR - Insurance"
        If MktCode = "AzE19" Then RetVal = "Equity EUR - Media"
        If MktCode = "AzE20" Then RetVal = "Equity EUR - Oil and Gas"
        If MktCode = "AzE21" Then RetVal = "Equity EUR - Pers. And Houshold Goods"
        If MktCode = "AzE22" Then RetVal = "Equity EUR - Retail"
        If MktCode = "AzE23" Then RetVal = "Equity EUR - Technology"
        If MktCode = "AzE24" Then RetVal = "Equity EUR - Telecom"
        If MktCode = "AzE25" Then RetVal = "Equity EUR - Travel and Leisure"
        If MktCode = "AzE26" Then RetVal = "Equity EUR - Utilities"
        If MktCode = "AzU10" Then RetVal = "Equity - Canada"
        If MktCode = "AzU05" Then RetVal = "Equity USA - Large cap"
        If MktCode = "AzU06" Then RetVal = "Equity USA - Mid cap"
        If MktCode = "AzU07" Then RetVal = "Equity USA - Small cap"
        If MktCode = "AzU01" Then RetVal = "Equity USA - Consumer"
        If MktCode = "AzU02" Then RetVal = "Equity USA - Financial Services"
        If MktCode = "AzU03" Then RetVal = "Equity USA - Health/Biotechnology"
        If MktCode = "AzU04" Then RetVal = "Equity USA - Industrials"
        If MktCode = "AzU08" Then RetVal = "Equity USA - Technology"
        If MktCode = "AzU09" Then RetVal = "Equity USA - Utilities"
        If MktCode = "IMM03" Then RetVal = "Real Estate - Global"
        If MktCode = "IMM02" Then RetVal = "Real Estate - EuroZone"
        If MktCode = "IMM05" Then RetVal = "Real Estate - USA"
        If MktCode = "IMM01" Then RetVal = "Real Estate - Asia"
        If MktCode = "IMM04" Then RetVal = "Real Estate - UK"
        If MktCode = "MM01" Then RetVal = "EUR Money Market"
        If MktCode = "MM04" Then RetVal = "AUD Money Market"
        If MktCode = "MM05" Then RetVal = "CAD Money Market"
        If MktCode = "MM06" Then RetVal = "CHF Money Market"
        If MktCode = "MM03" Then RetVal = "GBP Money Market"
        If MktCode = "MM07" Then RetVal = "SEK Money Market"
        If MktCode = "MM02" Then RetVal = "USD Money Market"
        If MktCode = "MtP06" Then RetVal = "Commodities - All"
        If MktCode = "MtP02" Then RetVal = "Commodities - Energy"
        If MktCode = "MtP05" Then RetVal = "Commodities - Precious Metals"
        If MktCode = "MtP03" Then RetVal = "Commodities - Industrial Metals"
        If MktCode = "MtP01" Then RetVal = "Commodities - Agriculture"
        If MktCode = "MtP04" Then RetVal = "Commodities - Livestock"
        If MktCode = "OEU02" Then RetVal = "Bond EUR - Global"
        If MktCode = "OEU01" Then RetVal = "Bond EUR - Corporates"
        If MktCode = "OEU26" Then RetVal = "Bond EUR - High Yield"
        If MktCode = "OUS04" Then RetVal = "Bond USD - High Yield"
        If MktCode = "OPE01" Then RetVal = "Bond - Emerging Markets"
        If MktCode = "OEU03" Then RetVal = "Bond EUR - Gov. 1-5"
        If MktCode = "OEU05" Then RetVal = "Bond EUR - Gov 1-3"
        If MktCode = "OEU06" Then RetVal = "Bond EUR - Gov 3-5"
        If MktCode = "OEU04" Then RetVal = "Bond EUR - Gov. 5-10"
        If MktCode = "OEU07" Then RetVal = "Bond EUR - Gov 5-7"
        If MktCode = "OEU08" Then RetVal = "Bond EUR - Gov 7-10"
        If MktCode = "OEU09" Then RetVal = "Bond EUR - Gov >10"
        If MktCode = "OEU18" Then RetVal = "Bond EUR - corporate AAA 1-3"
        If MktCode = "OEU19" Then RetVal = "Bond EUR - corporate AAA 3-5"
        If MktCode = "OEU20" Then RetVal = "Bond EUR - corporate AAA 5-7"
        If MktCode = "OEU21" Then RetVal = "Bond EUR - corporate AAA 7-10"
        If MktCode = "OEU14" Then RetVal = "Bond EUR - corporate AA 1-3"
        If MktCode = "OEU15" Then RetVal = "Bond EUR - corporate AA 3-5"
        If MktCode = "OEU16" Then RetVal = "Bond EUR - corporate AA 5-7"
        If MktCode = "OEU17" Then RetVal = "Bond EUR - corporate AA 7-10"
        If MktCode = "OEU10" Then RetVal = "Bond EUR - corporate A 1-3"
        If MktCode = "OEU11" Then RetVal = "Bond EUR - corporate A 3-5"
        If MktCode = "OEU12" Then RetVal = "Bond EUR - corporate A 5-7"
        If MktCode = "OEU13" Then RetVal = "Bond EUR - corporate A 7-10"
        If MktCode = "OEU22" Then RetVal = "Bond EUR - corporate BBB 1-3"
        If MktCode = "OEU23" Then RetVal = "Bond EUR - corporate BBB 3-5"
        If MktCode = "OEU24" Then RetVal = "Bond EUR - corporate BBB 5-7"
        If MktCode = "OEU25" Then RetVal = "Bond EUR - corporate BBB 7-10"
        If MktCode = "OEU27" Then RetVal = "Bond EUR - Convertibles"
        If MktCode = "OEU28" Then RetVal = "Bond EUR - Inflation Linked"
        If MktCode = "OUS02" Then RetVal = "Bond USD - Gov. 1-3"
        If MktCode = "OUS03" Then RetVal = "Bond USD - Gov. 7-10"
        If MktCode = "OUS01" Then RetVal = "Bond USD - Corporates"
        If MktCode = "OUS06" Then RetVal = "Bond USD - Convertibles"
        If MktCode = "OUS05" Then RetVal = "Bond USD - Gov. 3-7"
        If MktCode = "OUS07" Then RetVal = "Bond USD - Inflation Linked"
        If MktCode = "OGB01" Then RetVal = "Bond GBP - Corp 1-3"
        If MktCode = "OGB02" Then RetVal = "Bond GBP - Corp 3-5"
        If MktCode = "OGB03" Then RetVal = "Bond GBP - Corp 5-7"
        If MktCode = "OGB04" Then RetVal = "Bond GBP - Corp 7-10"
        If MktCode = "AzA05" Then RetVal = "Equity Asia Pacific ex Japan"
        If MktCode = "AzA02" Then RetVal = "Equity Asia - Japan"
        If MktCode = "AzA01" Then RetVal = "Equity Asia - Australia"
        If MktCode = "AzA03" Then RetVal = "Equity Asia - Hong Kong"
        If MktCode = "AzA04" Then RetVal = "Equity Asia - Singapore"
        If MktCode = "APE04" Then RetVal = "Equity Em. Mkts - Global"
        If MktCode = "APE03" Then RetVal = "Equity Em. Mkts - Eastern Europe"
        If MktCode = "APE13" Then RetVal = "Equity Em. Mkts - Latin America"
        If MktCode = "APE01" Then RetVal = "Equity Em. Mkts - Brazil"
        If MktCode = "APE02" Then RetVal = "Equity Em. Mkts - China"
        If MktCode = "APE05" Then RetVal = "Equity Em. Mkts - India"
        If MktCode = "APE06" Then RetVal = "Equity Em. Mkts - Korea"
        If MktCode = "APE08" Then RetVal = "Equity Em. Mkts - Russia"
        If MktCode = "APE12" Then RetVal = "Equity Em. Mkts - South Africa"
        If MktCode = "APE10" Then RetVal = "Equity Em. Mkts - Taiwan"
        If MktCode = "APE09" Then RetVal = "Equity Em. Mkts - Thailand"
        If MktCode = "APE11" Then RetVal = "Equity Em. Mkts - Turkey"
        If MktCode = "Pre01" Then RetVal = "Private Equity"
        If MktCode = "AzW02" Then RetVal = "Equity Global - Cons. Discret."
        If MktCode = "AzW03" Then RetVal = "Equity Global - Consumer Staples"
        If MktCode = "AzW04" Then RetVal = "Equity Global - Energy"
        If MktCode = "AzW05" Then RetVal = "Equity Global - Financial"
        If MktCode = "AzW06" Then RetVal = "Equity Global - Helathcare"
        If MktCode = "AzW07" Then RetVal = "Equity Global - Industrial Goods"
        If MktCode = "AzW08" Then RetVal = "Equity Global - Infrastructure"
        If MktCode = "AzW09" Then RetVal = "Equity Global - Technology"
        If MktCode = "AzW10" Then RetVal = "Equity Global - Telecom"
        If MktCode = "AzW11" Then RetVal = "Equity Global - Utilities"
        If MktCode = "AzW01" Then RetVal = "Equity Global World Index"
        If MktCode = "AzT01" Then RetVal = "Equity Theme - Ageing Population"
        If MktCode = "AzT02" Then RetVal = "Equity Theme - AI, Robotics"
        If MktCode = "AzT03" Then RetVal = "Equity Theme - Clean Energy"
        If MktCode = "AzT04" Then RetVal = "Equity Theme - Digital Security"
        If MktCode = "AzT05" Then RetVal = "Equity Theme - Healthcare Innovation"
        If MktCode = "AzT06" Then RetVal = "Equity Theme - Smart Mobility"
        If MktCode = "AzT07" Then RetVal = "Equity Theme - Water"

        Return RetVal

    End Function

    ''' <summary>Duplicates an Individual intoa a new Individual in a new population.</summary>
    ''' <param name="InitIndividual">The individual to be duplicated</param>
    ''' <remarks>The operation was implemented as to be compllaint with general Genetic Proramming theory as to justify the present work.</remarks>
    Public Function Duplication(ByVal InitIndividual As PublicStructures.Individual) As PublicStructures.Individual

        'no changes required, simply cloning
        Return InitIndividual

    End Function

    ''' <summary>Executes the crossing-over operation to traditional survivors. It returns a couple of 2 children generated by crossing-over the 2 parents.</summary>
    ''' <param name="IndividualA">Parent 1 to be crossed-over.</param>
    ''' <param name="IndividualB">Parent 2 to be crossed-over.</param>
    ''' <remarks>Each parent will give 1 child by crossing-over the weight and market array and reasign them to each individual.</remarks>
    Public Function CrossingOver(ByVal IndividualA As PublicStructures.Individual, ByVal IndividualB As PublicStructures.Individual) As PublicStructures.Individual()

        'the 2 Individuals will generate 2 individuals by CrossingOver
        Dim Children(1) As PublicStructures.Individual

        'the crossing over deifinition concerns both of the parts of the Individual, Market array and Weight Array
        Children(0).MktArray = IndividualA.MktArray
        ' The weight arrays are swapped whole, so each child still sums to 100 and keeps its
        ' parent's distinct markets. The pairing by index assumes both parents were built with the
        ' same StepSize.
        Children(0).WghArray = IndividualB.WghArray
        Children(1).MktArray = IndividualB.MktArray
        Children(1).WghArray = IndividualA.WghArray

        Return Children

    End Function

    ''' <summary>Executes the Random Mutation function on traditional survivors. It returns a new random Individual.</summary>
    ''' <param name="InitIndividual">The individual to undergo Random Mutation.</param>
    ''' <remarks>It randomly picks 2 different positions against which markets are pared with a weight. The 2 pairs will be switched randomly based on a probability of 50%.</remarks>
    Public Function Mutation(ByVal InitIndividual As PublicStructures.Individual) As PublicStructures.Individual

        ' Only the two arrays are filled. ExpRet, ExpVol, Sharpe and SurvProb stay at their
        ' defaults until the individual is scored again.
        Dim MutatedIndividual As PublicStructures.Individual

        Randomize()
        'pick the position of the component to be mutated
        Dim PositionA As Integer = CInt(Rnd() * InitIndividual.WghArray.GetUpperBound(0))
        ' PositionB mirrors PositionA around the centre of the array. For example, with upper
        ' bound 4, PositionA 3 gives PositionB 1.
        Dim PositionB As Integer = InitIndividual.WghArray.GetUpperBound(0) - PositionA

        'dimension temp Arrays
        ReDim MutatedIndividual.MktArray(InitIndividual.MktArray.GetUpperBound(0))
        ReDim MutatedIndividual.WghArray(InitIndividual.WghArray.GetUpperBound(0))

        Randomize()
        'Random mutation starts
        If Rnd() <= 0.5 Then
            ' This branch only reorders weights. The indices it reads are PositionB+1..ub, then
            ' PositionB, then PositionB-1 down to 0, which is a permutation. The weights still sum
            ' to 100. For example, with ub 4, PositionA 3 and PositionB 1, {W0, W1, W2, W3, W4}
            ' becomes {W2, W3, W4, W1, W0}.
            MutatedIndividual.WghArray(PositionA) = InitIndividual.WghArray(PositionB)
            MutatedIndividual.MktArray(PositionA) = InitIndividual.MktArray(PositionA)
            'this section fills the remaining positions of the 2 arrays, the markets keep the order of the InitIndividual
            For i = 0 To PositionA - 1
                ' PositionB + 1 + i reaches at most PositionB + PositionA, which equals the upper
                ' bound, so the index stays in range.
                MutatedIndividual.WghArray(i) = InitIndividual.WghArray(PositionB + 1 + i)
                MutatedIndividual.MktArray(i) = InitIndividual.MktArray(i)
            Next
            For i = PositionA + 1 To InitIndividual.WghArray.GetUpperBound(0)
                MutatedIndividual.WghArray(i) = InitIndividual.WghArray(InitIndividual.WghArray.GetUpperBound(0) - i)
                MutatedIndividual.MktArray(i) = InitIndividual.MktArray(i)
            Next
        Else
            ' This branch applies the same permutation to markets instead of weights. Each market
            ' still appears exactly once.
            MutatedIndividual.WghArray(PositionA) = InitIndividual.WghArray(PositionA)
            MutatedIndividual.MktArray(PositionA) = InitIndividual.MktArray(PositionB)
            'this fills the remaining positions of the 2 arrays, the weights keep the order of the InitIndividual
            For i = 0 To PositionA - 1
                MutatedIndividual.WghArray(i) = InitIndividual.WghArray(i)
                MutatedIndividual.MktArray(i) = InitIndividual.MktArray(PositionB + 1 + i)
            Next
            For i = PositionA + 1 To InitIndividual.MktArray.GetUpperBound(0)
                MutatedIndividual.WghArray(i) = InitIndividual.WghArray(i)
                MutatedIndividual.MktArray(i) = InitIndividual.MktArray(InitIndividual.MktArray.GetUpperBound(0) - i)
            Next
        End If

        Return MutatedIndividual

    End Function

    ''' <summary>Builds a new Population out of 3 subsets of Individuals.</summary>
    ''' <param name="SubSet1">The Individuals that are regenerated from scratch.</param>
    ''' <param name="SubSet2">The Individuals that are mutated if they survive, otherwise regenerated.</param>
    ''' <param name="SubSet3">The Individuals that undergo crossing-over, duplication and mutation.</param>
    ''' <param name="SurvivalRate">The share of SubSet2 that survives and is mutated.</param>
    ''' <param name="StepSize">The minimum difference in exposure between 2 LInked markets.</param>
    ''' <param name="SharpeWeight">The weight assigned to Sharpe in the Survival Probability</param>
    ''' <param name="SetOfReturns">The set of expected returns and volatilities used to evaluate the new population.</param>
    Public Function Reproduction(ByVal SubSet1 As PublicStructures.Individual(), ByVal SubSet2 As PublicStructures.Individual(),
                                 ByVal SubSet3 As PublicStructures.Individual(), ByVal SurvivalRate As Double,
                                 ByVal StepSize As Integer, ByVal SharpeWeight As Double, ByVal SetOfReturns As String) As PublicStructures.Population

        Dim NewPopulation As PublicStructures.Population
        Dim NewIndividuals() As PublicStructures.Individual
        Dim TotalIndividuals As Integer = 0
        Dim AllSubSetsFound As Boolean = False

        ' A bucket that got no individuals (Nothing) takes part as an empty one.
        If IsNothing(SubSet1) Then SubSet1 = New PublicStructures.Individual() {}
        If IsNothing(SubSet2) Then SubSet2 = New PublicStructures.Individual() {}
        If IsNothing(SubSet3) Then SubSet3 = New PublicStructures.Individual() {}

        'count the individuals of the new population
        If Not IsNothing(SubSet1) Then TotalIndividuals = TotalIndividuals + SubSet1.GetUpperBound(0)
        If Not IsNothing(SubSet2) Then TotalIndividuals = TotalIndividuals + SubSet2.GetUpperBound(0)
        If Not IsNothing(SubSet3) Then TotalIndividuals = TotalIndividuals + SubSet3.GetUpperBound(0)
        If IsNothing(SubSet1) Or IsNothing(SubSet2) Or IsNothing(SubSet3) Then AllSubSetsFound = False
        If AllSubSetsFound Then
            TotalIndividuals = TotalIndividuals + 1
        Else
            TotalIndividuals = TotalIndividuals + 2
        End If
        ' When all three subsets are present, their upper bounds sum to n1+n2+n3-3. Adding 2 and
        ' using the result as an upper bound gives exactly n1+n2+n3 slots. For example, 10 + 10 +
        ' 20 gives 37 + 2 = 39, which is 40 slots.
        ReDim NewIndividuals(TotalIndividuals)

        'the first subset is generated from scratch
        For i = 0 To SubSet1.GetUpperBound(0)
            ' This regenerates from scratch with the same StepSize, so the new arrays keep the
            ' common length.
            SubSet1(i).MktArray = GetSetOfMktCodes(StepSize)
            SubSet1(i).WghArray = GetSetOfWghts(StepSize)
        Next

        'the survivors of the second subset are mutated, the others are generated from scratch
        Dim SurvivorsCount As Integer = CInt(RoundDown(SurvivalRate * SubSet2.GetUpperBound(0)))
        For i = 0 To SubSet2.GetUpperBound(0)
            ' Indices 0 through SurvivorsCount are mutated and the rest are regenerated, so
            ' survivors must sit at the lowest indices. For example, a rate of 0.5 with upper
            ' bound 10 mutates indices 0..5 and regenerates 6..10.
            If i > SurvivorsCount Then
                SubSet2(i).MktArray = GetSetOfMktCodes(StepSize)
                SubSet2(i).WghArray = GetSetOfWghts(StepSize)
            Else
                SubSet2(i) = Mutation(SubSet2(i))
            End If
        Next

        'the third subset undergoes crossing-over, duplication and mutation
        Dim CrossCount As Integer = CInt(RoundDown(0.6 * SubSet3.GetUpperBound(0)))
        ' Rounding CrossCount up to an even number makes it a pair start, so the step-2 loop ends
        ' on the pair (CrossCount, CrossCount+1).
        If CrossCount / 2 <> Int(CrossCount / 2) Then CrossCount = CrossCount + 1
        ' This crosses the pairs (0,1), (2,3) … (CrossCount, CrossCount+1). For example, with
        ' upper bound 20, CrossCount is 12 and indices 0..13 are crossed. A pair needs both its
        ' members, so with upper bound 0 nothing is crossed and with 2 only (0,1).
        For i = 0 To Math.Min(CrossCount, SubSet3.GetUpperBound(0) - 1) Step 2
            Dim Children() As PublicStructures.Individual = CrossingOver(SubSet3(i), SubSet3(i + 1))
            SubSet3(i) = Children(0)
            SubSet3(i + 1) = Children(1)
        Next
        ' Continuing that example, DuplicationEnd is 18, so indices 13..18 go through Duplication
        ' and 19..20 are mutated.
        Dim DuplicationEnd As Integer = CInt(Int(1.5 * CrossCount))
        For i = CrossCount + 1 To Math.Min(DuplicationEnd, SubSet3.GetUpperBound(0))
            ' Duplication returns its input, so these individuals pass into the new population
            ' unchanged.
            SubSet3(i) = Duplication(SubSet3(i))
        Next
        For i = DuplicationEnd + 1 To SubSet3.GetUpperBound(0)
            SubSet3(i) = Mutation(SubSet3(i))
        Next

        'put the 3 subsets together
        Dim Position As Integer = 0
        For i = 0 To SubSet1.GetUpperBound(0)
            NewIndividuals(Position) = SubSet1(i)
            Position = Position + 1
        Next
        For i = 0 To SubSet2.GetUpperBound(0)
            NewIndividuals(Position) = SubSet2(i)
            Position = Position + 1
        Next
        For i = 0 To SubSet3.GetUpperBound(0)
            NewIndividuals(Position) = SubSet3(i)
            Position = Position + 1
        Next

        Dim MinSharpe As Double = 100
        Dim MaxSharpe As Double = -100
        Dim MinSigma As Double = 10
        Dim MaxSigma As Double = -10
        Dim SharpeSum As Double = 0
        Dim SigmaSum As Double = 0
        For i = 0 To NewIndividuals.GetUpperBound(0)

            'make the asset/t allocaiton in order to be able to calculate the portoflio's return and volatility.
            Dim TempAssTAll(0) As PublicStructures.AssetAllocation
            ' As in CreatePopulation, every individual is scored again from its arrays. This
            ' includes duplicated ones and mutated ones, whose scores were reset.
            For j = 0 To NewIndividuals(i).MktArray.GetUpperBound(0)
                If NewIndividuals(i).WghArray(j) > 0 Then
                    If TempAssTAll(0).MktCodes = "" Then
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).MktCodes = NewIndividuals(i).MktArray(j)
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName = GetMktName(NewIndividuals(i).MktArray(j))
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName, SetOfReturns).ExpRet9m, "9m", "1y") / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).ExpSigma12m = SigmaBasedChangedIID(GetMktExpRetVol(TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName, SetOfReturns).ExpVol1w, "1w", "1y") / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).WghValues = NewIndividuals(i).WghArray(j) / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).WghSigns = 1
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).Leverage = 1
                    Else
                        ReDim Preserve TempAssTAll(TempAssTAll.GetUpperBound(0) + 1)
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).MktCodes = NewIndividuals(i).MktArray(j)
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName = GetMktName(NewIndividuals(i).MktArray(j))
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).ExpRet12m = ReturnBaseChanged(GetMktExpRetVol(TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName, SetOfReturns).ExpRet9m, "9m", "1y") / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).ExpSigma12m = SigmaBasedChangedIID(GetMktExpRetVol(TempAssTAll(TempAssTAll.GetUpperBound(0)).MktName, SetOfReturns).ExpVol1w, "1w", "1y") / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).WghValues = NewIndividuals(i).WghArray(j) / 100
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).WghSigns = 1
                        TempAssTAll(TempAssTAll.GetUpperBound(0)).Leverage = 1
                    End If
                End If
            Next

            'assign the Expected Values
            Dim TempPortRetVol As PublicStructures.MarkowOpt
            TempPortRetVol = GetPortfolioRetVol(TempAssTAll, SetOfReturns)
            NewIndividuals(i).ExpRet = TempPortRetVol.ExpRet12m
            NewIndividuals(i).ExpVol = TempPortRetVol.ExpVol12m
            ' Sharpe is return over volatility, the same as in CreatePopulation. A zero volatility
            ' gives Infinity or NaN.
            NewIndividuals(i).Sharpe = TempPortRetVol.ExpRet12m / TempPortRetVol.ExpVol12m
            SharpeSum = SharpeSum + NewIndividuals(i).Sharpe
            SigmaSum = SigmaSum + NewIndividuals(i).ExpVol
            If MinSharpe > NewIndividuals(i).Sharpe Then MinSharpe = NewIndividuals(i).Sharpe
            If MaxSharpe < NewIndividuals(i).Sharpe Then MaxSharpe = NewIndividuals(i).Sharpe
            If MinSigma > NewIndividuals(i).ExpVol Then MinSigma = NewIndividuals(i).ExpVol
            If MaxSigma < NewIndividuals(i).ExpVol Then MaxSigma = NewIndividuals(i).ExpVol
        Next

        'go though the population and assign the survival probabilities
        For i = 0 To NewIndividuals.GetUpperBound(0)
            ' The scaling uses the extremes of the whole new population, so it must follow the
            ' scoring loop.
            NewIndividuals(i).SurvProb = SurvivalProb(MinSharpe, MaxSharpe, NewIndividuals(i).Sharpe,
                                                      MinSigma, MaxSigma, NewIndividuals(i).ExpVol, SharpeWeight)
        Next
        For i = 0 To NewIndividuals.GetUpperBound(0)
            NewIndividuals(i).SurvProb = SurvivalProb(MinSharpe, MaxSharpe, NewIndividuals(i).Sharpe,
                                                      MinSigma, MaxSigma, NewIndividuals(i).ExpVol, SharpeWeight)
        Next

        'assign values to Population
        NewPopulation.Individuals = CType(NewIndividuals.Clone, PublicStructures.Individual())
        NewPopulation.MaxSharpe = MaxSharpe
        NewPopulation.MinSharpe = MinSharpe
        NewPopulation.MinVol = MinSigma
        NewPopulation.MaxVol = MaxSigma
        ' The averages are taken over every slot of the new population.
        NewPopulation.AvgSharpe = SharpeSum / NewPopulation.Individuals.Length
        NewPopulation.AvgVol = SigmaSum / NewPopulation.Individuals.Length

        Return NewPopulation

    End Function

    ''' <summary>Remove duplicates inside an Individual.</summary>
    ''' <param name="InitialIndividual">The initial Individual that is to be checked for duplicates.</param>
    ''' <remarks>It checks an Individual for duplicates inside the market array.</remarks>
    Public Function RemoveDuplicates(ByVal InitialIndividual As PublicStructures.Individual) As PublicStructures.Individual


        'dimes the initial individual as the in-checks
        Dim CheckedIndividual As New PublicStructures.Individual
        ReDim CheckedIndividual.MktArray(0)
        ReDim CheckedIndividual.WghArray(0)

        'lets phrase the first item of the initial array to the checked individual
        CheckedIndividual.MktArray(0) = InitialIndividual.MktArray(0)
        CheckedIndividual.WghArray(0) = InitialIndividual.WghArray(0)

        'loop trough the initial array and check for duplicates
        Dim DuplicateChecked As Boolean
        For j = 1 To InitialIndividual.MktArray.GetUpperBound(0)
            DuplicateChecked = False
            For i = 0 To CheckedIndividual.MktArray.GetUpperBound(0)
                If CheckedIndividual.MktArray(i) = InitialIndividual.MktArray(j) Then
                    DuplicateChecked = True
                    ' The duplicate's weight joins its first occurrence, so the weights still sum to 100.
                    CheckedIndividual.WghArray(i) = CheckedIndividual.WghArray(i) + InitialIndividual.WghArray(j)
                End If
            Next
            If Not DuplicateChecked Then
                ReDim Preserve CheckedIndividual.MktArray(CheckedIndividual.MktArray.GetUpperBound(0) + 1)
                ReDim Preserve CheckedIndividual.WghArray(CheckedIndividual.WghArray.GetUpperBound(0) + 1)
                CheckedIndividual.MktArray(CheckedIndividual.MktArray.GetUpperBound(0)) = InitialIndividual.MktArray(j)
                CheckedIndividual.WghArray(CheckedIndividual.WghArray.GetUpperBound(0)) = InitialIndividual.WghArray(j)
            End If
        Next

        Return CheckedIndividual

    End Function

End Module
