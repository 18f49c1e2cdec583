' Compares the weights in the working portfolio grid with the optimal portfolio and shows buy or
' sell recommendations in a grid grouped by action. GapAnalysis reads the assembled allocation,
' the optimal composition and the actual portfolio value, then builds a Reccomendation array in
' two passes. The first pass covers every market in the working portfolio. The second adds the
' markets found only in the optimal portfolio. It then rebuilds the columns and rows of iGridGap
' and groups the rows by the Action column, so each recommendation appears under its BUY or SELL
' heading.
Imports iGridLib = EvteRio.Windows.iGridLib

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    Private Sub GapAnalysis()

        Dim CurrWgh As PublicStructures.PortfolioHolding() = GetAssetAllocation() 'Array containing curr portfolio weights(reflecting actual holdings)
        Dim AssAlloc As PublicStructures.AssetAllocation() = GetAAfromGrid() ' Array with holdings from table on portfolio assembling
        Dim OptPtf As PublicStructures.AssetAllocation() = GetOptimalPtfCompo() ' Optimal Portfolio
        ' The last four characters of the label are cut off before conversion, so the label must
        ' end in a four-character suffix after the number. CDbl throws if the rest is not numeric.
        ' This value converts every percentage gap into an amount of money.
        Dim PtfActualValue As Double = CDbl(Mid$(Me.lblPtfActual.Text, 1, Len(Me.lblPtfActual.Text) - 4))
        Dim PtfVAlue As Double = CDbl(Mid$(Me.lblPtfVal.Text, 1, Len(Me.lblPtfVal.Text) - 4))
        Dim UpBnd As Integer = AssAlloc.GetUpperBound(0) ' number of market in current working portfolio
        Dim UpBndOptPtf As Integer = OptPtf.GetUpperBound(0) ' number of market in the optimal portfolio
        Dim MktNameinGrid As String
        Dim AssetinOptimal As Boolean
        Dim TargetWgh As Double = 0 'weight of the relevant market in the optimal portfolio
        Dim Rec As Reccomendation() = Nothing 'Struct containing the recommendations
        Dim RecIndex As Integer = 0
        ' Find out if markets in the current portfolio are in the optimal portfolio and (if any) the target weight
        Dim LevFilter As String
        Dim AssetinCurrent As Boolean
        Dim Colum As iGridLib.iGCol
        Dim Riga As iGridLib.iGRow
        Dim BoldFont As Font

        ' First pass: one recommendation per market in the working portfolio, kept in grid order.
        ' A market listed twice gives two rows.
        For Cntr As Integer = 0 To AssAlloc.GetUpperBound(0) ' loop through current portfolio
            MktNameinGrid = AssAlloc(Cntr).MktName
            AssetinOptimal = False
            ' The first market with the same name wins. TargetWgh is only meaningful when
            ' AssetinOptimal is set, because it is not reset between markets.
            For CntrPtf As Integer = 0 To OptPtf.GetUpperBound(0) ' loop in target portfolio
                If MktNameinGrid = OptPtf(CntrPtf).MktName Then
                    AssetinOptimal = True
                    TargetWgh = OptPtf(CntrPtf).WghValues
                    Exit For
                End If
            Next
            If AssetinOptimal = True Then
                ' Rec starts as Nothing and grows by one element per recommendation. ReDim
                ' Preserve keeps the entries already filled.
                If IsNothing(Rec) Then
                    ReDim Rec(0)
                Else
                    ReDim Preserve Rec(Rec.GetUpperBound(0) + 1)
                End If
                Rec(Rec.GetUpperBound(0)).MktName = MktNameinGrid
                Rec(Rec.GetUpperBound(0)).TargetWgh = TargetWgh
                Rec(Rec.GetUpperBound(0)).ActualWgh = AssAlloc(Cntr).WghValues
                Rec(Rec.GetUpperBound(0)).TreeLevel = 0
                ' Example: target 0.30 and actual 0.25 give BuySellPct 0.05. With an actual value
                ' of 200000 that is 10000, and the action is BUY. When the two weights are equal,
                ' neither test below sets Action, so it stays unset and the row gets no colour.
                Rec(Rec.GetUpperBound(0)).BuySellPct = TargetWgh - AssAlloc(Cntr).WghValues
                Rec(Rec.GetUpperBound(0)).BuySellValue = Rec(Rec.GetUpperBound(0)).BuySellPct * PtfActualValue
                If Rec(Rec.GetUpperBound(0)).BuySellPct > 0 Then Rec(Rec.GetUpperBound(0)).Action = "BUY"
                If Rec(Rec.GetUpperBound(0)).BuySellPct < 0 Then Rec(Rec.GetUpperBound(0)).Action = "SELL"

            Else
                If IsNothing(Rec) Then
                    ReDim Rec(0)
                Else
                    ReDim Preserve Rec(Rec.GetUpperBound(0) + 1)
                End If
                Rec(Rec.GetUpperBound(0)).MktName = MktNameinGrid
                Rec(Rec.GetUpperBound(0)).TargetWgh = 0
                Rec(Rec.GetUpperBound(0)).ActualWgh = AssAlloc(Cntr).WghValues
                Rec(Rec.GetUpperBound(0)).TreeLevel = 0
                ' A market missing from the optimal portfolio is sold in full. Example: a weight
                ' of 0.10 on 200000 gives -20000.
                Rec(Rec.GetUpperBound(0)).BuySellPct = -AssAlloc(Cntr).WghValues
                Rec(Rec.GetUpperBound(0)).BuySellValue = Rec(Rec.GetUpperBound(0)).BuySellPct * PtfActualValue
                Rec(Rec.GetUpperBound(0)).Action = "SELL"

            End If
        Next

        For Cntr = 0 To CurrWgh.GetUpperBound(0)
            LevFilter = CurrWgh(Cntr).RefMarket
        Next

        ' Second pass: markets that are in the optimal portfolio but not in the working one.
        ' ActualWgh is never assigned here, so it keeps the zero default of the new element.
        For CntrP = 0 To OptPtf.GetUpperBound(0) ' loop thro' portfolio recommendations to cover scenario where product exists in target portfolio but not in current portfolio
            MktNameinGrid = OptPtf(CntrP).MktName
            AssetinCurrent = False
            For CntrA = 0 To AssAlloc.GetUpperBound(0)
                If MktNameinGrid = AssAlloc(CntrA).MktName Then
                    AssetinCurrent = True
                    Exit For
                End If
            Next
            If AssetinCurrent = False Then
                If IsNothing(Rec) Then
                    ReDim Rec(0)
                Else
                    ReDim Preserve Rec(Rec.GetUpperBound(0) + 1)
                End If
                Rec(Rec.GetUpperBound(0)).MktName = MktNameinGrid
                Rec(Rec.GetUpperBound(0)).TargetWgh = OptPtf(CntrP).WghValues
                ' The whole target weight is bought, because the current weight is zero.
                Rec(Rec.GetUpperBound(0)).BuySellPct = OptPtf(CntrP).WghValues
                Rec(Rec.GetUpperBound(0)).BuySellValue = Rec(Rec.GetUpperBound(0)).BuySellPct * PtfActualValue
                Rec(Rec.GetUpperBound(0)).Action = "BUY"
                Rec(Rec.GetUpperBound(0)).TreeLevel = 0

            End If

        Next

        ' Clearing both collections lets the grid be rebuilt on every call. The rows below write
        ' to cells by position, so the six columns must keep this order.
        Me.iGridGap.Cols.Clear()
        Me.iGridGap.Rows.Clear()
        Colum = Me.iGridGap.Cols.Add
        Colum.Text = "Market"
        Colum.Width = 180
        Colum.ColHdrStyle.TextFormatFlags = iGridLib.iGStringFormatFlags.WordWrap
        Colum.CellStyle.TextAlign = iGridLib.iGContentAlignment.MiddleLeft

        Colum = Me.iGridGap.Cols.Add
        Colum.Text = "Current weight"
        Colum.Width = 50
        Colum.ColHdrStyle.TextFormatFlags = iGridLib.iGStringFormatFlags.WordWrap
        Colum.CellStyle.TextAlign = iGridLib.iGContentAlignment.MiddleRight
        Colum.CellStyle.FormatString = "{0:0.0%}"

        Colum = Me.iGridGap.Cols.Add
        Colum.Text = "Target weight"
        Colum.Width = 50
        Colum.ColHdrStyle.TextFormatFlags = iGridLib.iGStringFormatFlags.WordWrap
        Colum.CellStyle.TextAlign = iGridLib.iGContentAlignment.MiddleRight
        Colum.CellStyle.FormatString = "{0:0.0%}"

        Colum = Me.iGridGap.Cols.Add
        Colum.ShowWhenGrouped = True
        Colum.Text = "Action"
        Colum.Width = 50
        Colum.CellStyle.TextAlign = iGridLib.iGContentAlignment.MiddleLeft

        Colum = Me.iGridGap.Cols.Add
        Colum.Text = "Buy/Sell (pct)"
        Colum.Width = 60
        Colum.ColHdrStyle.TextFormatFlags = iGridLib.iGStringFormatFlags.WordWrap
        Colum.CellStyle.TextAlign = iGridLib.iGContentAlignment.MiddleRight
        Colum.CellStyle.FormatString = "{0:0.0%}"
        Colum = Me.iGridGap.Cols.Add
        ' The header carries the portfolio currency from PtfCrncy.
        Colum.Text = "Buy/Sell (" & Me.PtfCrncy.Text & ")"
        Colum.Width = 80
        Colum.ColHdrStyle.TextFormatFlags = iGridLib.iGStringFormatFlags.WordWrap
        Colum.CellStyle.TextAlign = iGridLib.iGContentAlignment.MiddleRight
        ' "{0:n}" shows the money amount with thousands separators and two decimals.
        Colum.CellStyle.FormatString = "{0:n}"

        ' Column 3 is Action, so rows are grouped under their BUY or SELL values. The grouping is
        ' applied by Group() once all rows have been added.
        Me.iGridGap.GroupObject.Add(3)

        ' One bold font is created and shared by every action cell.
        BoldFont = New Font("Arial", 8, FontStyle.Bold)
        ' Add rows
        For Cntr As Integer = 0 To Rec.GetUpperBound(0)
            Riga = Me.iGridGap.Rows.Add
            Riga.Cells(0).Value = Rec(Cntr).MktName
            Riga.Cells(1).Value = Rec(Cntr).ActualWgh
            Riga.Cells(2).Value = Rec(Cntr).TargetWgh
            Riga.Cells(3).Value = Rec(Cntr).Action
            ' BUY cells turn green and SELL cells red, both in bold. Rows with an unset action
            ' keep the default style.
            If Rec(Cntr).Action = "BUY" Then
                Riga.Cells(3).ForeColor = Color.Green
                Riga.Cells(3).Font = BoldFont
            End If
            If Rec(Cntr).Action = "SELL" Then
                Riga.Cells(3).ForeColor = Color.Red
                Riga.Cells(3).Font = BoldFont
            End If
            Riga.Cells(4).Value = Rec(Cntr).BuySellPct
            Riga.Cells(5).Value = Rec(Cntr).BuySellValue
        Next
        Me.iGridGap.Group()

    End Sub
End Class
