' Partial form code that ranks correlation pairs and alternative markets, grades diversification
' into five bands, filters the alternatives grid and refreshes the twelve return and volatility
' rows when the forecast type changes. All three filter combos share ApplyAllFilters, so any
' change re-checks every grid row against all three selections. The PcaFunctions module below
' supplies a Jacobi eigen-decomposition and a correlation-matrix repair. Jacobirvec picks a
' rotation, JacobiPmat builds it, JacobiAmat and JacobiVmat apply it, and SpectralDecomp loops
' them until the off-diagonal mass is negligible. FixedCorrMatr takes the resulting EigenSystem,
' sets negative eigenvalues to zero and rebuilds the matrix from the clipped spectrum, rescaled
' row by row.
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    Private Class BackGroundOptim
        Public ActiveAssets As PublicStructures.MarkowAssetClass()
        Public NumOfAssets As Integer
        Public NumOfShorts As Integer
        Public CorrMatr As PublicStructures.RhoPairs(,)
        Public CovMatr As Double(,)
    End Class

    Private Class FromBackGroundOptim
        Public SaveToFile As String(,)
        Public NumOfAssets As Integer
        Public MatrDim As Integer
    End Class

    ''' <summary>
    ''' Bubble sort, ascending by Rho. Each of the UpperBound+1 outer passes walks the adjacent
    ''' pairs and swaps when the left Rho is larger. Example: {0.4, -0.2, 0.1} becomes {-0.2, 0.4,
    ''' 0.1} and then {-0.2, 0.1, 0.4} in the first pass. Swaps happen in the caller's own array,
    ''' because ByVal copies only the reference, and that same array is returned. Equal values are
    ''' never swapped, so they keep their order. An empty array has upper bound -1, so neither loop
    ''' runs.
    ''' </summary>
    Private Function SortRhoAray(ByVal ArrayOfRhos() As PublicStructures.RhoPairs) As PublicStructures.RhoPairs()
        Dim MaxArrayElement As Integer
        Dim counter As Integer
        Dim counter2 As Integer

        MaxArrayElement = ArrayOfRhos.GetUpperBound(0)

        'Ordinamento algoritmo bubble per liste di numeri piccole
        For counter = 0 To MaxArrayElement
            For counter2 = 1 To MaxArrayElement
                Dim x As Double = ArrayOfRhos(counter2 - 1).Rho
                Dim y As Double = ArrayOfRhos(counter2).Rho
                If x > y Then
                    Dim temp As PublicStructures.RhoPairs
                    temp = ArrayOfRhos(counter2 - 1)
                    ArrayOfRhos(counter2 - 1) = ArrayOfRhos(counter2)
                    ArrayOfRhos(counter2) = temp
                End If
            Next
        Next
        Return ArrayOfRhos

    End Function


    ''' <summary>
    ''' Same bubble sort as SortRhoAray, keyed on SumOfRhos, so markets with the lowest summed
    ''' correlation come first; the passed array is reordered in place and returned.
    ''' </summary>
    Private Function SortAltMktArray(ByVal ArrayAltMkts() As PublicStructures.AlternativeMkt) As PublicStructures.AlternativeMkt()
        Dim MaxArrayElement As Integer
        Dim counter As Integer
        Dim counter2 As Integer

        MaxArrayElement = ArrayAltMkts.GetUpperBound(0)

        'Ordinamento algoritmo bubble per liste di numeri piccole
        For counter = 0 To MaxArrayElement
            For counter2 = 1 To MaxArrayElement
                Dim x As Double = ArrayAltMkts(counter2 - 1).SumOfRhos
                Dim y As Double = ArrayAltMkts(counter2).SumOfRhos
                If x > y Then
                    Dim temp As PublicStructures.AlternativeMkt
                    temp = ArrayAltMkts(counter2 - 1)
                    ArrayAltMkts(counter2 - 1) = ArrayAltMkts(counter2)
                    ArrayAltMkts(counter2) = temp
                End If
            Next
        Next
        Return ArrayAltMkts

    End Function
    ''' <summary>
    ''' Splits max-min into five equal bands and names the band SumOfRhos falls in. lev1 is the band
    ''' width, and lev2 to lev5 are the upper edges of the first four bands. Example: max 10 and min
    ''' 0 give edges 2, 4, 6 and 8, so 5 gives "medium" and 8 gives "poor", because an edge belongs
    ''' to the lower band. Values below min land in "max possible" and values above max land in
    ''' "very poor".
    ''' </summary>
    Private Function DiversificationPower(ByVal max As Double, ByVal min As Double, ByVal SumOfRhos As Double) As String
        Dim diff As Double = max - min
        Dim lev1 As Double = diff / 5 'Max possibile
        Dim lev2 As Double = (lev1) + min 'buona
        Dim lev3 As Double = (lev1 * 2) + min 'media
        Dim lev4 As Double = (lev1 * 3) + min 'scarsa
        Dim lev5 As Double = (lev1 * 4) + min 'molto scarsa


        If SumOfRhos <= lev2 Then DiversificationPower = "max possible"
        If SumOfRhos > lev2 And SumOfRhos <= lev3 Then DiversificationPower = "good"
        If SumOfRhos > lev3 And SumOfRhos <= lev4 Then DiversificationPower = "medium"
        If SumOfRhos > lev4 And SumOfRhos <= lev5 Then DiversificationPower = "poor"
        If SumOfRhos > lev5 Then DiversificationPower = "very poor"

    End Function
    ''' <summary>
    ''' A row stays visible only if it matches every active filter. A combo that is empty or reads
    ''' "no filter" is ignored. Otherwise its text must equal the cell text in column 4, 5 or 6
    ''' exactly. Visibility is recomputed for all rows on each call, so clearing a filter shows
    ''' again the rows it hid before.
    ''' </summary>
    Private Sub ApplyAllFilters()
        Dim NameCrncy As String = FilterCrncy.Text.ToString
        Dim NameRegion As String = FilterRegion.Text.ToString
        Dim NameClass As String = FilterClass.Text.ToString

        Dim canShow As Boolean

        For i As Integer = 0 To GridAlternatives.Rows.Count - 1
            canShow = True
            If NameCrncy <> "" And NameCrncy <> "no filter" Then
                If GridAlternatives.Item(4, i).Value.ToString <> NameCrncy Then canShow = False
            End If

            If NameRegion <> "" And NameRegion <> "no filter" Then
                If GridAlternatives.Item(5, i).Value.ToString <> NameRegion Then canShow = False
            End If

            If NameClass <> "" And NameClass <> "no filter" Then
                If GridAlternatives.Item(6, i).Value.ToString <> NameClass Then canShow = False
            End If

            If canShow = True Then GridAlternatives.Rows(i).Visible = True
            If canShow = False Then GridAlternatives.Rows(i).Visible = False

        Next
    End Sub

    Private Sub FilterCrncy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterCrncy.SelectedIndexChanged
        ApplyAllFilters()
    End Sub

    Private Sub FilterRegion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FilterRegion.SelectedIndexChanged
        ApplyAllFilters()
    End Sub

    Private Sub FilterClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FilterClass.SelectedIndexChanged
        ApplyAllFilters()
    End Sub

    ''' <summary>
    ''' Each click opens a new ForecastBrowser as an MDI child of frmMain, and earlier ones stay
    ''' open.
    ''' </summary>
    Private Sub btnReturns_Click(sender As Object, e As EventArgs) Handles btnReturns.Click
        Dim ret As New ForecastBrowser
        ret.MdiParent = frmMain
        ret.Show()

    End Sub
    Private Sub ComboPrevisioni_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboPrevisioni.SelectedIndexChanged

        ' Index 0 to 4 map to QLYS, QLYSadj, LT, LTadj and NSF. Any other index, such as -1 when
        ' nothing is selected, keeps the NSF default.
        Dim FcstName As String = "NSF"

        If ComboPrevisioni.SelectedIndex = 0 Then FcstName = "QLYS"

        If ComboPrevisioni.SelectedIndex = 1 Then FcstName = "QLYSadj"

        If ComboPrevisioni.SelectedIndex = 2 Then FcstName = "LT"

        If ComboPrevisioni.SelectedIndex = 3 Then FcstName = "LTadj"

        If ComboPrevisioni.SelectedIndex = 4 Then FcstName = "NSF"

        Dim ReAndVoltuple As PublicStructures.SavedRetsAndVols

        ' A row is refreshed only when its asset combo has text, so a blank row keeps whatever Ret
        ' and Vol text it showed before. The return shown is ExpRet9m passed through
        ' ReturnBaseChanged with "9m" and "12m", and the volatility is ExpVol1w as stored.
        If ComboAsset1.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset1.Text, FcstName)
            Ret1.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol1.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset2.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset2.Text, FcstName)
            Ret2.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol2.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset3.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset3.Text, FcstName)
            Ret3.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol3.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset4.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset4.Text, FcstName)
            Ret4.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol4.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset5.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset5.Text, FcstName)
            Ret5.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol5.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset6.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset6.Text, FcstName)
            Ret6.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol6.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset7.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset7.Text, FcstName)
            Ret7.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol7.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset8.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset8.Text, FcstName)
            Ret8.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol8.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset9.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset9.Text, FcstName)
            Ret9.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol9.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset10.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset10.Text, FcstName)
            Ret10.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol10.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset11.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset11.Text, FcstName)
            Ret11.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol11.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If
        If ComboAsset12.Text <> "" Then
            ReAndVoltuple = GetMktExpRetVol(ComboAsset12.Text, FcstName)
            Ret12.Text = FormatPct(CStr(ReturnBaseChanged(ReAndVoltuple.ExpRet9m, "9m", "12m")))
            Vol12.Text = FormatPct(CStr(ReAndVoltuple.ExpVol1w))
        End If


    End Sub


End Class


Module PcaFunctions

    ''' <summary>
    ''' One Jacobi rotation: the pivot's row and column indexes, stored as Double and converted to
    ''' Integer where used, plus the angle that cancels the pivot.
    ''' </summary>
    Public Structure JacobiVector
        Public RowVect, ColVect, RotationAngle As Double
    End Structure

    Public Structure EigenSystem
        Public EigenVectors(,) As Double
        Public EigenValues() As Double
    End Structure


    ''' <summary>
    ''' VB array sizes are upper bounds, so n yields an (n+1)x(n+1) identity; JacobiPmat and
    ''' SpectralDecomp pass size minus 1 to get the size they need.
    ''' </summary>
    Public Function MatrixIdentity(ByVal n As Integer) As Double(,)
        Dim i As Integer
        Dim matr(n, n) As Double

        For i = 0 To n
            matr(i, i) = 1
        Next i

        Return matr

    End Function

    Public Function MatrixTrace(ByVal Xmat As Double(,)) As Double
        Dim tr As Object = 0
        Dim i As Integer
        For i = 0 To Xmat.GetUpperBound(0)
            tr += Xmat(i, i)
        Next i
        Return tr

    End Function

    ''' <summary>
    ''' Sums the squares of the entries strictly above the diagonal, with n taken as the square root
    ''' of the element count, so the matrix must be square; for a 3x3 matrix it adds (0,1), (0,2)
    ''' and (1,2). SpectralDecomp uses this as its convergence measure, since for a symmetric matrix
    ''' it reaches zero only when the matrix is diagonal.
    ''' </summary>
    Public Function MatrixUTSumSq(ByVal Xmat As Double(,)) As Double
        'We want the UPPER TRIANGLE of X without the diagonal, hence the C in the "for"...
        Dim n As Integer = Math.Sqrt(Xmat.Length)
        Dim c, r As Integer
        Dim SumSq As Object = 0
        For r = 0 To n - 1
            For c = r + 1 To n - 1
                SumSq += Xmat(r, c) ^ 2
            Next c
        Next r
        Return SumSq

    End Function

    ''' <summary>
    ''' Takes the largest absolute entry above the diagonal as pivot (p,q), scanning rows in order;
    ''' the strict comparison keeps the first one found on ties. The angle is half of
    ''' atan(2*a_pq/(a_pp-a_qq)). With P built by JacobiPmat, this angle makes entry (p,q) of
    ''' transpose(P)*A*P zero. The matrix needs n of at least 2 so that some pivot is found.
    ''' </summary>
    Public Function Jacobirvec(ByVal n As Integer, ByVal Athis(,) As Double) As JacobiVector
        Dim UTabsmat(n, n) As Double
        Dim rv As JacobiVector
        Dim MaxAbs As Double
        Dim MaxRow, MaxCol, i, j As Integer
        Dim angle As Double

        MaxAbs = -1
        MaxRow = -1
        MaxCol = -1
        For i = 0 To n - 1
            For j = i + 1 To n - 1
                UTabsmat(i, j) = Math.Abs(Athis(i, j))
                If UTabsmat(i, j) > MaxAbs Then
                    MaxAbs = UTabsmat(i, j)
                    MaxRow = i
                    MaxCol = j
                End If
            Next j
        Next

        ' When the two diagonal entries are equal the ratio is undefined, so the angle is pi/4
        ' with the sign of a_pq. Example: [[1,0.5],[0.5,1]] gives pivot (0,1) and angle pi/4.
        If Athis(MaxRow, MaxRow) = Athis(MaxCol, MaxCol) Then
            angle = 0.7853981635 * Math.Sign(Athis(MaxRow, MaxCol))
        Else : angle = 0.5 * Math.Atan(2 * Athis(MaxRow, MaxCol) / (Athis(MaxRow, MaxRow) - Athis(MaxCol, MaxCol)))
        End If
        rv.RowVect = MaxRow
        rv.ColVect = MaxCol
        rv.RotationAngle = angle
        Return rv
    End Function

    ''' <summary>
    ''' Builds an n x n rotation: identity except cos at (p,p) and (q,q), sin at (q,p) and minus sin
    ''' at (p,q).
    ''' </summary>
    Public Function JacobiPmat(ByVal n As Integer, ByVal rthis As JacobiVector) As Double(,)
        Dim Pmat(n - 1, n - 1) As Double
        Pmat = MatrixIdentity(n - 1)
        Pmat(rthis.RowVect, rthis.RowVect) = Math.Cos(rthis.RotationAngle)
        Pmat(rthis.ColVect, rthis.RowVect) = Math.Sin(rthis.RotationAngle)
        Pmat(rthis.RowVect, rthis.ColVect) = -Math.Sin(rthis.RotationAngle)
        Pmat(rthis.ColVect, rthis.ColVect) = Math.Cos(rthis.RotationAngle)

        Return Pmat
    End Function

    ''' <summary>
    ''' One Jacobi step, applying the rotation on both sides in the order mTran(P) times (A times
    ''' P). The pivot pair becomes zero, and the strictly-upper sum of squares drops by a_pq
    ''' squared. Entries zeroed in earlier steps can become nonzero again, which is why the caller
    ''' iterates.
    ''' </summary>
    Public Function JacobiAmat(ByVal n As Integer, ByVal Athis(,) As Double) As Double(,)
        Dim rv As JacobiVector = Jacobirvec(n, Athis)
        Dim Pmat As Object = JacobiPmat(n, rv)
        Dim Amatr As Object = MatrMult(mTran(Pmat), MatrMult(Athis, Pmat))
        Return Amatr
    End Function

    ''' <summary>
    ''' Recomputes the same rotation from Athis and multiplies it onto Vthis on the right. Athis
    ''' must therefore be the matrix from before this step's JacobiAmat. After all steps, the
    ''' columns of V hold the eigenvectors.
    ''' </summary>
    Public Function JacobiVmat(ByVal n As Integer, ByVal Athis(,) As Double, ByVal Vthis(,) As Double) As Double(,)
        Dim rv As JacobiVector = Jacobirvec(n, Athis)
        Dim Pmat As Object = JacobiPmat(n, rv)
        Dim Vmatr As Object = MatrMult(Vthis, Pmat)
        Return Vmatr
    End Function

    ''' <summary>
    ''' Classifies the signs of a vector. It returns 1 if every entry is positive and -1 if every
    ''' entry is negative. It returns 0.5 if none is negative but not all are positive, -0.5 if none
    ''' is positive but not all are negative, and 0 for mixed signs. b has one slot more than evec;
    ''' that slot stays 0, leaving Sum unchanged. Example: {0.3, 0, 0.2} gives signs summing to 2,
    ''' which is less than 3, with minimum 0, so the result is 0.5. An empty vector gives 1.
    ''' </summary>
    Public Function PDcheck(ByVal evec As Double()) As Single
        Dim a As Integer = evec.Length
        Dim i As Integer
        Dim b(a), Sum, Min, Max As Double
        For i = 0 To a - 1
            b(i) = Math.Sign(evec(i))
        Next
        Sum = b.Sum
        Min = b.Min
        Max = b.Max

        If Sum = a Then
            PDcheck = 1.0
        ElseIf Sum = -(a) Then
            PDcheck = -1.0
        ElseIf Sum >= 0 And Min >= 0 Then
            PDcheck = 0.5
        ElseIf Sum <= 0 And Max <= 0 Then
            PDcheck = -0.5
        Else
            PDcheck = 0
        End If

    End Function

    ''' <summary>
    ''' Runs the Jacobi iteration twice on a symmetric input. The first loop reads the eigenvalues
    ''' off the final diagonal. The second loop repeats the identical, deterministic sequence of
    ''' rotations while accumulating them into V, starting from the identity. EigenValues(i) pairs
    ''' with column i of EigenVectors. Both loops stop once the strictly-upper sum of squares is at
    ''' most 1e-20.
    ''' </summary>
    Public Function SpectralDecomp(ByVal CorrMatr(,) As Double) As EigenSystem
        Dim ndim As Double
        Dim EvalArr() As Double
        Dim OutPmt(,), VjacMat(,) As Double
        If CorrMatr.GetUpperBound(0) <> CorrMatr.GetUpperBound(0) Then Exit Function '------> end of function
        'First need to know the callable params for jacobi and funcs
        'Jacobi is a single param func (call dimension FIRST) - only applied to SYMMETRIC matrices
        'Need also to know the size of the eigenvalue array
        ndim = CorrMatr.GetUpperBound(0)
        ' ndim is the upper bound, so EvalArr gets ndim+1 slots, one per row.
        ReDim EvalArr(ndim)
        ReDim OutPmt(ndim, ndim)

        'established the delta tolerance and the original matrix
        'Nb! After BOTH of the below are DIM'd, the while > can start
        'general approach is to start with an ORIGINAL and a NEW matrix...
        'REpeat the process of calc'ing the Jacobi(A) matr until norm deltas <= tolerance
        Dim deltaTolerance As Double = 0.00000000000000000001 '=10^-20
        Dim oldMatr(,) As Double = CorrMatr
        Dim newMatr As Object
        Dim colCount, iterCount As Integer
        Dim deltanorm As Double

        ' colCount is the matrix size, for example 4 for a 4x4 input whose Length is 16.
        colCount = Math.Sqrt(CorrMatr.Length)
        iterCount = 0
        deltanorm = MatrixUTSumSq(oldMatr)

        While deltanorm > deltaTolerance
            newMatr = JacobiAmat(colCount, oldMatr)
            deltanorm = MatrixUTSumSq(newMatr)
            oldMatr = newMatr
            iterCount += 1
        End While

        Dim AA(colCount) As Object
        Dim row As Integer
        For row = 0 To colCount - 1
            EvalArr(row) = oldMatr(row, row)
        Next


        SpectralDecomp.EigenValues = EvalArr

        'Running #2 for Vector matx
        'Need the same logical as above but now "Seed" Vmat is identity
        'BEFORE the while loop starts - in the START PART

        oldMatr = CorrMatr
        colCount = Math.Sqrt(CorrMatr.Length)
        iterCount = 0
        ' An upper bound of colCount-1 gives a colCount x colCount identity as the starting V.
        VjacMat = MatrixIdentity(colCount - 1)
        deltanorm = MatrixUTSumSq(oldMatr)

        While deltanorm > deltaTolerance
            newMatr = JacobiAmat(colCount, oldMatr)
            ' This call must run before oldMatr is replaced: JacobiVmat recomputes the rotation
            ' from oldMatr, and using newMatr would apply the next step's rotation instead.
            VjacMat = JacobiVmat(colCount, oldMatr, VjacMat)
            deltanorm = MatrixUTSumSq(newMatr)
            oldMatr = newMatr
            iterCount += 1
        End While

        SpectralDecomp.EigenVectors = VjacMat
    End Function

    ''' <summary>
    ''' Sets negative eigenvalues to zero, forms V times the square root of the clipped eigenvalues,
    ''' scales each row i by 1/sqrt(t_i) and returns B times the transpose of B. t_i is the sum over
    ''' k of Vinv(k,i) squared times the clipped eigenvalue k. When V is orthogonal its inverse is
    ''' its transpose, so t_i is the squared length of row i before scaling and each diagonal entry
    ''' of the result is 1.
    ''' </summary>
    Public Function FixedCorrMatr(ByVal CorrMatr(,) As Double, ByVal PcaResult As EigenSystem) As Double(,)
        Dim EvalMatInv(PcaResult.EigenVectors.GetUpperBound(0), PcaResult.EigenVectors.GetUpperBound(1)) As Double
        EvalMatInv = mInv(PcaResult.EigenVectors)
        'Start with an eigen value array with the neg values turned to 0s along the diagonal
        Dim EvalFixSq(PcaResult.EigenVectors.GetUpperBound(0), PcaResult.EigenVectors.GetUpperBound(1)) As Double
        ' Example: eigenvalues {2.1, 1.0, -0.1} become the diagonal {2.1, 1.0, 0}, with every
        ' off-diagonal entry 0.
        For i = 0 To PcaResult.EigenVectors.GetUpperBound(0) 'GetUpperBound(0) corresponds to the upperbound of the row
            For j = 0 To PcaResult.EigenVectors.GetUpperBound(1) 'GetUpperBound(1) corresponds to the upperbound of the columns
                If i = j Then 'means we are on the diagonal
                    If PcaResult.EigenValues(i) >= 0 Then EvalFixSq(i, j) = PcaResult.EigenValues(i) 'takes positive Eigenval on the diagonal
                    If PcaResult.EigenValues(i) < 0 Then EvalFixSq(i, j) = 0 'changes negative eigenvals to 0

                End If
                If i <> j Then EvalFixSq(i, j) = 0
            Next
        Next
        'Take the 2 root of the modified eigenvector array
        Dim EvalFixSqrt(PcaResult.EigenVectors.GetUpperBound(0), PcaResult.EigenVectors.GetUpperBound(1)) As Double
        For i = 0 To PcaResult.EigenVectors.GetUpperBound(0) 'GetUpperBound(0) corresponds to the upperbound of the row
            For j = 0 To PcaResult.EigenVectors.GetUpperBound(1) 'GetUpperBound(1) corresponds to the upperbound of the columns
                ' Square roots are taken only after clipping, so no negative value reaches
                ' Math.Sqrt.
                If i = j Then EvalFixSqrt(i, j) = Math.Sqrt(EvalFixSq(i, j)) 'takes square root of eige
                If i <> j Then EvalFixSqrt(i, j) = 0
            Next
        Next
        'multiply the squared eigenvalue array by the  matrix of eigenVectors inverted squared
        Dim Temp(PcaResult.EigenVectors.GetUpperBound(0), PcaResult.EigenVectors.GetUpperBound(1)) As Double
        For i = 0 To PcaResult.EigenVectors.GetUpperBound(0) 'GetUpperBound(0) corresponds to the upperbound of the row
            For K = 0 To PcaResult.EigenVectors.GetUpperBound(0)
                ' Temp(i,i) first accumulates t_i from column i of the inverse and is then
                ' replaced by its reciprocal.
                Temp(i, i) = Temp(i, i) + (EvalMatInv(K, i) ^ 2 * EvalFixSq(K, K))
            Next
            Temp(i, i) = (1 / Temp(i, i))
        Next
        Dim Temp2(PcaResult.EigenVectors.GetUpperBound(0), PcaResult.EigenVectors.GetUpperBound(1)) As Double
        For i = 0 To PcaResult.EigenVectors.GetUpperBound(0) 'GetUpperBound(0) corresponds to the upperbound of the row
            For j = 0 To PcaResult.EigenVectors.GetUpperBound(0)
                If i = j Then Temp2(i, j) = Math.Sqrt(Temp(i, j))
                If i <> j Then Temp2(i, j) = 0
            Next
        Next
        Dim Cplus(PcaResult.EigenVectors.GetUpperBound(0), PcaResult.EigenVectors.GetUpperBound(1)) As Double

        ' The left diagonal factor holds 1/sqrt(t_i), so it rescales row i of V times the root
        ' eigenvalues.
        Cplus = MatrMult(Temp2, MatrMult(PcaResult.EigenVectors, EvalFixSqrt))

        Dim FixedMatr(PcaResult.EigenVectors.GetUpperBound(0), PcaResult.EigenVectors.GetUpperBound(1)) As Double

        ' Entry (i,j) is the dot product of rows i and j of Cplus, and a product of this form is
        ' positive semidefinite.
        FixedMatr = MatrMult(Cplus, mTran(Cplus))

        Return FixedMatr

    End Function

End Module
