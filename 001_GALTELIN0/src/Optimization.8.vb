' Turns the optimizer's grids into a chart and a saved file, and supplies helpers that read
' correlations and check weights. PlotPortfolios reads GridPortfolios and draws each portfolio as
' a point on EFChart. BtnSaveFrontier_Click reads GridAllocations and writes one encoded line per
' portfolio to a file the user picks. GetRhoPairsFullList and GetRhoCoefficient read pair
' correlations from a .rfct file and look them up in either order. The validation helpers check
' min/max constraints, non-negative weights summing to one, and the weight left after the last
' assets. BuildAdjMatrix relies on DecToBin to list every long/short sign pattern.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.IO
Imports EvteRio.Windows.iGridLib

Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Chart"

    ''' <summary>
    ''' Plots one point per row of GridPortfolios, with volatility on X and annualized return on Y.
    ''' The grid must keep return and volatility as its third- and second-last columns, holding
    ''' percent strings such as "12.5%"; colAnnuVol and colAnnuRet are named the wrong way round.
    ''' </summary>
    Private Sub PlotPortfolios()
        Dim i As Integer
        ' Every grid row is read, so each must hold a number once "%" is stripped; otherwise CDbl
        ' throws and nothing is plotted.
        Dim NumOfRows As Double = GridPortfolios.Rows.Count
        Dim colAnnuVol As Integer = GridPortfolios.ColumnCount - 3
        Dim colAnnuRet As Integer = GridPortfolios.ColumnCount - 2

        ' Only columns 0 and 1 of each row are read: column 0 holds the volatility and column 1 the
        ' return.
        Dim Frntr(NumOfRows, NumOfRows) As Double

        For i = 0 To NumOfRows - 1
            ' Example: "12.5%" becomes "12.5", then 12.5, then 0.125, which the "0.00%" axis
            ' format later shows as 12.50%.
            Frntr(i, 0) = CDbl(Replace(GridPortfolios.Item(colAnnuRet, i).Value, "%", "")) / 100
            Frntr(i, 1) = CDbl(Replace(GridPortfolios.Item(colAnnuVol, i).Value, "%", "")) / 100
        Next

        ' Clearing first matters because the series is added by name below, and the chart's series
        ' collection rejects a second series with the same name on a repeat call.
        EFChart.Series.Clear()

        ' Lets the user drag-select a range on each axis of the plotted frontier.
        EFChart.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
        EFChart.ChartAreas(0).CursorY.IsUserSelectionEnabled = True
        EFChart.ChartAreas(0).CursorX.IsUserEnabled = True
        EFChart.ChartAreas(0).CursorY.IsUserEnabled = True
        ' An interval of 0 stops the cursor snapping to whole units, which matters because every
        ' plotted value is a fraction such as 0.125.
        EFChart.ChartAreas(0).CursorX.Interval = 0
        EFChart.ChartAreas(0).CursorY.Interval = 0
        EFChart.ChartAreas(0).AxisX.LabelStyle.Format = "0.00%"
        ' Disabling auto-fit keeps the labels at the fixed 8-point font set here, instead of
        ' letting the chart shrink or wrap them.
        EFChart.ChartAreas(0).AxisX.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.None
        EFChart.ChartAreas(0).AxisX.LabelStyle.Font = New Font("Arial", 8)
        EFChart.ChartAreas(0).AxisY.LabelStyle.Format = "0.00%"
        EFChart.ChartAreas(0).AxisY.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.None
        EFChart.ChartAreas(0).AxisY.LabelStyle.Font = New Font("Arial", 8)


        EFChart.Series.Add("Frontiera")

        For i = 0 To NumOfRows - 1
            EFChart.Series("Frontiera").Points.AddXY(Frntr(i, 0), Frntr(i, 1))
        Next
        EFChart.Series("Frontiera").ChartType = DataVisualization.Charting.SeriesChartType.Point
        EFChart.Series("Frontiera").MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
        EFChart.Series("Frontiera").MarkerSize = 7
        EFChart.Series("Frontiera").MarkerBorderWidth = 1
        EFChart.Series("Frontiera").MarkerBorderColor = Color.Orange
        EFChart.Series("Frontiera").MarkerColor = Color.SteelBlue

        ' From here on only the look of the chart changes; the plotted points stay the same.
        EFChart.BorderlineColor = Color.DarkGray
        EFChart.AntiAliasing = DataVisualization.Charting.AntiAliasingStyles.All
        EFChart.TextAntiAliasingQuality = TextAntiAliasingQuality.High
        EFChart.BackColor = Color.DimGray
        EFChart.BackSecondaryColor = Color.Beige
        EFChart.BackGradientStyle = GradientStyle.DiagonalRight
        EFChart.Cursor = Cursors.Cross
        EFChart.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Bisque
        EFChart.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Bisque
        EFChart.ChartAreas(0).AxisX.MinorGrid.LineColor = Color.Bisque
        EFChart.ChartAreas(0).AxisY.MinorGrid.LineColor = Color.Bisque

    End Sub

#End Region

#Region " Correlations "


    ''' <summary>
    ''' Returns the correlation stored for the pair in either order, or 1 when no entry matches, so
    ''' an empty vector gives 1. CorrVector must not be Nothing, because Length is read on it
    ''' directly.
    ''' </summary>
    Private Function GetRhoCoefficient(ByVal Mkt1 As String, ByVal Mkt2 As String, ByVal CorrVector() As PublicStructures.RhoPairs) As Double

        Dim i As Integer
        Dim Rho As Double = 1

        ' The whole vector is scanned without stopping, so if a pair appears more than once the
        ' last match wins. Example: an entry (A, B, 0.3) answers both (A, B) and (B, A) with 0.3.
        For i = 0 To CorrVector.Length - 1
            If CorrVector(i).Mkt1 = Mkt1 Then
                If CorrVector(i).Mkt2 = Mkt2 Then
                    Rho = CorrVector(i).Rho
                End If
            End If
            If CorrVector(i).Mkt1 = Mkt2 Then
                If CorrVector(i).Mkt2 = Mkt1 Then
                    Rho = CorrVector(i).Rho
                End If
            End If
        Next

        GetRhoCoefficient = Rho

    End Function


    ''' <summary>
    ''' Builds the path from the saved RfctPath and RfctFile settings, parses each line of that file
    ''' with ParseSavedCorr, and keeps every pair with MktCode on either side, in file order.
    ''' Returns Nothing when the file is missing or no line matches.
    ''' </summary>
    Private Function GetRhoPairsFullList(ByVal MktCode As String) As PublicStructures.RhoPairs()

        'Recupera dal .rfct    

        Dim Risultato() As PublicStructures.RhoPairs, FullRfct As PublicStructures.SavedCorrelations
        Dim PathFileCorrelazioni As String

        Dim MySettings As PublicStructures.UserSettings
        MySettings = DataBaseFunctions.GetSavedUserSettings
        OpenFileRfct.InitialDirectory = MySettings.RfctPath
        OpenFileRfct.FileName = OpenFileRfct.InitialDirectory & "\" & MySettings.RfctFile

        ' Yes opens the browse dialog and No quits at once. Cancel, or closing the dialog without
        ' choosing, keeps the missing path, so the check after this block ends the function.
        If Not FileIO.FileSystem.FileExists(OpenFileRfct.FileName) Then
            Dim MyAnswer As DialogResult
            MyAnswer = MessageBox.Show("Do you want to browse your disk?", "File .rfct not found", MessageBoxButtons.YesNoCancel)
            If MyAnswer = System.Windows.Forms.DialogResult.Yes Then OpenFileRfct.ShowDialog()
            If MyAnswer = System.Windows.Forms.DialogResult.No Then Exit Function
        End If

        PathFileCorrelazioni = OpenFileRfct.FileName
        If Not FileIO.FileSystem.FileExists(OpenFileRfct.FileName) Then Exit Function

        Dim Correlazioni = File.ReadAllLines(PathFileCorrelazioni)
        Dim TotalMktsNumber As Integer = Correlazioni.Count

        For i = 0 To TotalMktsNumber - 1
            FullRfct = DataBaseFunctions.ParseSavedCorr(Correlazioni(i))
            If FullRfct.Mkt1 = MktCode Or FullRfct.Mkt2 = MktCode Then
                ' The array grows by one slot for each match. Example: for market X and the pairs
                ' (X,Y), (Y,Z), (Z,X), the result holds (X,Y) and then (Z,X).
                If Risultato Is Nothing Then
                    ReDim Risultato(0)
                Else
                    ReDim Preserve Risultato(Risultato.GetUpperBound(0) + 1)
                End If

                Risultato(Risultato.GetUpperBound(0)).Mkt1 = FullRfct.Mkt1
                Risultato(Risultato.GetUpperBound(0)).Mkt2 = FullRfct.Mkt2
                Risultato(Risultato.GetUpperBound(0)).Rho = FullRfct.Rho

            End If
        Next

        GetRhoPairsFullList = Risultato


    End Function


#End Region

#Region " Allocation Validation "


    ''' <summary>
    ''' Returns False and shows one critical message listing every asset whose MinWgh exceeds
    ''' MaxWgh. Equal bounds pass, and an empty vector returns True.
    ''' </summary>
    Private Function WeightValidation(ByVal VettoreAsset() As PublicStructures.MarkowAssetClass) As Boolean

        Dim Risposta As String, MyAnswer As System.Windows.Forms.DialogResult
        Dim i As Integer
        Dim Report1 As String = "", Report2 As String = ""
        Dim TroveErrori As Boolean = False
        WeightValidation = True

        For i = 0 To VettoreAsset.Length - 1
            If VettoreAsset(i).MinWgh > VettoreAsset(i).MaxWgh Then
                TroveErrori = True
                Report1 = "Min and Max weights for the following markets are inconsistent:" & Chr(13) & Chr(10)
                ' These two lines must stay in this order: the first adds a line break only after
                ' a name is already there, and once it has run the second is skipped, so each name
                ' is added once.
                If Report2 <> "" Then Report2 = Report2 & Chr(13) & Chr(10) & PublicFunctions.GetMktName(VettoreAsset(i).Code)
                If Report2 = "" Then Report2 = Report2 & PublicFunctions.GetMktName(VettoreAsset(i).Code)
            End If
        Next

        If TroveErrori Then
            Risposta = Report1 & Report2
            MyAnswer = MsgBox(Risposta, MsgBoxStyle.Critical, "Error in weight constraints")
            WeightValidation = False
        End If

    End Function

    ''' <summary>
    ''' Fails at the first negative weight, then fails unless the weights sum to 1 at five decimals.
    ''' An empty array sums to 0 and so fails.
    ''' </summary>
    Private Function FullPortfolioValidation(ByVal allocazione() As PublicStructures.AssetAllocation) As Boolean

        FullPortfolioValidation = True

        Dim somma As Double, Tolleranza As Double
        Dim i As Integer
        Dim TroviErrori As Boolean = False

        somma = 0 : Tolleranza = 0 : Tolleranza = 0 : Tolleranza = 0 : Tolleranza = 0 : Tolleranza = 0 : Tolleranza = 0

        For i = 0 To allocazione.Length - 1
            If allocazione(i).WghValues < 0 Then
                FullPortfolioValidation = False
                Exit Function
            End If
            somma = somma + allocazione(i).WghValues
        Next
        ' Rounding absorbs floating-point drift. Example: 0.333333 + 0.333333 + 0.333334 passes,
        ' and a sum of 0.999996 rounds to 1 and passes, but 0.5 + 0.49999 = 0.99999 fails.
        If Math.Round(somma, 5) <> 1 Then
            FullPortfolioValidation = False
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Returns 1 minus the last indice weights, each rounded to five decimals. Example: weights
    ''' 0.2, 0.3, 0.4 with indice 2 give 1 − 0.4 − 0.3 = 0.3.
    ''' </summary>
    Private Function PesoResiduo(ByVal WghVector() As PublicStructures.AssetAllocation, ByVal indice As Integer) As Double

        PesoResiduo = 1
        If indice > WghVector.Length Then indice = WghVector.Length

        ' An indice above the length was capped to the length above, so every weight is used. An
        ' indice of 0 or less makes this loop run zero times, and the result stays 1.
        For i As Integer = WghVector.Length - 1 To WghVector.Length - indice Step -1
            PesoResiduo = PesoResiduo - Math.Round(WghVector(i).WghValues, 5)
        Next

        PesoResiduo = Math.Round(PesoResiduo, 5)
    End Function

#End Region


    ''' <summary>
    ''' Writes the lowest NumOfChr bits of numero, most significant first, with leading zeros.
    ''' Example: 5 with 4 characters gives "0101". Higher bits are dropped, so 18 with 4 gives
    ''' "0010", and NumOfChr 0 gives "".
    ''' </summary>
    Public Function DecToBin(ByVal numero As Long, ByVal NumOfChr As Integer) As String
        Dim bit As Long
        Dim i As Long
        Dim stringa As String = ""

        For i = NumOfChr - 1 To 0 Step -1
            bit = Math.Pow(2, i)
            ' A nonzero result of the bitwise And counts as True, so this tests only the single
            ' bit whose weight is 2^i.
            If numero And bit Then
                stringa = stringa & "1"
            Else
                stringa = stringa & "0"
            End If
        Next
        Return stringa
    End Function

    ''' <summary>
    ''' Returns 2^NumOfShorts rows, one for each long/short sign pattern. An asset with position 0
    ''' is always +1. Each asset with position 1 takes the next binary digit in turn, where "0"
    ''' gives +1 and "1" gives −1. NumOfShorts should equal the count of 1s in LongShortPositions.
    ''' </summary>
    Public Function BuildAdjMatrix(ByVal NumOfAssets As Integer, ByVal NumOfShorts As Integer, ByVal LongShortPositions() As Integer) As Integer(,)

        'Main matrix, composed by rows in each columns reports "1"
        'DEC2BIN(2 ^ NumOfShorts - 1 - ROW(Sheet1!A:A)) --> convert "dec" do "bin", feed with 0

        Dim NumOfComb As Double = Math.Pow(2, NumOfShorts)
        Dim Risultato(NumOfComb - 1, NumOfAssets - 1) As Integer
        Dim ChrStr As String

        For r As Double = 0 To NumOfComb - 1
            'Col 1 : short
            Dim ii As Integer = 1
            ' Counting down means row 0 makes every shortable asset −1 and the last row makes
            ' every asset +1. Example: positions [1,0,1] with NumOfShorts 2 give the rows
            ' [-1,1,-1], [-1,1,1], [1,1,-1] and [1,1,1].
            ChrStr = DecToBin(NumOfComb - 1 - r, NumOfShorts)
            For c As Integer = 0 To NumOfAssets - 1
                If LongShortPositions(c) = 0 Then Risultato(r, c) = 1
                If LongShortPositions(c) = 1 Then
                    ' Once ii passes the end of ChrStr, Mid returns "" and neither test matches,
                    ' so the cell keeps its default of 0. The same happens for any position value
                    ' other than 0 or 1.
                    If Mid(ChrStr, ii, 1) = "0" Then Risultato(r, c) = 1
                    If Mid(ChrStr, ii, 1) = "1" Then Risultato(r, c) = -1
                    ii = ii + 1
                End If
            Next
        Next

        BuildAdjMatrix = Risultato

    End Function

    ''' <summary>
    ''' Refuses to save an empty grid (the message asks the user to run the optimization first),
    ''' then writes the grid rows to the file chosen in a dialog that opens in the saved CldbPath
    ''' folder.
    ''' </summary>
    Private Sub BtnSaveFrontier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSaveFrontier.Click

        If GridAllocations.Rows.Count < 1 Then
            MsgBox("Eseguire l'ottimizzazione prima di salvare", MsgBoxStyle.OkOnly, "Salvataggio non eseguito")
            Exit Sub
        End If

        Dim MyUserSettings As PublicStructures.UserSettings, OptPortfolio As PublicStructures.OptimalPortfolios
        MyUserSettings = DataBaseFunctions.GetSavedUserSettings
        SaveFileOptp.InitialDirectory = MyUserSettings.CldbPath

        If SaveFileOptp.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The writer replaces any existing file at that path. The Finally block closes it even
            ' if a grid value fails to convert partway through, so a partial file can be left
            ' behind.
            Dim MyStreamWriter As New StreamWriter(SaveFileOptp.FileName)
            Try
            Dim NumOfRows As Integer = GridAllocations.Rows.Count
            Dim i As Integer
            GridAllocations.RowHeadersWidth = 20

            ' NumOfRows - 1 --> l'ultima riga è una riga formattata per calcolare le somme
            For i = 0 To NumOfRows - 2

                ' Asset k (1 to 12) takes Code, Wgh, Sign and Lev from columns 4k−3 to 4k, so
                ' asset 3 uses columns 9 to 12. Columns 49 to 52 hold the summary figures. A grid
                ' with a single row writes an empty file.
                OptPortfolio.ID = GridAllocations.Item(0, i).Value
                OptPortfolio.Code1 = GridAllocations.Item(1, i).Value
                OptPortfolio.Wgh1 = GridAllocations.Item(2, i).Value
                OptPortfolio.Sign1 = GridAllocations.Item(3, i).Value
                OptPortfolio.Lev1 = GridAllocations.Item(4, i).Value
                OptPortfolio.Code2 = GridAllocations.Item(5, i).Value
                OptPortfolio.Wgh2 = GridAllocations.Item(6, i).Value
                OptPortfolio.Sign2 = GridAllocations.Item(7, i).Value
                OptPortfolio.Lev2 = GridAllocations.Item(8, i).Value
                OptPortfolio.Code3 = GridAllocations.Item(9, i).Value
                OptPortfolio.Wgh3 = GridAllocations.Item(10, i).Value
                OptPortfolio.Sign3 = GridAllocations.Item(11, i).Value
                OptPortfolio.Lev3 = GridAllocations.Item(12, i).Value
                OptPortfolio.Code4 = GridAllocations.Item(13, i).Value
                OptPortfolio.Wgh4 = GridAllocations.Item(14, i).Value
                OptPortfolio.Sign4 = GridAllocations.Item(15, i).Value
                OptPortfolio.Lev4 = GridAllocations.Item(16, i).Value
                OptPortfolio.Code5 = GridAllocations.Item(17, i).Value
                OptPortfolio.Wgh5 = GridAllocations.Item(18, i).Value
                OptPortfolio.Sign5 = GridAllocations.Item(19, i).Value
                OptPortfolio.Lev5 = GridAllocations.Item(20, i).Value
                OptPortfolio.Code6 = GridAllocations.Item(21, i).Value
                OptPortfolio.Wgh6 = GridAllocations.Item(22, i).Value
                OptPortfolio.Sign6 = GridAllocations.Item(23, i).Value
                OptPortfolio.Lev6 = GridAllocations.Item(24, i).Value
                OptPortfolio.Code7 = GridAllocations.Item(25, i).Value
                OptPortfolio.Wgh7 = GridAllocations.Item(26, i).Value
                OptPortfolio.Sign7 = GridAllocations.Item(27, i).Value
                OptPortfolio.Lev7 = GridAllocations.Item(28, i).Value
                OptPortfolio.Code8 = GridAllocations.Item(29, i).Value
                OptPortfolio.Wgh8 = GridAllocations.Item(30, i).Value
                OptPortfolio.Sign8 = GridAllocations.Item(31, i).Value
                OptPortfolio.Lev8 = GridAllocations.Item(32, i).Value
                OptPortfolio.Code9 = GridAllocations.Item(33, i).Value
                OptPortfolio.Wgh9 = GridAllocations.Item(34, i).Value
                OptPortfolio.Sign9 = GridAllocations.Item(35, i).Value
                OptPortfolio.Lev9 = GridAllocations.Item(36, i).Value
                OptPortfolio.Code10 = GridAllocations.Item(37, i).Value
                OptPortfolio.Wgh10 = GridAllocations.Item(38, i).Value
                OptPortfolio.Sign10 = GridAllocations.Item(39, i).Value
                OptPortfolio.Lev10 = GridAllocations.Item(40, i).Value
                OptPortfolio.Code11 = GridAllocations.Item(41, i).Value
                OptPortfolio.Wgh11 = GridAllocations.Item(42, i).Value
                OptPortfolio.Sign11 = GridAllocations.Item(43, i).Value
                OptPortfolio.Lev11 = GridAllocations.Item(44, i).Value
                OptPortfolio.Code12 = GridAllocations.Item(45, i).Value
                OptPortfolio.Wgh12 = GridAllocations.Item(46, i).Value
                OptPortfolio.Sign12 = GridAllocations.Item(47, i).Value
                OptPortfolio.Lev12 = GridAllocations.Item(48, i).Value

                OptPortfolio.Ret1y = GridAllocations.Item(49, i).Value
                OptPortfolio.Vol1y = GridAllocations.Item(50, i).Value
                OptPortfolio.Ret_Vol = GridAllocations.Item(51, i).Value
                OptPortfolio.NumOfAssets = GridAllocations.Item(52, i).Value

                ' Only rows with a positive one-year return are written, so portfolios with zero
                ' or negative return are left out of the file.
                If OptPortfolio.Ret1y > 0 Then MyStreamWriter.WriteLine(DataBaseFunctions.EncodeAllocations(OptPortfolio))

            Next
            Finally
            MyStreamWriter.Close()
            End Try
        End If


    End Sub


End Class
