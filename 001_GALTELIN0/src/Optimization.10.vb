' Looks up a stored portfolio in GridAllocations by its one-year return and volatility and copies
' that row into a PublicStructures.OptimalPortfolios value. Columns 1 to 48 hold twelve groups of
' code, weight, sign and leverage, and columns 49 to 52 feed Ret1y, Vol1y, Ret_Vol and
' NumOfAssets. When no row matches the requested pair, the search is repeated with the targets
' nudged by 0.01.
Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

#Region "Allocation Search"

    ''' <summary>
    ''' ExpRet and ExpVol are percentages with two decimals, matched against the grid's fractions
    ''' after multiplying by 100 and rounding to two places.
    ''' </summary>
    Private Function GetPortfolio(ExpRet As Double, ExpVol As Double) As PublicStructures.OptimalPortfolios
        ' J counts attempts and picks which offset is applied after each failed one.
        Dim I As Integer, J As Integer = 0
        Do
            ' On Error GoTo -1 below clears the active error, which lets this handler trap a
            ' failure again on the next pass.
            On Error GoTo ErrorHandler
            J += 1
            For I = 0 To GridAllocations.Rows.Count - 1
                If Math.Round(GridAllocations(49, I).Value * 100, 2) = ExpRet AndAlso Math.Round(GridAllocations(50, I).Value * 100, 2) = ExpVol Then Exit For
            Next
            GetPortfolio.Code1 = GridAllocations(1, I).Value : GetPortfolio.Wgh1 = GridAllocations(2, I).Value : GetPortfolio.Sign1 = GridAllocations(3, I).Value : GetPortfolio.Lev1 = GridAllocations(4, I).Value
            GetPortfolio.Code2 = GridAllocations(5, I).Value : GetPortfolio.Wgh2 = GridAllocations(6, I).Value : GetPortfolio.Sign2 = GridAllocations(7, I).Value : GetPortfolio.Lev2 = GridAllocations(8, I).Value
            GetPortfolio.Code3 = GridAllocations(9, I).Value : GetPortfolio.Wgh3 = GridAllocations(10, I).Value : GetPortfolio.Sign3 = GridAllocations(11, I).Value : GetPortfolio.Lev3 = GridAllocations(12, I).Value
            GetPortfolio.Code4 = GridAllocations(13, I).Value : GetPortfolio.Wgh4 = GridAllocations(14, I).Value : GetPortfolio.Sign4 = GridAllocations(15, I).Value : GetPortfolio.Lev4 = GridAllocations(16, I).Value
            GetPortfolio.Code5 = GridAllocations(17, I).Value : GetPortfolio.Wgh5 = GridAllocations(18, I).Value : GetPortfolio.Sign5 = GridAllocations(19, I).Value : GetPortfolio.Lev5 = GridAllocations(20, I).Value
            GetPortfolio.Code6 = GridAllocations(21, I).Value : GetPortfolio.Wgh6 = GridAllocations(22, I).Value : GetPortfolio.Sign6 = GridAllocations(23, I).Value : GetPortfolio.Lev6 = GridAllocations(24, I).Value
            GetPortfolio.Code7 = GridAllocations(25, I).Value : GetPortfolio.Wgh7 = GridAllocations(26, I).Value : GetPortfolio.Sign7 = GridAllocations(27, I).Value : GetPortfolio.Lev7 = GridAllocations(28, I).Value
            GetPortfolio.Code8 = GridAllocations(29, I).Value : GetPortfolio.Wgh8 = GridAllocations(30, I).Value : GetPortfolio.Sign8 = GridAllocations(31, I).Value : GetPortfolio.Lev8 = GridAllocations(32, I).Value
            GetPortfolio.Code9 = GridAllocations(33, I).Value : GetPortfolio.Wgh9 = GridAllocations(34, I).Value : GetPortfolio.Sign9 = GridAllocations(35, I).Value : GetPortfolio.Lev9 = GridAllocations(36, I).Value
            GetPortfolio.Code10 = GridAllocations(37, I).Value : GetPortfolio.Wgh10 = GridAllocations(38, I).Value : GetPortfolio.Sign10 = GridAllocations(39, I).Value : GetPortfolio.Lev10 = GridAllocations(40, I).Value
            GetPortfolio.Code11 = GridAllocations(41, I).Value : GetPortfolio.Wgh11 = GridAllocations(42, I).Value : GetPortfolio.Sign11 = GridAllocations(43, I).Value : GetPortfolio.Lev11 = GridAllocations(44, I).Value
            GetPortfolio.Code12 = GridAllocations(45, I).Value : GetPortfolio.Wgh12 = GridAllocations(46, I).Value : GetPortfolio.Sign12 = GridAllocations(47, I).Value : GetPortfolio.Lev12 = GridAllocations(48, I).Value
            GetPortfolio.Ret1y = GridAllocations(49, I).Value : GetPortfolio.Vol1y = GridAllocations(50, I).Value : GetPortfolio.Ret_Vol = GridAllocations(51, I).Value : GetPortfolio.NumOfAssets = GridAllocations(52, I).Value
            Exit Function
ErrorHandler:
            On Error GoTo -1
            ' Each step undoes the previous offset, so targets 5.00/10.00 are followed by
            ' 5.01/10.00, 4.99/10.00, 5.00/9.99 and 5.00/10.01.
            If J = 1 Then
                ExpRet += 0.01
            ElseIf J = 2 Then
                ExpRet -= 0.02
            ElseIf J = 3 Then
                ExpRet += 0.01
                ExpVol -= 0.01
            ElseIf J = 4 Then
                ExpVol += 0.02
            Else
                ' After the fifth failure the result keeps only the fields assigned before the
                ' error, none when no row matched.
                Exit Do
            End If
        Loop
        If J > 4 Then
        End If
    End Function

#End Region


End Class
