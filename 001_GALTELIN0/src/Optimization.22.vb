' Builds one averaged portfolio from the return and volatility pairs listed in GridAverage, then
' reports on it in the form. GetAvgPtf fetches the portfolio behind each row with GetPortfolio,
' averages the signed weights slot by slot, and rescales them to four decimals. It expands the
' non-zero slots into AssetAllocation records filled by PublicFunctions lookups. Those records
' feed PortfolioFunctions for return, volatility and marginal risk, which fill the contribution
' tree and two text boxes. The text boxes are then read back to test seven client risk profiles
' loaded from a text file, and the results set icons, tooltips and a weights tree.
Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

#Region "AsetNAME"

#Region "Subs - Optimization"

    ''' <summary>
    ''' Runs the whole averaged-portfolio pipeline in one pass and has no return value; every result
    ''' lands in form controls (TxtAvgRet, TxtAvgVol, TreeAvgContrib, AvgP1 to AvgP7 with their
    ''' tooltips, TreeAvgWghts). The steps must stay in order: the profile tests read the two text
    ''' boxes written midway, so moving those assignments later would make the tests parse stale or
    ''' empty text. The sub exits early, leaving the controls untouched, when GridAverage has no
    ''' rows or when the client risk profile file cannot be found.
    ''' </summary>
    Public Sub GetAvgPtf()

        ' The saved user settings are loaded up front, but only ClrpPath and ClrpFile are used, to
        ' locate the client risk profile file near the end.
        Dim ThisUserSet As PublicStructures.UserSettings

        ThisUserSet = DataBaseFunctions.GetSavedUserSettings

        ' currentPtf is a local structure, so its Wgh fields start at zero. The averaging loop
        ' adds into them, and a non-zero start would shift every average.
        Dim currentPtf As PublicStructures.OptimalPortfolios

        ' With no rows there is nothing to average, and NumPtfs would be zero in the divisions
        ' below, so the sub returns before any control is touched.
        If GridAverage.Rows.Count = 0 Then Exit Sub

        Dim i As Integer
        Dim NumPtfs As Integer
        NumPtfs = GridAverage.Rows.Count
        ' AvgPtfs holds one fetched portfolio per grid row, in row order. Index 0 is special
        ' because its codes and leverages become those of the averaged portfolio.
        Dim AvgPtfs(NumPtfs - 1) As PublicStructures.OptimalPortfolios

        Dim Ret As Double
        Dim Vol As Double

        For i = 0 To NumPtfs - 1
            ' Column 0 holds the return and column 1 the volatility, both as percent text. Only
            ' the "%" sign is removed, and nothing is divided by 100, so "4.5%" reaches
            ' GetPortfolio as 4.5. CDbl parses with the current culture's decimal separator, so
            ' the grid text has to match it.
            Ret = CDbl(Replace(GridAverage.Item(0, i).Value, "%", ""))
            Vol = CDbl(Replace(GridAverage.Item(1, i).Value, "%", ""))
            ' GetPortfolio is given the parsed pair and returns an OptimalPortfolios record. Its
            ' twelve Code, Wgh, Sign and Lev slots are what the rest of the sub averages and
            ' expands.
            AvgPtfs(i) = GetPortfolio(Ret, Vol)
        Next

        ' Codes and leverages are copied from the first row's portfolio only. The averaging below
        ' adds slot 1 to slot 1 and so on, so the result is meaningful only when every row's
        ' portfolio holds the same market in the same slot.
        currentPtf.Code1 = AvgPtfs(0).Code1
        currentPtf.Code2 = AvgPtfs(0).Code2
        currentPtf.Code3 = AvgPtfs(0).Code3
        currentPtf.Code4 = AvgPtfs(0).Code4
        currentPtf.Code5 = AvgPtfs(0).Code5
        currentPtf.Code6 = AvgPtfs(0).Code6
        currentPtf.Code7 = AvgPtfs(0).Code7
        currentPtf.Code8 = AvgPtfs(0).Code8
        currentPtf.Code9 = AvgPtfs(0).Code9
        currentPtf.Code10 = AvgPtfs(0).Code10
        currentPtf.Code11 = AvgPtfs(0).Code11
        currentPtf.Code12 = AvgPtfs(0).Code12
        currentPtf.Lev1 = AvgPtfs(0).Lev1
        currentPtf.Lev2 = AvgPtfs(0).Lev2
        currentPtf.Lev3 = AvgPtfs(0).Lev3
        currentPtf.Lev4 = AvgPtfs(0).Lev4
        currentPtf.Lev5 = AvgPtfs(0).Lev5
        currentPtf.Lev6 = AvgPtfs(0).Lev6
        currentPtf.Lev7 = AvgPtfs(0).Lev7
        currentPtf.Lev8 = AvgPtfs(0).Lev8
        currentPtf.Lev9 = AvgPtfs(0).Lev9
        currentPtf.Lev10 = AvgPtfs(0).Lev10
        currentPtf.Lev11 = AvgPtfs(0).Lev11
        currentPtf.Lev12 = AvgPtfs(0).Lev12

        'AVERAGE

        For i = 0 To NumPtfs - 1
            ' Each slot's weight is made signed by multiplying it by its Sign, then divided by
            ' NumPtfs and accumulated, which gives the arithmetic mean of the signed exposures.
            ' Example with two rows: slot 1 is 0.3 long in one and 0.1 short in the other, so (0.3
            ' × 1 + 0.1 × -1) / 2 = 0.1. Opposite positions therefore offset, and a slot whose
            ' longs and shorts cancel averages to exactly zero.
            currentPtf.Wgh1 = currentPtf.Wgh1 + (AvgPtfs(i).Wgh1 * AvgPtfs(i).Sign1) / NumPtfs
            currentPtf.Wgh2 = currentPtf.Wgh2 + (AvgPtfs(i).Wgh2 * AvgPtfs(i).Sign2) / NumPtfs
            currentPtf.Wgh3 = currentPtf.Wgh3 + (AvgPtfs(i).Wgh3 * AvgPtfs(i).Sign3) / NumPtfs
            currentPtf.Wgh4 = currentPtf.Wgh4 + (AvgPtfs(i).Wgh4 * AvgPtfs(i).Sign4) / NumPtfs
            currentPtf.Wgh5 = currentPtf.Wgh5 + (AvgPtfs(i).Wgh5 * AvgPtfs(i).Sign5) / NumPtfs
            currentPtf.Wgh6 = currentPtf.Wgh6 + (AvgPtfs(i).Wgh6 * AvgPtfs(i).Sign6) / NumPtfs
            currentPtf.Wgh7 = currentPtf.Wgh7 + (AvgPtfs(i).Wgh7 * AvgPtfs(i).Sign7) / NumPtfs
            currentPtf.Wgh8 = currentPtf.Wgh8 + (AvgPtfs(i).Wgh8 * AvgPtfs(i).Sign8) / NumPtfs
            currentPtf.Wgh9 = currentPtf.Wgh9 + (AvgPtfs(i).Wgh9 * AvgPtfs(i).Sign9) / NumPtfs
            currentPtf.Wgh10 = currentPtf.Wgh10 + (AvgPtfs(i).Wgh10 * AvgPtfs(i).Sign10) / NumPtfs
            currentPtf.Wgh11 = currentPtf.Wgh11 + (AvgPtfs(i).Wgh11 * AvgPtfs(i).Sign11) / NumPtfs
            currentPtf.Wgh12 = currentPtf.Wgh12 + (AvgPtfs(i).Wgh12 * AvgPtfs(i).Sign12) / NumPtfs
        Next

        'sign e wgh assoluto
        currentPtf.Sign1 = Math.Sign(currentPtf.Wgh1)
        ' Math.Sign of a Double returns -1, 0 or 1, so a slot averaging to zero gets sign 0. Its
        ' weight also stays zero and the slot is dropped when the assets are collected.
        currentPtf.Sign2 = Math.Sign(currentPtf.Wgh2)
        currentPtf.Sign3 = Math.Sign(currentPtf.Wgh3)
        currentPtf.Sign4 = Math.Sign(currentPtf.Wgh4)
        currentPtf.Sign5 = Math.Sign(currentPtf.Wgh5)
        currentPtf.Sign6 = Math.Sign(currentPtf.Wgh6)
        currentPtf.Sign7 = Math.Sign(currentPtf.Wgh7)
        currentPtf.Sign8 = Math.Sign(currentPtf.Wgh8)
        currentPtf.Sign9 = Math.Sign(currentPtf.Wgh9)
        currentPtf.Sign10 = Math.Sign(currentPtf.Wgh10)
        currentPtf.Sign11 = Math.Sign(currentPtf.Wgh11)
        currentPtf.Sign12 = Math.Sign(currentPtf.Wgh12)

        ' The sign has already been saved in the Sign fields, so the weights become magnitudes.
        ' Long and short exposures are then treated alike when the weights are rescaled to a total
        ' of 1.
        currentPtf.Wgh1 = Math.Abs(currentPtf.Wgh1)
        currentPtf.Wgh2 = Math.Abs(currentPtf.Wgh2)
        currentPtf.Wgh3 = Math.Abs(currentPtf.Wgh3)
        currentPtf.Wgh4 = Math.Abs(currentPtf.Wgh4)
        currentPtf.Wgh5 = Math.Abs(currentPtf.Wgh5)
        currentPtf.Wgh6 = Math.Abs(currentPtf.Wgh6)
        currentPtf.Wgh7 = Math.Abs(currentPtf.Wgh7)
        currentPtf.Wgh8 = Math.Abs(currentPtf.Wgh8)
        currentPtf.Wgh9 = Math.Abs(currentPtf.Wgh9)
        currentPtf.Wgh10 = Math.Abs(currentPtf.Wgh10)
        currentPtf.Wgh11 = Math.Abs(currentPtf.Wgh11)
        currentPtf.Wgh12 = Math.Abs(currentPtf.Wgh12)

        ' MaxWgh tracks the largest rounded weight and SumMaxWgh their running total, both needed
        ' by the residual step below. AssetNumb counts the slots that stay non-zero after rounding
        ' and later sizes every per-asset array.
        Dim MaxWgh As Double = 0
        Dim SumMaxWgh As Double = 0
        Dim AssetNumb As Integer = 0

        ' SumWgh is the gross exposure, the sum of absolute averaged weights. Dividing by it
        ' rescales the weights so their magnitudes add to 1. Example: magnitudes 0.1 and 0.3 give
        ' SumWgh 0.4, then 0.25 and 0.75.
        Dim SumWgh As Double = currentPtf.Wgh1 + currentPtf.Wgh2 + currentPtf.Wgh3 + currentPtf.Wgh4
        SumWgh = SumWgh + currentPtf.Wgh5 + currentPtf.Wgh6 + currentPtf.Wgh7 + currentPtf.Wgh8
        SumWgh = SumWgh + currentPtf.Wgh9 + currentPtf.Wgh10 + currentPtf.Wgh11 + currentPtf.Wgh12

        'ALLOC%
        currentPtf.Wgh1 = Math.Round(currentPtf.Wgh1 / SumWgh, 4)
        ' The count is taken after rounding, so a slot whose share is below 0.00005 rounds to 0
        ' and is not counted. Example: 0.00004 / 1 rounds to 0.0000 and is left out of AssetNumb.
        ' Math.Round without a mode rounds exact midpoints to the even digit.
        If currentPtf.Wgh1 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh1
        ' The comparison uses >=, so on a tie MaxWgh ends with the same value and the residual
        ' step picks the first slot holding it.
        If currentPtf.Wgh1 >= MaxWgh Then MaxWgh = currentPtf.Wgh1

        currentPtf.Wgh2 = Math.Round(currentPtf.Wgh2 / SumWgh, 4)
        If currentPtf.Wgh2 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh2
        If currentPtf.Wgh2 >= MaxWgh Then MaxWgh = currentPtf.Wgh2

        currentPtf.Wgh3 = Math.Round(currentPtf.Wgh3 / SumWgh, 4)
        If currentPtf.Wgh3 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh3
        If currentPtf.Wgh3 >= MaxWgh Then MaxWgh = currentPtf.Wgh3

        currentPtf.Wgh4 = Math.Round(currentPtf.Wgh4 / SumWgh, 4)
        If currentPtf.Wgh4 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh4
        If currentPtf.Wgh4 >= MaxWgh Then MaxWgh = currentPtf.Wgh4

        currentPtf.Wgh5 = Math.Round(currentPtf.Wgh5 / SumWgh, 4)
        If currentPtf.Wgh5 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh5
        If currentPtf.Wgh5 >= MaxWgh Then MaxWgh = currentPtf.Wgh5

        currentPtf.Wgh6 = Math.Round(currentPtf.Wgh6 / SumWgh, 4)
        If currentPtf.Wgh6 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh6
        If currentPtf.Wgh6 >= MaxWgh Then MaxWgh = currentPtf.Wgh6

        currentPtf.Wgh7 = Math.Round(currentPtf.Wgh7 / SumWgh, 4)
        If currentPtf.Wgh7 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh7
        If currentPtf.Wgh7 >= MaxWgh Then MaxWgh = currentPtf.Wgh7

        currentPtf.Wgh8 = Math.Round(currentPtf.Wgh8 / SumWgh, 4)
        If currentPtf.Wgh8 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh8
        If currentPtf.Wgh8 >= MaxWgh Then MaxWgh = currentPtf.Wgh8

        currentPtf.Wgh9 = Math.Round(currentPtf.Wgh9 / SumWgh, 4)
        If currentPtf.Wgh9 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh9
        If currentPtf.Wgh9 >= MaxWgh Then MaxWgh = currentPtf.Wgh9

        currentPtf.Wgh10 = Math.Round(currentPtf.Wgh10 / SumWgh, 4)
        If currentPtf.Wgh10 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh10
        If currentPtf.Wgh10 >= MaxWgh Then MaxWgh = currentPtf.Wgh10

        currentPtf.Wgh11 = Math.Round(currentPtf.Wgh11 / SumWgh, 4)
        If currentPtf.Wgh11 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh11
        If currentPtf.Wgh11 >= MaxWgh Then MaxWgh = currentPtf.Wgh11

        currentPtf.Wgh12 = Math.Round(currentPtf.Wgh12 / SumWgh, 4)
        If currentPtf.Wgh12 <> 0 Then AssetNumb = AssetNumb + 1
        SumMaxWgh = SumMaxWgh + currentPtf.Wgh12
        If currentPtf.Wgh12 >= MaxWgh Then MaxWgh = currentPtf.Wgh12

        ' NumOfAssets equals the number of non-zero rounded slots. It sizes AssetAlloc and the
        ' correlation matrix, and bounds every loop over assets further down. When no slot
        ' survives it is 0, and the arrays are declared with upper bound -1, which makes them
        ' empty.
        currentPtf.NumOfAssets = AssetNumb

        ' Rounding to four decimals can leave the weights a few ten-thousandths away from 1, so
        ' the residual 1 - SumMaxWgh is added to the largest weight to bring the total back to 1.
        ' Example: magnitudes 1, 1 and 4 give 0.1667, 0.1667 and 0.6667, total 1.0001, so the
        ' largest becomes 0.6666. The test is exact equality with MaxWgh, and only the first slot
        ' tied for the largest receives the residual. This step must run after the count and sum
        ' above and before AssetAlloc is filled.
        If currentPtf.Wgh1 = MaxWgh Then currentPtf.Wgh1 = currentPtf.Wgh1 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh2 = MaxWgh Then currentPtf.Wgh2 = currentPtf.Wgh2 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh3 = MaxWgh Then currentPtf.Wgh3 = currentPtf.Wgh3 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh4 = MaxWgh Then currentPtf.Wgh4 = currentPtf.Wgh4 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh5 = MaxWgh Then currentPtf.Wgh5 = currentPtf.Wgh5 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh6 = MaxWgh Then currentPtf.Wgh6 = currentPtf.Wgh6 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh7 = MaxWgh Then currentPtf.Wgh7 = currentPtf.Wgh7 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh8 = MaxWgh Then currentPtf.Wgh8 = currentPtf.Wgh8 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh9 = MaxWgh Then currentPtf.Wgh9 = currentPtf.Wgh9 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh10 = MaxWgh Then currentPtf.Wgh10 = currentPtf.Wgh10 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh11 = MaxWgh Then currentPtf.Wgh11 = currentPtf.Wgh11 + (1 - SumMaxWgh) : SumMaxWgh = 1
        If currentPtf.Wgh12 = MaxWgh Then currentPtf.Wgh12 = currentPtf.Wgh12 + (1 - SumMaxWgh) : SumMaxWgh = 1

        'RIEMPIE ARRAY ASSET

        Dim AssetAlloc(currentPtf.NumOfAssets - 1) As PublicStructures.AssetAllocation
        ' k is the next free position in AssetAlloc. It advances only when a slot is copied, so
        ' the array is packed in slot order with no gaps for zero-weight slots.
        Dim k As Integer = 0

        ' A slot is copied only when it has a code, a non-zero rounded weight, and a free position
        ' below AssetNumb. The position test keeps k inside the array. A slot with a weight but an
        ' empty code is passed over, and in that case the trailing entries of AssetAlloc keep
        ' their default values.
        If currentPtf.Code1 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh1 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code1
            AssetAlloc(k).WghValues = currentPtf.Wgh1
            AssetAlloc(k).WghSigns = currentPtf.Sign1
            AssetAlloc(k).Leverage = currentPtf.Lev1
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            ' The market's nine-month expected return for the selected reference return is scaled
            ' linearly to twelve months. Example: ExpRet9m of 6 gives 6 / 9 × 12 = 8.
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            ' The market's expected volatility from GetExpVol goes through SigmaBasedChangedIID
            ' from the "1w" basis to "1y" and is then divided by 100. The result, ExpSigma12m, is
            ' multiplied directly with the weights in the marginal risk loop.
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        ' Slots 2 to 12 repeat the same copy and lookups. Because the same k advances across all
        ' twelve blocks, each copied slot lands in the next free position.
        If currentPtf.Code2 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh2 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code2
            AssetAlloc(k).WghValues = currentPtf.Wgh2
            AssetAlloc(k).WghSigns = currentPtf.Sign2
            AssetAlloc(k).Leverage = currentPtf.Lev2
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        If currentPtf.Code3 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh3 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code3
            AssetAlloc(k).WghValues = currentPtf.Wgh3
            AssetAlloc(k).WghSigns = currentPtf.Sign3
            AssetAlloc(k).Leverage = currentPtf.Lev3
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        If currentPtf.Code4 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh4 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code4
            AssetAlloc(k).WghValues = currentPtf.Wgh4
            AssetAlloc(k).WghSigns = currentPtf.Sign4
            AssetAlloc(k).Leverage = currentPtf.Lev4
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        If currentPtf.Code5 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh5 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code5
            AssetAlloc(k).WghValues = currentPtf.Wgh5
            AssetAlloc(k).WghSigns = currentPtf.Sign5
            AssetAlloc(k).Leverage = currentPtf.Lev5
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        If currentPtf.Code6 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh6 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code6
            AssetAlloc(k).WghValues = currentPtf.Wgh6
            AssetAlloc(k).WghSigns = currentPtf.Sign6
            AssetAlloc(k).Leverage = currentPtf.Lev6
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        If currentPtf.Code7 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh7 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code7
            AssetAlloc(k).WghValues = currentPtf.Wgh7
            AssetAlloc(k).WghSigns = currentPtf.Sign7
            AssetAlloc(k).Leverage = currentPtf.Lev7
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        If currentPtf.Code8 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh8 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code8
            AssetAlloc(k).WghValues = currentPtf.Wgh8
            AssetAlloc(k).WghSigns = currentPtf.Sign8
            AssetAlloc(k).Leverage = currentPtf.Lev8
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        If currentPtf.Code9 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh9 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code9
            AssetAlloc(k).WghValues = currentPtf.Wgh9
            AssetAlloc(k).WghSigns = currentPtf.Sign9
            AssetAlloc(k).Leverage = currentPtf.Lev9
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        If currentPtf.Code10 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh10 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code10
            AssetAlloc(k).WghValues = currentPtf.Wgh10
            AssetAlloc(k).WghSigns = currentPtf.Sign10
            AssetAlloc(k).Leverage = currentPtf.Lev10
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        If currentPtf.Code11 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh11 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code11
            AssetAlloc(k).WghValues = currentPtf.Wgh11
            AssetAlloc(k).WghSigns = currentPtf.Sign11
            AssetAlloc(k).Leverage = currentPtf.Lev11
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If
        If currentPtf.Code12 <> "" And k <= AssetNumb - 1 And Not currentPtf.Wgh12 = 0 Then
            AssetAlloc(k).MktCodes = currentPtf.Code12
            AssetAlloc(k).WghValues = currentPtf.Wgh12
            AssetAlloc(k).WghSigns = currentPtf.Sign12
            AssetAlloc(k).Leverage = currentPtf.Lev12
            'RIEMPIE ARRAY ASSET
            AssetAlloc(k).MktName = PublicFunctions.GetMktName(AssetAlloc(k).MktCodes)
            AssetAlloc(k).Curncy = PublicFunctions.GetMktCrncy(AssetAlloc(k).MktName)
            AssetAlloc(k).AssetClass = PublicFunctions.GetMktClass(AssetAlloc(k).MktName)
            AssetAlloc(k).GeoArea = PublicFunctions.GetMktArea(AssetAlloc(k).MktName)
            AssetAlloc(k).ExpRet12m = PublicFunctions.GetMktExpRetVol(AssetAlloc(k).MktName, GetSelectedRefReturn).ExpRet9m / 9 * 12
            AssetAlloc(k).ExpSigma12m = (PortfolioFunctions.SigmaBasedChangedIID(GetExpVol(AssetAlloc(k).MktName), "1w", "1y")) / (100)
            k = k + 1
        End If

        Dim cellrho As Double
        ' currentRho is a full square matrix over the portfolio's assets, indexed in the same
        ' packed order as AssetAlloc. Both orders of each pair and the diagonal are stored, so the
        ' marginal risk loop can index it by (k, k1) directly.
        Dim currentRho(currentPtf.NumOfAssets - 1, currentPtf.NumOfAssets - 1) As PublicStructures.RhoPairs
        ' rhoArr copies every row of DataGridRho, whatever markets it covers. It is the lookup
        ' table passed to GetRhoCoefficient for each pair.
        Dim rhoArr(DataGridRho.Rows.Count - 1) As PublicStructures.RhoPairs

        cellrho = DataGridRho.Rows.Count
        For i = 0 To DataGridRho.Rows.Count - 1
            ' Columns 0 and 2 hold the two market codes of a pair and column 4 the correlation;
            ' the values are converted implicitly to the RhoPairs fields.
            rhoArr(i).Mkt1 = DataGridRho.Item(0, i).Value
            rhoArr(i).Mkt2 = DataGridRho.Item(2, i).Value
            rhoArr(i).Rho = DataGridRho.Item(4, i).Value
        Next

        'riempie matrice di rho corrispondenti ai marketcodes presenti in portafoglio
        Dim k1 As Integer
        ' Every ordered pair of assets, including an asset with itself, is looked up separately,
        ' so a portfolio of n assets makes n × n calls to GetRhoCoefficient.
        For k = 0 To currentPtf.NumOfAssets - 1
            For k1 = 0 To currentPtf.NumOfAssets - 1
                currentRho(k, k1).Mkt1 = AssetAlloc(k).MktCodes
                currentRho(k, k1).Mkt2 = AssetAlloc(k1).MktCodes
                ' The pair is matched against rhoArr by market codes (MktCodes), not by names, so
                ' the codes in DataGridRho must use the same form as the portfolio slots.
                currentRho(k, k1).Rho = GetRhoCoefficient(currentRho(k, k1).Mkt1, currentRho(k, k1).Mkt2, rhoArr)
            Next
        Next

        'CALCOLA RISK/RETURN PONDERAZIONI ASSETS
        Dim currentPortfolio As PublicStructures.MarkowOpt
        ' The packed AssetAlloc array and the selected reference return go to GetPortfolioRetVol.
        ' The returned MarkowOpt gives the averaged portfolio's one-year expected return and
        ' volatility.
        currentPortfolio = PortfolioFunctions.GetPortfolioRetVol(AssetAlloc, GetSelectedRefReturn())

        currentPtf.Ret1y = currentPortfolio.ExpRet12m
        currentPtf.Vol1y = currentPortfolio.ExpVol12m

        ' The two figures are on different scales: Ret1y is divided by 100 before FormatPercent,
        ' while Vol1y is formatted as is. Example: Ret1y 6.2 shows as "6.20%" and Vol1y 0.085 as
        ' "8.50%". Both boxes are parsed again by the profile rules further down, so this
        ' formatting sets what those rules read.
        TxtAvgRet.Text = FormatPercent(currentPtf.Ret1y / 100, 2)
        TxtAvgVol.Text = FormatPercent(currentPtf.Vol1y, 2)

        'CALCOLO DEI MARGINAL RISK

        For k = 0 To AssetNumb - 1
            For k1 = 0 To AssetNumb - 1
                ' For each asset k, this adds σk × σk1 × signed levered weight of k1 × ρ(k,k1)
                ' over all k1. That is row k of the covariance matrix multiplied by the exposure
                ' vector. MarginalRisk starts at the structure's default of zero because
                ' AssetAlloc was just declared.
                AssetAlloc(k).MarginalRisk = AssetAlloc(k).MarginalRisk + AssetAlloc(k).ExpSigma12m * AssetAlloc(k1).ExpSigma12m * _
                AssetAlloc(k1).WghValues * AssetAlloc(k1).WghSigns * _
                AssetAlloc(k1).Leverage * currentRho(k, k1).Rho
            Next
            ' Dividing by the portfolio volatility gives the marginal risk of asset k. Example
            ' with one asset: σ 0.2, weight 1, long, leverage 1, ρ 1, Vol1y 0.2 gives 0.2 × 0.2 /
            ' 0.2 = 0.2. When Vol1y equals the square root of the same quadratic form, marginal
            ' risk times exposure summed over assets returns Vol1y.
            AssetAlloc(k).MarginalRisk = AssetAlloc(k).MarginalRisk / currentPtf.Vol1y
        Next

        ' Seven totals of risk contribution, one per asset class bucket. Each starts at zero, and
        ' a bucket left at zero gets no node in the contribution tree.
        Dim AvgEquityDistr As Double
        Dim AvgDebtDistr As Double
        Dim AvgLiquidityDistr As Double
        Dim AvgCommoditiesDistr As Double
        Dim AvgPrivEquityDistr As Double
        Dim AvgRealEstateDistr As Double
        Dim AvgOtherDistr As Double

        For k = 0 To AssetNumb - 1
            ' An asset's contribution is its marginal risk times its signed, levered weight, so
            ' short positions subtract from their class total. Each AssetClass is compared with
            ' six fixed labels, and exactly one of the seven totals receives it.
            If AssetAlloc(k).AssetClass = "Equity" Then AvgEquityDistr = AvgEquityDistr + AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).WghSigns * AssetAlloc(k).Leverage
            If AssetAlloc(k).AssetClass = "Debt" Then AvgDebtDistr = AvgDebtDistr + AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).WghSigns * AssetAlloc(k).Leverage
            If AssetAlloc(k).AssetClass = "Liquidity" Then AvgLiquidityDistr = AvgLiquidityDistr + AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).WghSigns * AssetAlloc(k).Leverage
            If AssetAlloc(k).AssetClass = "Commodities" Then AvgCommoditiesDistr = AvgCommoditiesDistr + AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).WghSigns * AssetAlloc(k).Leverage
            If AssetAlloc(k).AssetClass = "Private Equity" Then AvgPrivEquityDistr = AvgPrivEquityDistr + AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).WghSigns * AssetAlloc(k).Leverage
            If AssetAlloc(k).AssetClass = "Real Estate" Then AvgRealEstateDistr = AvgRealEstateDistr + AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).WghSigns * AssetAlloc(k).Leverage
            ' Any class text that matches none of the six labels, including an empty one, is added
            ' to the Other bucket.
            If Not AssetAlloc(k).AssetClass = "Equity" AndAlso Not AssetAlloc(k).AssetClass = "Debt" AndAlso Not AssetAlloc(k).AssetClass = "Liquidity" AndAlso Not AssetAlloc(k).AssetClass = "Commodities" AndAlso Not AssetAlloc(k).AssetClass = "Private Equity" AndAlso Not AssetAlloc(k).AssetClass = "Real Estate" Then AvgOtherDistr = AvgOtherDistr + AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).WghSigns * AssetAlloc(k).Leverage
        Next

        'TREEVIEW
        'MARGINAL RISK CONTRIBUTION
        TreeAvgContrib.Nodes.Clear()
        ' ind is the index of the next top-level node in TreeAvgContrib. Buckets with a zero total
        ' add no node, so ind rises only when a node is added, keeping children under the right
        ' parent. Example: Equity zero and Debt non-zero put Debt at index 0.
        Dim ind As Integer = 0

        ' Each bucket gets a parent node showing its total as a percent with two decimals,
        ' followed by one child per asset of that class.
        If Not AvgEquityDistr = 0 Then
            TreeAvgContrib.Nodes.Add(FormatPercent(AvgEquityDistr, 2) & " " & "Equity")
            For k = 0 To AssetNumb - 1
                ' The child figure is marginal risk × weight × leverage, without the sign factor
                ' used in the class total. The asset name is looked up again from the code, not
                ' taken from MktName.
                If AssetAlloc(k).AssetClass = "Equity" Then TreeAvgContrib.Nodes(ind).Nodes.Add(FormatPercent(AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).Leverage, 2) & " " & PublicFunctions.GetMktName(AssetAlloc(k).MktCodes))
            Next
            ind = ind + 1
        End If

        ' Debt, Liquidity, Commodities, Private Equity, Real Estate and Other repeat the Equity
        ' pattern, each using the current ind as its parent index.
        If Not AvgDebtDistr = 0 Then
            TreeAvgContrib.Nodes.Add(FormatPercent(AvgDebtDistr, 2) & " " & "Debt")
            For k = 0 To AssetNumb - 1
                If AssetAlloc(k).AssetClass = "Debt" Then TreeAvgContrib.Nodes(ind).Nodes.Add(FormatPercent(AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).Leverage, 2) & " " & PublicFunctions.GetMktName(AssetAlloc(k).MktCodes))
            Next
            ind = ind + 1
        End If

        If Not AvgLiquidityDistr = 0 Then
            TreeAvgContrib.Nodes.Add(FormatPercent(AvgLiquidityDistr, 2) & " " & "Liquidity")
            For k = 0 To AssetNumb - 1
                If AssetAlloc(k).AssetClass = "Liquidity" Then TreeAvgContrib.Nodes(ind).Nodes.Add(FormatPercent(AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).Leverage, 2) & " " & PublicFunctions.GetMktName(AssetAlloc(k).MktCodes))
            Next
            ind = ind + 1
        End If

        If Not AvgCommoditiesDistr = 0 Then
            TreeAvgContrib.Nodes.Add(FormatPercent(AvgCommoditiesDistr, 2) & " " & "Commodities")
            For k = 0 To AssetNumb - 1
                If AssetAlloc(k).AssetClass = "Commodities" Then TreeAvgContrib.Nodes(ind).Nodes.Add(FormatPercent(AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).Leverage, 2) & " " & PublicFunctions.GetMktName(AssetAlloc(k).MktCodes))
            Next
            ind = ind + 1
        End If

        If Not AvgPrivEquityDistr = 0 Then
            ' The node label here is "Private equity", while the class is matched as "Private
            ' Equity"; the label is display text only.
            TreeAvgContrib.Nodes.Add(FormatPercent(AvgPrivEquityDistr, 2) & " " & "Private equity")
            For k = 0 To AssetNumb - 1
                If AssetAlloc(k).AssetClass = "Private Equity" Then TreeAvgContrib.Nodes(ind).Nodes.Add(FormatPercent(AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).Leverage, 2) & " " & PublicFunctions.GetMktName(AssetAlloc(k).MktCodes))
            Next
            ind = ind + 1
        End If

        If Not AvgRealEstateDistr = 0 Then
            TreeAvgContrib.Nodes.Add(FormatPercent(AvgRealEstateDistr, 2) & " " & "Real estate")
            For k = 0 To AssetNumb - 1
                If AssetAlloc(k).AssetClass = "Real Estate" Then TreeAvgContrib.Nodes(ind).Nodes.Add(FormatPercent(AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).Leverage, 2) & " " & PublicFunctions.GetMktName(AssetAlloc(k).MktCodes))
            Next
            ind = ind + 1
        End If

        If Not AvgOtherDistr = 0 Then
            TreeAvgContrib.Nodes.Add(FormatPercent(AvgOtherDistr, 2) & " " & "Other")
            For k = 0 To AssetNumb - 1
                ' The Other children use the same six-way negative test as the Other total, so
                ' every asset counted in that total appears under its node.
                If Not AssetAlloc(k).AssetClass = "Equity" AndAlso Not AssetAlloc(k).AssetClass = "Debt" AndAlso Not AssetAlloc(k).AssetClass = "Liquidity" AndAlso Not AssetAlloc(k).AssetClass = "Commodities" AndAlso Not AssetAlloc(k).AssetClass = "Private Equity" AndAlso Not AssetAlloc(k).AssetClass = "Real Estate" Then TreeAvgContrib.Nodes(ind).Nodes.Add(FormatPercent(AssetAlloc(k).MarginalRisk * AssetAlloc(k).WghValues * AssetAlloc(k).Leverage, 2) & " " & PublicFunctions.GetMktName(AssetAlloc(k).MktCodes))
            Next
            ind = ind + 1
        End If

        'CALCOLO MAPPATURA BUSINESS. RISK PROFILE AVERAGE PORTFOLIOS

        Dim CurrCode As String = cb_Crncy.Text

        For k = 0 To AssetNumb - 1
            ' Each asset's risk profile is looked up by market code and the currency chosen in
            ' cb_Crncy, so changing the currency can move an asset into a different risk band.
            AssetAlloc(k).MktRiskProfile = GetMktRiskProfile(AssetAlloc(k).MktCodes, CurrCode)
        Next

        Dim MktClassVeryLow As Double
        Dim MktClassLow As Double
        Dim MktClassMedium As Double
        Dim MktClassHigh As Double
        Dim MktClassVeryHigh As Double

        For k = 0 To AssetNumb - 1
            ' Weights are added into five bands by the exact Risk label. WghValues are magnitudes,
            ' so long and short positions count alike, and an asset with any other label adds to
            ' no band. Because the weights add to 1, the five totals add to at most 1.
            Select Case AssetAlloc(k).MktRiskProfile.Risk
                Case "Very low"
                    MktClassVeryLow = MktClassVeryLow + AssetAlloc(k).WghValues
                Case "Low"
                    MktClassLow = MktClassLow + AssetAlloc(k).WghValues
                Case "Medium"
                    MktClassMedium = MktClassMedium + AssetAlloc(k).WghValues
                Case "High"
                    MktClassHigh = MktClassHigh + AssetAlloc(k).WghValues
                Case "Very high"
                    MktClassVeryHigh = MktClassVeryHigh + AssetAlloc(k).WghValues
            End Select

        Next

        ' Seven client profiles, indexes 0 to 6, matched in that order to icons AvgP1 to AvgP7.
        ' Entries not filled from the file keep their default values.
        Dim ClientRiskProfileArr(6) As PublicStructures.ClientRiskProfile

        ' The expected file path joins the saved folder and file name with a backslash.
        ' OpenFileClrp keeps this path even if the dialog below is never shown.
        OpenFileClrp.InitialDirectory = ThisUserSet.ClrpPath
        OpenFileClrp.FileName = OpenFileClrp.InitialDirectory & "\" & ThisUserSet.ClrpFile

        ' When the file is missing, Yes opens the file dialog so the user can choose one, No ends
        ' the sub, and Cancel goes on to the second existence check, which then exits because the
        ' path still points to a missing file.
        If Not FileIO.FileSystem.FileExists(OpenFileClrp.FileName) Then
            Dim msgbxclrp As DialogResult = MessageBox.Show("Cercare nel computer locale?", "Default Clrp non trovato", MessageBoxButtons.YesNoCancel)
            If msgbxclrp = Windows.Forms.DialogResult.Yes Then
                OpenFileClrp.ShowDialog()
            End If
            If msgbxclrp = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' ClrpFile holds whatever the dialog left in FileName: the user's choice, or the original
        ' path if the dialog was closed without a choice.
        Dim ClrpFile As String = OpenFileClrp.FileName

        ''''CLIENT RISK PROFILE

        If Not FileIO.FileSystem.FileExists(OpenFileClrp.FileName) Then Exit Sub

        Dim d As Integer
        ' variabile che indica la posizione col cursore del file di testo.
        Using outfile As New StreamReader(ClrpFile)
        Dim contents As String
        Dim thisClrp As PublicStructures.ClientRiskProfile
        d = 0
        ' At most seven lines are read, one profile per line in index order, and extra lines are
        ' ignored. A shorter file leaves the remaining profiles at default values. The Using block
        ' closes the reader even if parsing throws.
        While outfile.EndOfStream = False And d <= 6
            contents = outfile.ReadLine()
            ' Each line is parsed by DataBaseFunctions.ParseClientRiskProfile. Every field the
            ' rules use comes from here: the band limits, SigmaMax, VarConf, VarTime, VarMax, the
            ' three rule switches and Priority.
            thisClrp = DataBaseFunctions.ParseClientRiskProfile(contents)
            ClientRiskProfileArr(d) = thisClrp
            d = d + 1
        End While
        End Using

        For k = 0 To 6

            ClientRiskProfileArr(k).Risk1Max = ClientRiskProfileArr(k).Risk1Max
            ClientRiskProfileArr(k).Risk2Max = ClientRiskProfileArr(k).Risk2Max
            ClientRiskProfileArr(k).Risk3Max = ClientRiskProfileArr(k).Risk3Max
            ClientRiskProfileArr(k).Risk4Max = ClientRiskProfileArr(k).Risk4Max
            ClientRiskProfileArr(k).Risk5Max = ClientRiskProfileArr(k).Risk5Max
            ClientRiskProfileArr(k).Risk1Min = ClientRiskProfileArr(k).Risk1Min
            ClientRiskProfileArr(k).Risk2Min = ClientRiskProfileArr(k).Risk2Min
            ClientRiskProfileArr(k).Risk3Min = ClientRiskProfileArr(k).Risk3Min
            ClientRiskProfileArr(k).Risk4Min = ClientRiskProfileArr(k).Risk4Min
            ClientRiskProfileArr(k).Risk5Min = ClientRiskProfileArr(k).Risk5Min

        Next

        ' Rule 1 for profile index 0 passes only when each of the five band totals lies inside
        ' that band's limits, with both ends inclusive. Risk1 pairs with Very low through Risk5
        ' with Very high, and the limits are percents divided by 100. Example: Risk3Min 20 and
        ' Risk3Max 60 accept a Medium total of 0.45 but reject 0.65.
        Dim Prof1RuleOK As Boolean = False
        If ClientRiskProfileArr(0).Risk1Max / 100 >= MktClassVeryLow And ClientRiskProfileArr(0).Risk1Min / 100 <= MktClassVeryLow Then
            If ClientRiskProfileArr(0).Risk2Max / 100 >= MktClassLow And ClientRiskProfileArr(0).Risk2Min / 100 <= MktClassLow Then
                If ClientRiskProfileArr(0).Risk3Max / 100 >= MktClassMedium And ClientRiskProfileArr(0).Risk3Min / 100 <= MktClassMedium Then
                    If ClientRiskProfileArr(0).Risk4Max / 100 >= MktClassHigh And ClientRiskProfileArr(0).Risk4Min / 100 <= MktClassHigh Then
                        If ClientRiskProfileArr(0).Risk5Max / 100 >= MktClassVeryHigh And ClientRiskProfileArr(0).Risk5Min / 100 <= MktClassVeryHigh Then
                            Prof1RuleOK = True
                        End If
                    End If
                End If
            End If
        End If
        ' When Rule1ON is "N" the rule is treated as passed whatever the bands show. The combining
        ' step below relies on this when a disabled rule is part of an AND.
        If ClientRiskProfileArr(0).Rule1ON = "N" Then
            Prof1RuleOK = True
        End If
        ' Profiles at indexes 1 to 6 apply the same Rule 1 test against their own band limits,
        ' each followed by the same "N" override.
        Dim Prof2RuleOK As Boolean = False
        If ClientRiskProfileArr(1).Risk1Max / 100 >= MktClassVeryLow And ClientRiskProfileArr(1).Risk1Min / 100 <= MktClassVeryLow Then
            If ClientRiskProfileArr(1).Risk2Max / 100 >= MktClassLow And ClientRiskProfileArr(1).Risk2Min / 100 <= MktClassLow Then
                If ClientRiskProfileArr(1).Risk3Max / 100 >= MktClassMedium And ClientRiskProfileArr(1).Risk3Min / 100 <= MktClassMedium Then
                    If ClientRiskProfileArr(1).Risk4Max / 100 >= MktClassHigh And ClientRiskProfileArr(1).Risk4Min / 100 <= MktClassHigh Then
                        If ClientRiskProfileArr(1).Risk5Max / 100 >= MktClassVeryHigh And ClientRiskProfileArr(1).Risk5Min / 100 <= MktClassVeryHigh Then
                            Prof2RuleOK = True
                        End If
                    End If
                End If
            End If
        End If
        If ClientRiskProfileArr(1).Rule1ON = "N" Then
            Prof2RuleOK = True
        End If
        Dim Prof3RuleOK As Boolean = False
        If ClientRiskProfileArr(2).Risk1Max / 100 >= MktClassVeryLow And ClientRiskProfileArr(2).Risk1Min / 100 <= MktClassVeryLow Then
            If ClientRiskProfileArr(2).Risk2Max / 100 >= MktClassLow And ClientRiskProfileArr(2).Risk2Min / 100 <= MktClassLow Then
                If ClientRiskProfileArr(2).Risk3Max / 100 >= MktClassMedium And ClientRiskProfileArr(2).Risk3Min / 100 <= MktClassMedium Then
                    If ClientRiskProfileArr(2).Risk4Max / 100 >= MktClassHigh And ClientRiskProfileArr(2).Risk4Min / 100 <= MktClassHigh Then
                        If ClientRiskProfileArr(2).Risk5Max / 100 >= MktClassVeryHigh And ClientRiskProfileArr(2).Risk5Min / 100 <= MktClassVeryHigh Then
                            Prof3RuleOK = True
                        End If
                    End If
                End If
            End If
        End If
        If ClientRiskProfileArr(2).Rule1ON = "N" Then
            Prof3RuleOK = True
        End If
        Dim Prof4RuleOK As Boolean = False
        If ClientRiskProfileArr(3).Risk1Max / 100 >= MktClassVeryLow And ClientRiskProfileArr(3).Risk1Min / 100 <= MktClassVeryLow Then
            If ClientRiskProfileArr(3).Risk2Max / 100 >= MktClassLow And ClientRiskProfileArr(3).Risk2Min / 100 <= MktClassLow Then
                If ClientRiskProfileArr(3).Risk3Max / 100 >= MktClassMedium And ClientRiskProfileArr(3).Risk3Min / 100 <= MktClassMedium Then
                    If ClientRiskProfileArr(3).Risk4Max / 100 >= MktClassHigh And ClientRiskProfileArr(3).Risk4Min / 100 <= MktClassHigh Then
                        If ClientRiskProfileArr(3).Risk5Max / 100 >= MktClassVeryHigh And ClientRiskProfileArr(3).Risk5Min / 100 <= MktClassVeryHigh Then
                            Prof4RuleOK = True
                        End If
                    End If
                End If
            End If
        End If
        If ClientRiskProfileArr(3).Rule1ON = "N" Then
            Prof4RuleOK = True
        End If
        Dim Prof5RuleOK As Boolean = False
        If ClientRiskProfileArr(4).Risk1Max / 100 >= MktClassVeryLow And ClientRiskProfileArr(4).Risk1Min / 100 <= MktClassVeryLow Then
            If ClientRiskProfileArr(4).Risk2Max / 100 >= MktClassLow And ClientRiskProfileArr(4).Risk2Min / 100 <= MktClassLow Then
                If ClientRiskProfileArr(4).Risk3Max / 100 >= MktClassMedium And ClientRiskProfileArr(4).Risk3Min / 100 <= MktClassMedium Then
                    If ClientRiskProfileArr(4).Risk4Max / 100 >= MktClassHigh And ClientRiskProfileArr(4).Risk4Min / 100 <= MktClassHigh Then
                        If ClientRiskProfileArr(4).Risk5Max / 100 >= MktClassVeryHigh And ClientRiskProfileArr(4).Risk5Min / 100 <= MktClassVeryHigh Then
                            Prof5RuleOK = True
                        End If
                    End If
                End If
            End If
        End If
        If ClientRiskProfileArr(4).Rule1ON = "N" Then
            Prof5RuleOK = True
        End If
        Dim Prof6RuleOK As Boolean = False
        If ClientRiskProfileArr(5).Risk1Max / 100 >= MktClassVeryLow And ClientRiskProfileArr(5).Risk1Min / 100 <= MktClassVeryLow Then
            If ClientRiskProfileArr(5).Risk2Max / 100 >= MktClassLow And ClientRiskProfileArr(5).Risk2Min / 100 <= MktClassLow Then
                If ClientRiskProfileArr(5).Risk3Max / 100 >= MktClassMedium And ClientRiskProfileArr(5).Risk3Min / 100 <= MktClassMedium Then
                    If ClientRiskProfileArr(5).Risk4Max / 100 >= MktClassHigh And ClientRiskProfileArr(5).Risk4Min / 100 <= MktClassHigh Then
                        If ClientRiskProfileArr(5).Risk5Max / 100 >= MktClassVeryHigh And ClientRiskProfileArr(5).Risk5Min / 100 <= MktClassVeryHigh Then
                            Prof6RuleOK = True
                        End If
                    End If
                End If
            End If
        End If
        If ClientRiskProfileArr(5).Rule1ON = "N" Then
            Prof6RuleOK = True
        End If

        Dim Prof7RuleOK As Boolean = False
        If ClientRiskProfileArr(6).Risk1Max / 100 >= MktClassVeryLow And ClientRiskProfileArr(6).Risk1Min / 100 <= MktClassVeryLow Then
            If ClientRiskProfileArr(6).Risk2Max / 100 >= MktClassLow And ClientRiskProfileArr(6).Risk2Min / 100 <= MktClassLow Then
                If ClientRiskProfileArr(6).Risk3Max / 100 >= MktClassMedium And ClientRiskProfileArr(6).Risk3Min / 100 <= MktClassMedium Then
                    If ClientRiskProfileArr(6).Risk4Max / 100 >= MktClassHigh And ClientRiskProfileArr(6).Risk4Min / 100 <= MktClassHigh Then
                        If ClientRiskProfileArr(6).Risk5Max / 100 >= MktClassVeryHigh And ClientRiskProfileArr(6).Risk5Min / 100 <= MktClassVeryHigh Then
                            Prof7RuleOK = True
                        End If
                    End If
                End If
            End If
        End If
        If ClientRiskProfileArr(6).Rule1ON = "N" Then
            Prof7RuleOK = True
        End If

        ' Rule 2 flags, one per profile, set by the volatility tests below and default False.
        Dim Prof1Vol As Boolean = False
        Dim Prof2Vol As Boolean = False
        Dim Prof3Vol As Boolean = False
        Dim Prof4Vol As Boolean = False
        Dim Prof5Vol As Boolean = False
        Dim Prof6Vol As Boolean = False
        Dim Prof7Vol As Boolean = False

        ' Rule 2 reads the average's volatility from TxtAvgVol and compares
        ' it with SigmaMax. Both lose the "%" and are divided by 100, so they only need to be in
        ' the same units. Example: "12.5%" against "15%" passes and "16%" fails; equality passes.
        If CDbl(Replace(TxtAvgVol.Text, "%", "")) / 100 <= CDbl(Replace(ClientRiskProfileArr(0).SigmaMax, "%", "")) / 100 Then Prof1Vol = True
        If CDbl(Replace(TxtAvgVol.Text, "%", "")) / 100 <= CDbl(Replace(ClientRiskProfileArr(1).SigmaMax, "%", "")) / 100 Then Prof2Vol = True
        If CDbl(Replace(TxtAvgVol.Text, "%", "")) / 100 <= CDbl(Replace(ClientRiskProfileArr(2).SigmaMax, "%", "")) / 100 Then Prof3Vol = True
        If CDbl(Replace(TxtAvgVol.Text, "%", "")) / 100 <= CDbl(Replace(ClientRiskProfileArr(3).SigmaMax, "%", "")) / 100 Then Prof4Vol = True
        If CDbl(Replace(TxtAvgVol.Text, "%", "")) / 100 <= CDbl(Replace(ClientRiskProfileArr(4).SigmaMax, "%", "")) / 100 Then Prof5Vol = True
        If CDbl(Replace(TxtAvgVol.Text, "%", "")) / 100 <= CDbl(Replace(ClientRiskProfileArr(5).SigmaMax, "%", "")) / 100 Then Prof6Vol = True
        If CDbl(Replace(TxtAvgVol.Text, "%", "")) / 100 <= CDbl(Replace(ClientRiskProfileArr(6).SigmaMax, "%", "")) / 100 Then Prof7Vol = True

        ' A Rule2ON of "N" overrides the volatility test result for that profile, so the flag is
        ' True even when the volatility is above SigmaMax.
        If ClientRiskProfileArr(0).Rule2ON = "N" Then Prof1Vol = True
        If ClientRiskProfileArr(1).Rule2ON = "N" Then Prof2Vol = True
        If ClientRiskProfileArr(2).Rule2ON = "N" Then Prof3Vol = True
        If ClientRiskProfileArr(3).Rule2ON = "N" Then Prof4Vol = True
        If ClientRiskProfileArr(4).Rule2ON = "N" Then Prof5Vol = True
        If ClientRiskProfileArr(5).Rule2ON = "N" Then Prof6Vol = True
        If ClientRiskProfileArr(6).Rule2ON = "N" Then Prof7Vol = True

        ' Rule 3 flags, one per profile, set by the value-at-risk tests below.
        Dim Prof1Var As Boolean = False
        Dim Prof2Var As Boolean = False
        Dim Prof3Var As Boolean = False
        Dim Prof4Var As Boolean = False
        Dim Prof5Var As Boolean = False
        Dim Prof6Var As Boolean = False
        Dim Prof7Var As Boolean = False

        Dim Prof1Sgm As Double
        Dim Prof1Ret As Double
        ' ConfLevel and TimeBucket are reused for each profile and overwritten before each test,
        ' so each profile's test uses only its own settings.
        Dim ConfLevel As Double
        Dim TimeBucket As String

        ' Return and volatility for the VaR test are the averaged portfolio's, from TxtAvgRet
        ' and TxtAvgVol. The yearly volatility is converted to one week and the return
        ' is taken as a fraction. Despite the Prof1 names, these two values are used for all seven
        ' profiles.
        Prof1Sgm = PortfolioFunctions.SigmaBasedChangedIID((CDbl(Replace(TxtAvgVol.Text, "%", "")) / 100), "1y", "1w")
        Prof1Ret = CDbl(Replace(TxtAvgRet.Text, "%", "")) / 100
        ' The confidence level loses its "%" but is not divided by 100, so "95%" reaches GetVar as
        ' 95.
        ConfLevel = CDbl(Replace(ClientRiskProfileArr(0).VarConf, "%", ""))
        TimeBucket = ClientRiskProfileArr(0).VarTime
        ' The profile's horizon text is mapped to the short codes used by ReturnBaseChanged and
        ' SigmaBasedChangedIID. Any other text is passed through unchanged.
        If TimeBucket = "1 week" Then TimeBucket = "1w"
        If TimeBucket = "1 month" Then TimeBucket = "1m"
        If TimeBucket = "3 months" Then TimeBucket = "3m"
        If TimeBucket = "6 months" Then TimeBucket = "6m"
        ' Return and sigma are rescaled to the profile's horizon. The profile passes when GetVar's
        ' result is at or above -VarMax / 100. Example: VarMax 5 gives a threshold of -0.05, so a
        ' result of -0.03 passes and -0.07 fails.
        If PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(Prof1Ret, "1y", TimeBucket), PortfolioFunctions.SigmaBasedChangedIID(Prof1Sgm, "1w", TimeBucket), ConfLevel, 1) >= (-1 * ClientRiskProfileArr(0).VarMax) / 100 Then Prof1Var = True

        ' Profiles at indexes 1 to 6 repeat the same test with their own confidence, horizon and
        ' VarMax, starting from the same Prof1Ret and Prof1Sgm.
        Prof2Var = False
        ConfLevel = CDbl(Replace(ClientRiskProfileArr(1).VarConf, "%", ""))
        TimeBucket = ClientRiskProfileArr(1).VarTime
        If TimeBucket = "1 week" Then TimeBucket = "1w"
        If TimeBucket = "1 month" Then TimeBucket = "1m"
        If TimeBucket = "3 months" Then TimeBucket = "3m"
        If TimeBucket = "6 months" Then TimeBucket = "6m"
        If PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(Prof1Ret, "1y", TimeBucket), PortfolioFunctions.SigmaBasedChangedIID(Prof1Sgm, "1w", TimeBucket), ConfLevel, 1) >= (-1 * ClientRiskProfileArr(1).VarMax) / 100 Then Prof2Var = True

        Prof3Var = False
        ConfLevel = CDbl(Replace(ClientRiskProfileArr(2).VarConf, "%", ""))
        TimeBucket = ClientRiskProfileArr(2).VarTime
        If TimeBucket = "1 week" Then TimeBucket = "1w"
        If TimeBucket = "1 month" Then TimeBucket = "1m"
        If TimeBucket = "3 months" Then TimeBucket = "3m"
        If TimeBucket = "6 months" Then TimeBucket = "6m"
        If PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(Prof1Ret, "1y", TimeBucket), PortfolioFunctions.SigmaBasedChangedIID(Prof1Sgm, "1w", TimeBucket), ConfLevel, 1) >= (-1 * ClientRiskProfileArr(2).VarMax) / 100 Then Prof3Var = True

        Prof4Var = False
        ConfLevel = CDbl(Replace(ClientRiskProfileArr(3).VarConf, "%", ""))
        TimeBucket = ClientRiskProfileArr(3).VarTime
        If TimeBucket = "1 week" Then TimeBucket = "1w"
        If TimeBucket = "1 month" Then TimeBucket = "1m"
        If TimeBucket = "3 months" Then TimeBucket = "3m"
        If TimeBucket = "6 months" Then TimeBucket = "6m"
        If PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(Prof1Ret, "1y", TimeBucket), PortfolioFunctions.SigmaBasedChangedIID(Prof1Sgm, "1w", TimeBucket), ConfLevel, 1) >= (-1 * ClientRiskProfileArr(3).VarMax) / 100 Then Prof4Var = True

        Prof5Var = False
        ConfLevel = CDbl(Replace(ClientRiskProfileArr(4).VarConf, "%", ""))
        TimeBucket = ClientRiskProfileArr(4).VarTime
        If TimeBucket = "1 week" Then TimeBucket = "1w"
        If TimeBucket = "1 month" Then TimeBucket = "1m"
        If TimeBucket = "3 months" Then TimeBucket = "3m"
        If TimeBucket = "6 months" Then TimeBucket = "6m"
        If PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(Prof1Ret, "1y", TimeBucket), PortfolioFunctions.SigmaBasedChangedIID(Prof1Sgm, "1w", TimeBucket), ConfLevel, 1) >= (-1 * ClientRiskProfileArr(4).VarMax) / 100 Then Prof5Var = True

        Prof6Var = False
        ConfLevel = CDbl(Replace(ClientRiskProfileArr(5).VarConf, "%", ""))
        TimeBucket = ClientRiskProfileArr(5).VarTime
        If TimeBucket = "1 week" Then TimeBucket = "1w"
        If TimeBucket = "1 month" Then TimeBucket = "1m"
        If TimeBucket = "3 months" Then TimeBucket = "3m"
        If TimeBucket = "6 months" Then TimeBucket = "6m"
        If PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(Prof1Ret, "1y", TimeBucket), PortfolioFunctions.SigmaBasedChangedIID(Prof1Sgm, "1w", TimeBucket), ConfLevel, 1) >= (-1 * ClientRiskProfileArr(5).VarMax) / 100 Then Prof6Var = True

        Prof7Var = False
        ConfLevel = CDbl(Replace(ClientRiskProfileArr(6).VarConf, "%", ""))
        TimeBucket = ClientRiskProfileArr(6).VarTime
        If TimeBucket = "1 week" Then TimeBucket = "1w"
        If TimeBucket = "1 month" Then TimeBucket = "1m"
        If TimeBucket = "3 months" Then TimeBucket = "3m"
        If TimeBucket = "6 months" Then TimeBucket = "6m"
        If PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(Prof1Ret, "1y", TimeBucket), PortfolioFunctions.SigmaBasedChangedIID(Prof1Sgm, "1w", TimeBucket), ConfLevel, 1) >= (-1 * ClientRiskProfileArr(6).VarMax) / 100 Then Prof7Var = True

        ' A Rule3ON of "N" forces the value-at-risk flag to True after the test, so the test
        ' result is ignored for that profile.
        If ClientRiskProfileArr(0).Rule3ON = "N" Then Prof1Var = True
        If ClientRiskProfileArr(1).Rule3ON = "N" Then Prof2Var = True
        If ClientRiskProfileArr(2).Rule3ON = "N" Then Prof3Var = True
        If ClientRiskProfileArr(3).Rule3ON = "N" Then Prof4Var = True
        If ClientRiskProfileArr(4).Rule3ON = "N" Then Prof5Var = True
        If ClientRiskProfileArr(5).Rule3ON = "N" Then Prof6Var = True
        If ClientRiskProfileArr(6).Rule3ON = "N" Then Prof7Var = True

        ' One final verdict per profile, default False. A profile whose flags or Priority match
        ' none of the blocks below stays False.
        Dim CheckRuleResult(6) As Boolean


        ' There are eight blocks, one per on/off pattern of the three rule switches, and all use
        ' the same formula. Disabled rules were already forced to True, so the outcome depends
        ' only on Priority and the three flags. Switch values other than "Y" or "N" match no
        ' block, and the verdict stays False.
        If ClientRiskProfileArr(0).Rule1ON = "Y" And ClientRiskProfileArr(0).Rule2ON = "Y" And ClientRiskProfileArr(0).Rule3ON = "Y" Then
            ' With "Less conservative" one passing flag is enough. A disabled rule counts as
            ' passed, so in this mode any profile with a rule switched off is rated suitable.
            If ClientRiskProfileArr(0).Priority = "Less conservative" Then
                If Prof1RuleOK = True Or Prof1Vol = True Or Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
            ' With "Most Conservative" all three flags must be True, which here means every
            ' enabled rule passed. The Priority texts are compared exactly, capital letters
            ' included, so a differently written value leaves the verdict False.
            If ClientRiskProfileArr(0).Priority = "Most Conservative" Then
                If Prof1RuleOK = True And Prof1Vol = True And Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(0).Rule1ON = "Y" And ClientRiskProfileArr(0).Rule2ON = "Y" And ClientRiskProfileArr(0).Rule3ON = "N" Then
            If ClientRiskProfileArr(0).Priority = "Less conservative" Then
                If Prof1RuleOK = True Or Prof1Vol = True Or Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
            If ClientRiskProfileArr(0).Priority = "Most Conservative" Then
                If Prof1RuleOK = True And Prof1Vol = True And Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(0).Rule1ON = "Y" And ClientRiskProfileArr(0).Rule2ON = "N" And ClientRiskProfileArr(0).Rule3ON = "N" Then
            If ClientRiskProfileArr(0).Priority = "Less conservative" Then
                If Prof1RuleOK = True Or Prof1Vol = True Or Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
            If ClientRiskProfileArr(0).Priority = "Most Conservative" Then
                If Prof1RuleOK = True And Prof1Vol = True And Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(0).Rule1ON = "Y" And ClientRiskProfileArr(0).Rule2ON = "N" And ClientRiskProfileArr(0).Rule3ON = "Y" Then
            If ClientRiskProfileArr(0).Priority = "Less conservative" Then
                If Prof1RuleOK = True Or Prof1Vol = True Or Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
            If ClientRiskProfileArr(0).Priority = "Most Conservative" Then
                If Prof1RuleOK = True And Prof1Vol = True And Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(0).Rule1ON = "N" And ClientRiskProfileArr(0).Rule2ON = "N" And ClientRiskProfileArr(0).Rule3ON = "Y" Then
            If ClientRiskProfileArr(0).Priority = "Less conservative" Then
                If Prof1RuleOK = True Or Prof1Vol = True Or Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
            If ClientRiskProfileArr(0).Priority = "Most Conservative" Then
                If Prof1RuleOK = True And Prof1Vol = True And Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(0).Rule1ON = "N" And ClientRiskProfileArr(0).Rule2ON = "Y" And ClientRiskProfileArr(0).Rule3ON = "Y" Then
            If ClientRiskProfileArr(0).Priority = "Less conservative" Then
                If Prof1RuleOK = True Or Prof1Vol = True Or Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
            If ClientRiskProfileArr(0).Priority = "Most Conservative" Then
                If Prof1RuleOK = True And Prof1Vol = True And Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
        End If

        ' With all three rules off, every flag is True, so both Priority modes give True.
        If ClientRiskProfileArr(0).Rule1ON = "N" And ClientRiskProfileArr(0).Rule2ON = "N" And ClientRiskProfileArr(0).Rule3ON = "N" Then
            If ClientRiskProfileArr(0).Priority = "Less conservative" Then
                If Prof1RuleOK = True Or Prof1Vol = True Or Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
            If ClientRiskProfileArr(0).Priority = "Most Conservative" Then
                If Prof1RuleOK = True And Prof1Vol = True And Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(0).Rule1ON = "N" And ClientRiskProfileArr(0).Rule2ON = "Y" And ClientRiskProfileArr(0).Rule3ON = "N" Then
            If ClientRiskProfileArr(0).Priority = "Less conservative" Then
                If Prof1RuleOK = True Or Prof1Vol = True Or Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
            If ClientRiskProfileArr(0).Priority = "Most Conservative" Then
                If Prof1RuleOK = True And Prof1Vol = True And Prof1Var = True Then
                    CheckRuleResult(0) = True
                End If
            End If
        End If

        '''''''''''''''''''''

        If ClientRiskProfileArr(1).Rule1ON = "Y" And ClientRiskProfileArr(1).Rule2ON = "Y" And ClientRiskProfileArr(1).Rule3ON = "Y" Then
            ' Profile index 1 repeats the eight-block evaluation with its own switches, Priority
            ' and Prof2 flags. Indexes 2 to 6 follow the same pattern below.
            If ClientRiskProfileArr(1).Priority = "Less conservative" Then
                If Prof2RuleOK = True Or Prof2Vol = True Or Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
            If ClientRiskProfileArr(1).Priority = "Most Conservative" Then
                If Prof2RuleOK = True And Prof2Vol = True And Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(1).Rule1ON = "Y" And ClientRiskProfileArr(1).Rule2ON = "Y" And ClientRiskProfileArr(1).Rule3ON = "N" Then
            If ClientRiskProfileArr(1).Priority = "Less conservative" Then
                If Prof2RuleOK = True Or Prof2Vol = True Or Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
            If ClientRiskProfileArr(1).Priority = "Most Conservative" Then
                If Prof2RuleOK = True And Prof2Vol = True And Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(1).Rule1ON = "Y" And ClientRiskProfileArr(1).Rule2ON = "N" And ClientRiskProfileArr(1).Rule3ON = "N" Then
            If ClientRiskProfileArr(1).Priority = "Less conservative" Then
                If Prof2RuleOK = True Or Prof2Vol = True Or Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
            If ClientRiskProfileArr(1).Priority = "Most Conservative" Then
                If Prof2RuleOK = True And Prof2Vol = True And Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(1).Rule1ON = "Y" And ClientRiskProfileArr(1).Rule2ON = "N" And ClientRiskProfileArr(1).Rule3ON = "Y" Then
            If ClientRiskProfileArr(1).Priority = "Less conservative" Then
                If Prof2RuleOK = True Or Prof2Vol = True Or Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
            If ClientRiskProfileArr(1).Priority = "Most Conservative" Then
                If Prof2RuleOK = True And Prof2Vol = True And Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(1).Rule1ON = "N" And ClientRiskProfileArr(1).Rule2ON = "N" And ClientRiskProfileArr(1).Rule3ON = "Y" Then
            If ClientRiskProfileArr(1).Priority = "Less conservative" Then
                If Prof2RuleOK = True Or Prof2Vol = True Or Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
            If ClientRiskProfileArr(1).Priority = "Most Conservative" Then
                If Prof2RuleOK = True And Prof2Vol = True And Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(1).Rule1ON = "N" And ClientRiskProfileArr(1).Rule2ON = "Y" And ClientRiskProfileArr(1).Rule3ON = "Y" Then
            If ClientRiskProfileArr(1).Priority = "Less conservative" Then
                If Prof2RuleOK = True Or Prof2Vol = True Or Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
            If ClientRiskProfileArr(1).Priority = "Most Conservative" Then
                If Prof2RuleOK = True And Prof2Vol = True And Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(1).Rule1ON = "N" And ClientRiskProfileArr(1).Rule2ON = "N" And ClientRiskProfileArr(1).Rule3ON = "N" Then
            If ClientRiskProfileArr(1).Priority = "Less conservative" Then
                If Prof2RuleOK = True Or Prof2Vol = True Or Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
            If ClientRiskProfileArr(1).Priority = "Most Conservative" Then
                If Prof2RuleOK = True And Prof2Vol = True And Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(1).Rule1ON = "N" And ClientRiskProfileArr(1).Rule2ON = "Y" And ClientRiskProfileArr(1).Rule3ON = "N" Then
            If ClientRiskProfileArr(1).Priority = "Less conservative" Then
                If Prof2RuleOK = True Or Prof2Vol = True Or Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
            If ClientRiskProfileArr(1).Priority = "Most Conservative" Then
                If Prof2RuleOK = True And Prof2Vol = True And Prof2Var = True Then
                    CheckRuleResult(1) = True
                End If
            End If
        End If
        '''''''''''''''''''''

        If ClientRiskProfileArr(2).Rule1ON = "Y" And ClientRiskProfileArr(2).Rule2ON = "Y" And ClientRiskProfileArr(2).Rule3ON = "Y" Then
            If ClientRiskProfileArr(2).Priority = "Less conservative" Then
                If Prof3RuleOK = True Or Prof3Vol = True Or Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
            If ClientRiskProfileArr(2).Priority = "Most Conservative" Then
                If Prof3RuleOK = True And Prof3Vol = True And Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(2).Rule1ON = "Y" And ClientRiskProfileArr(2).Rule2ON = "Y" And ClientRiskProfileArr(2).Rule3ON = "N" Then
            If ClientRiskProfileArr(2).Priority = "Less conservative" Then
                If Prof3RuleOK = True Or Prof3Vol = True Or Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
            If ClientRiskProfileArr(2).Priority = "Most Conservative" Then
                If Prof3RuleOK = True And Prof3Vol = True And Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(2).Rule1ON = "Y" And ClientRiskProfileArr(2).Rule2ON = "N" And ClientRiskProfileArr(2).Rule3ON = "N" Then
            If ClientRiskProfileArr(2).Priority = "Less conservative" Then
                If Prof3RuleOK = True Or Prof3Vol = True Or Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
            If ClientRiskProfileArr(2).Priority = "Most Conservative" Then
                If Prof3RuleOK = True And Prof3Vol = True And Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(2).Rule1ON = "Y" And ClientRiskProfileArr(2).Rule2ON = "N" And ClientRiskProfileArr(2).Rule3ON = "Y" Then
            If ClientRiskProfileArr(2).Priority = "Less conservative" Then
                If Prof3RuleOK = True Or Prof3Vol = True Or Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
            If ClientRiskProfileArr(2).Priority = "Most Conservative" Then
                If Prof3RuleOK = True And Prof3Vol = True And Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(2).Rule1ON = "N" And ClientRiskProfileArr(2).Rule2ON = "N" And ClientRiskProfileArr(2).Rule3ON = "Y" Then
            If ClientRiskProfileArr(2).Priority = "Less conservative" Then
                If Prof3RuleOK = True Or Prof3Vol = True Or Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
            If ClientRiskProfileArr(2).Priority = "Most Conservative" Then
                If Prof3RuleOK = True And Prof3Vol = True And Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(2).Rule1ON = "N" And ClientRiskProfileArr(2).Rule2ON = "Y" And ClientRiskProfileArr(2).Rule3ON = "Y" Then
            If ClientRiskProfileArr(2).Priority = "Less conservative" Then
                If Prof3RuleOK = True Or Prof3Vol = True Or Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
            If ClientRiskProfileArr(2).Priority = "Most Conservative" Then
                If Prof3RuleOK = True And Prof3Vol = True And Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(2).Rule1ON = "N" And ClientRiskProfileArr(2).Rule2ON = "N" And ClientRiskProfileArr(2).Rule3ON = "N" Then
            If ClientRiskProfileArr(2).Priority = "Less conservative" Then
                If Prof3RuleOK = True Or Prof3Vol = True Or Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
            If ClientRiskProfileArr(2).Priority = "Most Conservative" Then
                If Prof3RuleOK = True And Prof3Vol = True And Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(2).Rule1ON = "N" And ClientRiskProfileArr(2).Rule2ON = "Y" And ClientRiskProfileArr(2).Rule3ON = "N" Then
            If ClientRiskProfileArr(2).Priority = "Less conservative" Then
                If Prof3RuleOK = True Or Prof3Vol = True Or Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
            If ClientRiskProfileArr(2).Priority = "Most Conservative" Then
                If Prof3RuleOK = True And Prof3Vol = True And Prof3Var = True Then
                    CheckRuleResult(2) = True
                End If
            End If
        End If
        '''''''''''''''''''''

        If ClientRiskProfileArr(3).Rule1ON = "Y" And ClientRiskProfileArr(3).Rule2ON = "Y" And ClientRiskProfileArr(3).Rule3ON = "Y" Then
            If ClientRiskProfileArr(3).Priority = "Less conservative" Then
                If Prof4RuleOK = True Or Prof4Vol = True Or Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
            If ClientRiskProfileArr(3).Priority = "Most Conservative" Then
                If Prof4RuleOK = True And Prof4Vol = True And Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(3).Rule1ON = "Y" And ClientRiskProfileArr(3).Rule2ON = "Y" And ClientRiskProfileArr(3).Rule3ON = "N" Then
            If ClientRiskProfileArr(3).Priority = "Less conservative" Then
                If Prof4RuleOK = True Or Prof4Vol = True Or Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
            If ClientRiskProfileArr(3).Priority = "Most Conservative" Then
                If Prof4RuleOK = True And Prof4Vol = True And Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(3).Rule1ON = "Y" And ClientRiskProfileArr(3).Rule2ON = "N" And ClientRiskProfileArr(3).Rule3ON = "N" Then
            If ClientRiskProfileArr(3).Priority = "Less conservative" Then
                If Prof4RuleOK = True Or Prof4Vol = True Or Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
            If ClientRiskProfileArr(3).Priority = "Most Conservative" Then
                If Prof4RuleOK = True And Prof4Vol = True And Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(3).Rule1ON = "Y" And ClientRiskProfileArr(3).Rule2ON = "N" And ClientRiskProfileArr(3).Rule3ON = "Y" Then
            If ClientRiskProfileArr(3).Priority = "Less conservative" Then
                If Prof4RuleOK = True Or Prof4Vol = True Or Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
            If ClientRiskProfileArr(3).Priority = "Most Conservative" Then
                If Prof4RuleOK = True And Prof4Vol = True And Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(3).Rule1ON = "N" And ClientRiskProfileArr(3).Rule2ON = "N" And ClientRiskProfileArr(3).Rule3ON = "Y" Then
            If ClientRiskProfileArr(3).Priority = "Less conservative" Then
                If Prof4RuleOK = True Or Prof4Vol = True Or Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
            If ClientRiskProfileArr(3).Priority = "Most Conservative" Then
                If Prof4RuleOK = True And Prof4Vol = True And Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(3).Rule1ON = "N" And ClientRiskProfileArr(3).Rule2ON = "Y" And ClientRiskProfileArr(3).Rule3ON = "Y" Then
            If ClientRiskProfileArr(3).Priority = "Less conservative" Then
                If Prof4RuleOK = True Or Prof4Vol = True Or Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
            If ClientRiskProfileArr(3).Priority = "Most Conservative" Then
                If Prof4RuleOK = True And Prof4Vol = True And Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(3).Rule1ON = "N" And ClientRiskProfileArr(3).Rule2ON = "N" And ClientRiskProfileArr(3).Rule3ON = "N" Then
            If ClientRiskProfileArr(3).Priority = "Less conservative" Then
                If Prof4RuleOK = True Or Prof4Vol = True Or Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
            If ClientRiskProfileArr(3).Priority = "Most Conservative" Then
                If Prof4RuleOK = True And Prof4Vol = True And Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(3).Rule1ON = "N" And ClientRiskProfileArr(3).Rule2ON = "Y" And ClientRiskProfileArr(3).Rule3ON = "N" Then
            If ClientRiskProfileArr(3).Priority = "Less conservative" Then
                If Prof4RuleOK = True Or Prof4Vol = True Or Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
            If ClientRiskProfileArr(3).Priority = "Most Conservative" Then
                If Prof4RuleOK = True And Prof4Vol = True And Prof4Var = True Then
                    CheckRuleResult(3) = True
                End If
            End If
        End If
        '''''''''''''''''''''

        If ClientRiskProfileArr(4).Rule1ON = "Y" And ClientRiskProfileArr(4).Rule2ON = "Y" And ClientRiskProfileArr(4).Rule3ON = "Y" Then
            If ClientRiskProfileArr(4).Priority = "Less conservative" Then
                If Prof5RuleOK = True Or Prof5Vol = True Or Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
            If ClientRiskProfileArr(4).Priority = "Most Conservative" Then
                If Prof5RuleOK = True And Prof5Vol = True And Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(4).Rule1ON = "Y" And ClientRiskProfileArr(4).Rule2ON = "Y" And ClientRiskProfileArr(4).Rule3ON = "N" Then
            If ClientRiskProfileArr(4).Priority = "Less conservative" Then
                If Prof5RuleOK = True Or Prof5Vol = True Or Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
            If ClientRiskProfileArr(4).Priority = "Most Conservative" Then
                If Prof5RuleOK = True And Prof5Vol = True And Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(4).Rule1ON = "Y" And ClientRiskProfileArr(4).Rule2ON = "N" And ClientRiskProfileArr(4).Rule3ON = "N" Then
            If ClientRiskProfileArr(4).Priority = "Less conservative" Then
                If Prof5RuleOK = True Or Prof5Vol = True Or Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
            If ClientRiskProfileArr(4).Priority = "Most Conservative" Then
                If Prof5RuleOK = True And Prof5Vol = True And Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(4).Rule1ON = "Y" And ClientRiskProfileArr(4).Rule2ON = "N" And ClientRiskProfileArr(4).Rule3ON = "Y" Then
            If ClientRiskProfileArr(4).Priority = "Less conservative" Then
                If Prof5RuleOK = True Or Prof5Vol = True Or Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
            If ClientRiskProfileArr(4).Priority = "Most Conservative" Then
                If Prof5RuleOK = True And Prof5Vol = True And Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(4).Rule1ON = "N" And ClientRiskProfileArr(4).Rule2ON = "N" And ClientRiskProfileArr(4).Rule3ON = "Y" Then
            If ClientRiskProfileArr(4).Priority = "Less conservative" Then
                If Prof5RuleOK = True Or Prof5Vol = True Or Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
            If ClientRiskProfileArr(4).Priority = "Most Conservative" Then
                If Prof5RuleOK = True And Prof5Vol = True And Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(4).Rule1ON = "N" And ClientRiskProfileArr(4).Rule2ON = "Y" And ClientRiskProfileArr(4).Rule3ON = "Y" Then
            If ClientRiskProfileArr(4).Priority = "Less conservative" Then
                If Prof5RuleOK = True Or Prof5Vol = True Or Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
            If ClientRiskProfileArr(4).Priority = "Most Conservative" Then
                If Prof5RuleOK = True And Prof5Vol = True And Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(4).Rule1ON = "N" And ClientRiskProfileArr(4).Rule2ON = "N" And ClientRiskProfileArr(4).Rule3ON = "N" Then
            If ClientRiskProfileArr(4).Priority = "Less conservative" Then
                If Prof5RuleOK = True Or Prof5Vol = True Or Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
            If ClientRiskProfileArr(4).Priority = "Most Conservative" Then
                If Prof5RuleOK = True And Prof5Vol = True And Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(4).Rule1ON = "N" And ClientRiskProfileArr(4).Rule2ON = "Y" And ClientRiskProfileArr(4).Rule3ON = "N" Then
            If ClientRiskProfileArr(4).Priority = "Less conservative" Then
                If Prof5RuleOK = True Or Prof5Vol = True Or Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
            If ClientRiskProfileArr(4).Priority = "Most Conservative" Then
                If Prof5RuleOK = True And Prof5Vol = True And Prof5Var = True Then
                    CheckRuleResult(4) = True
                End If
            End If
        End If
        '''''''''''''''''''''

        If ClientRiskProfileArr(5).Rule1ON = "Y" And ClientRiskProfileArr(5).Rule2ON = "Y" And ClientRiskProfileArr(5).Rule3ON = "Y" Then
            If ClientRiskProfileArr(5).Priority = "Less conservative" Then
                If Prof6RuleOK = True Or Prof6Vol = True Or Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
            If ClientRiskProfileArr(5).Priority = "Most Conservative" Then
                If Prof6RuleOK = True And Prof6Vol = True And Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(5).Rule1ON = "Y" And ClientRiskProfileArr(5).Rule2ON = "Y" And ClientRiskProfileArr(5).Rule3ON = "N" Then
            If ClientRiskProfileArr(5).Priority = "Less conservative" Then
                If Prof6RuleOK = True Or Prof6Vol = True Or Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
            If ClientRiskProfileArr(5).Priority = "Most Conservative" Then
                If Prof6RuleOK = True And Prof6Vol = True And Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(5).Rule1ON = "Y" And ClientRiskProfileArr(5).Rule2ON = "N" And ClientRiskProfileArr(5).Rule3ON = "N" Then
            If ClientRiskProfileArr(5).Priority = "Less conservative" Then
                If Prof6RuleOK = True Or Prof6Vol = True Or Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
            If ClientRiskProfileArr(5).Priority = "Most Conservative" Then
                If Prof6RuleOK = True And Prof6Vol = True And Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(5).Rule1ON = "Y" And ClientRiskProfileArr(5).Rule2ON = "N" And ClientRiskProfileArr(5).Rule3ON = "Y" Then
            If ClientRiskProfileArr(5).Priority = "Less conservative" Then
                If Prof6RuleOK = True Or Prof6Vol = True Or Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
            If ClientRiskProfileArr(5).Priority = "Most Conservative" Then
                If Prof6RuleOK = True And Prof6Vol = True And Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(5).Rule1ON = "N" And ClientRiskProfileArr(5).Rule2ON = "N" And ClientRiskProfileArr(5).Rule3ON = "Y" Then
            If ClientRiskProfileArr(5).Priority = "Less conservative" Then
                If Prof6RuleOK = True Or Prof6Vol = True Or Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
            If ClientRiskProfileArr(5).Priority = "Most Conservative" Then
                If Prof6RuleOK = True And Prof6Vol = True And Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(5).Rule1ON = "N" And ClientRiskProfileArr(5).Rule2ON = "Y" And ClientRiskProfileArr(5).Rule3ON = "Y" Then
            If ClientRiskProfileArr(5).Priority = "Less conservative" Then
                If Prof6RuleOK = True Or Prof6Vol = True Or Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
            If ClientRiskProfileArr(5).Priority = "Most Conservative" Then
                If Prof6RuleOK = True And Prof6Vol = True And Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(5).Rule1ON = "N" And ClientRiskProfileArr(5).Rule2ON = "N" And ClientRiskProfileArr(5).Rule3ON = "N" Then
            If ClientRiskProfileArr(5).Priority = "Less conservative" Then
                If Prof6RuleOK = True Or Prof6Vol = True Or Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
            If ClientRiskProfileArr(5).Priority = "Most Conservative" Then
                If Prof6RuleOK = True And Prof6Vol = True And Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(5).Rule1ON = "N" And ClientRiskProfileArr(5).Rule2ON = "Y" And ClientRiskProfileArr(5).Rule3ON = "N" Then
            If ClientRiskProfileArr(5).Priority = "Less conservative" Then
                If Prof6RuleOK = True Or Prof6Vol = True Or Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
            If ClientRiskProfileArr(5).Priority = "Most Conservative" Then
                If Prof6RuleOK = True And Prof6Vol = True And Prof6Var = True Then
                    CheckRuleResult(5) = True
                End If
            End If
        End If
        '''''''''''''''''

        If ClientRiskProfileArr(6).Rule1ON = "Y" And ClientRiskProfileArr(6).Rule2ON = "Y" And ClientRiskProfileArr(6).Rule3ON = "Y" Then
            If ClientRiskProfileArr(6).Priority = "Less conservative" Then
                If Prof7RuleOK = True Or Prof7Vol = True Or Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
            If ClientRiskProfileArr(6).Priority = "Most Conservative" Then
                If Prof7RuleOK = True And Prof7Vol = True And Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(6).Rule1ON = "Y" And ClientRiskProfileArr(6).Rule2ON = "Y" And ClientRiskProfileArr(6).Rule3ON = "N" Then
            If ClientRiskProfileArr(6).Priority = "Less conservative" Then
                If Prof7RuleOK = True Or Prof7Vol = True Or Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
            If ClientRiskProfileArr(6).Priority = "Most Conservative" Then
                If Prof7RuleOK = True And Prof7Vol = True And Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(6).Rule1ON = "Y" And ClientRiskProfileArr(6).Rule2ON = "N" And ClientRiskProfileArr(6).Rule3ON = "N" Then
            If ClientRiskProfileArr(6).Priority = "Less conservative" Then
                If Prof7RuleOK = True Or Prof7Vol = True Or Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
            If ClientRiskProfileArr(6).Priority = "Most Conservative" Then
                If Prof7RuleOK = True And Prof7Vol = True And Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(6).Rule1ON = "Y" And ClientRiskProfileArr(6).Rule2ON = "N" And ClientRiskProfileArr(6).Rule3ON = "Y" Then
            If ClientRiskProfileArr(6).Priority = "Less conservative" Then
                If Prof7RuleOK = True Or Prof7Vol = True Or Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
            If ClientRiskProfileArr(6).Priority = "Most Conservative" Then
                If Prof7RuleOK = True And Prof7Vol = True And Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(6).Rule1ON = "N" And ClientRiskProfileArr(6).Rule2ON = "N" And ClientRiskProfileArr(6).Rule3ON = "Y" Then
            If ClientRiskProfileArr(6).Priority = "Less conservative" Then
                If Prof7RuleOK = True Or Prof7Vol = True Or Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
            If ClientRiskProfileArr(6).Priority = "Most Conservative" Then
                If Prof7RuleOK = True And Prof7Vol = True And Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(6).Rule1ON = "N" And ClientRiskProfileArr(6).Rule2ON = "Y" And ClientRiskProfileArr(6).Rule3ON = "Y" Then
            If ClientRiskProfileArr(6).Priority = "Less conservative" Then
                If Prof7RuleOK = True Or Prof7Vol = True Or Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
            If ClientRiskProfileArr(6).Priority = "Most Conservative" Then
                If Prof7RuleOK = True And Prof7Vol = True And Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(6).Rule1ON = "N" And ClientRiskProfileArr(6).Rule2ON = "N" And ClientRiskProfileArr(6).Rule3ON = "N" Then
            If ClientRiskProfileArr(6).Priority = "Less conservative" Then
                If Prof7RuleOK = True Or Prof7Vol = True Or Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
            If ClientRiskProfileArr(6).Priority = "Most Conservative" Then
                If Prof7RuleOK = True And Prof7Vol = True And Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
        End If

        If ClientRiskProfileArr(6).Rule1ON = "N" And ClientRiskProfileArr(6).Rule2ON = "Y" And ClientRiskProfileArr(6).Rule3ON = "N" Then
            If ClientRiskProfileArr(6).Priority = "Less conservative" Then
                If Prof7RuleOK = True Or Prof7Vol = True Or Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
            If ClientRiskProfileArr(6).Priority = "Most Conservative" Then
                If Prof7RuleOK = True And Prof7Vol = True And Prof7Var = True Then
                    CheckRuleResult(6) = True
                End If
            End If
        End If

        ' Each verdict sets its icon and its label's tooltip. Exactly one of each pair of tests
        ' holds, so a rerun always replaces the previous image and text.
        If CheckRuleResult(0) = True Then
            AvgP1.Image = My.Resources.si16
            ToolTip1.SetToolTip(P1lbl, "adeguato per rischio molto basso")
        End If
        If CheckRuleResult(0) = False Then
            AvgP1.Image = My.Resources.remove
            ToolTip1.SetToolTip(P1lbl, "non adeguato per rischio molto basso")
        End If

        If CheckRuleResult(1) = True Then
            AvgP2.Image = My.Resources.si16
            ToolTip1.SetToolTip(P2lbl, "adeguato per rischio basso")
        End If
        If CheckRuleResult(1) = False Then
            AvgP2.Image = My.Resources.remove
            ToolTip1.SetToolTip(P2lbl, "non adeguato per rischio basso")
        End If

        If CheckRuleResult(2) = True Then
            AvgP3.Image = My.Resources.si16
            ToolTip1.SetToolTip(P3lbl, "adeguato per rischio medio-basso")
        End If
        If CheckRuleResult(2) = False Then
            AvgP3.Image = My.Resources.remove
            ToolTip1.SetToolTip(P3lbl, "non adeguato per rischio medio-basso")
        End If

        If CheckRuleResult(3) = True Then
            AvgP4.Image = My.Resources.si16
            ToolTip1.SetToolTip(P4lbl, "adeguato per rischio medio")
        End If
        If CheckRuleResult(3) = False Then
            AvgP4.Image = My.Resources.remove
            ToolTip1.SetToolTip(P4lbl, "non adeguato per rischio medio")
        End If

        If CheckRuleResult(4) = True Then
            AvgP5.Image = My.Resources.si16
            ToolTip1.SetToolTip(P5lbl, "adeguato per rischio medio-alto")
        End If
        If CheckRuleResult(4) = False Then
            AvgP5.Image = My.Resources.remove
            ToolTip1.SetToolTip(P5lbl, "non adeguato per rischio medio-alto")
        End If

        If CheckRuleResult(5) = True Then
            AvgP6.Image = My.Resources.si16
            ToolTip1.SetToolTip(P6lbl, "adeguato per rischio alto")
        End If
        If CheckRuleResult(5) = False Then
            AvgP6.Image = My.Resources.remove
            ToolTip1.SetToolTip(P6lbl, "non adeguato per rischio alto")
        End If

        If CheckRuleResult(6) = True Then
            AvgP7.Image = My.Resources.si16
            ToolTip1.SetToolTip(P7lbl, "adeguato per rischio molto alto")
        End If
        If CheckRuleResult(6) = False Then
            AvgP7.Image = My.Resources.remove
            ToolTip1.SetToolTip(P7lbl, "non adeguato per rischio molto alto")
        End If
        '-----------------------------------------
        'TREEVIEW
        'WEIGHTS
        TreeAvgWghts.Nodes.Clear()
        ' The weights tree is cleared and rebuilt in AssetAlloc order, one top node per asset with
        ' its rounded weight as a percent and its market name.
        Dim txt As String
        For k = 0 To AssetNumb - 1
            txt = FormatPercent(AssetAlloc(k).WghValues, 2) & " " & "-" & " " & AssetAlloc(k).MktName
            TreeAvgWghts.Nodes.Add(txt)
            ' Only a sign of exactly 1 counts as Long. Any other sign is shown as Short, and zero
            ' signs cannot occur here because zero-weight slots were left out.
            If AssetAlloc(k).WghSigns = 1 Then
                txt = "Position:" & " " & "Long"
            Else
                txt = "Position:" & " " & "Short"
            End If
            ' Node k matches asset k because the tree was just cleared and one top node is added
            ' per pass, so the children are attached to the node added in the same pass.
            TreeAvgWghts.Nodes(k).Nodes.Add(txt)
            txt = "Leverage:" & " " & CStr(AssetAlloc(k).Leverage)
            TreeAvgWghts.Nodes(k).Nodes.Add(txt)
            txt = "Currency:" & " " & AssetAlloc(k).Curncy
            TreeAvgWghts.Nodes(k).Nodes.Add(txt)

        Next

    End Sub

#End Region

#End Region

End Class
