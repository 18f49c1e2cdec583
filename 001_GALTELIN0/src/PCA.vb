''' <summary>
''' Windows Forms code that lets the user enter a symmetric correlation matrix for 2 to 30 markets
''' in GridCorrel, checks it by eigen-decomposition and, when any eigenvalue is negative, builds and
''' shows an adjusted matrix with a unit diagonal in GridFixedCorrel. Changing the asset count
''' rebuilds the grid, and the cell events keep the diagonal at 1, clamp each edit to [-1, 1], copy
''' it to the mirrored cell and repaint the triangles. RunPCA reads the grid row by row, calls
''' SpectralDecomp, lists eigenvalues and eigenvectors, and writes a status message to TxtEsito. The
''' grid is the only state the handlers share, so the matrix must be typed or pasted before the run
''' button is pressed.
''' </summary>
Public Class PCA

    ''' <summary>
    ''' Rebuilds the correlation grid whenever the asset count changes. Empty text becomes 2, and
    ''' non-numeric text leaves the grid as it is. Assigning Text inside this handler raises
    ''' TextChanged again, so the grid is built by the nested call and then again here, with the
    ''' same result both times.
    ''' </summary>
    Private Sub TxtNumOfAssets_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNumOfAssets.TextChanged
        Dim n As Integer

        If Me.TxtNumOfAssets.Text = "" Then Me.TxtNumOfAssets.Text = 2
        If Not IsNumeric(Me.TxtNumOfAssets.Text) Then Exit Sub
        If CSng(Me.TxtNumOfAssets.Text) < 2 Then Me.TxtNumOfAssets.Text = 2
        If CSng(Me.TxtNumOfAssets.Text) > 30 Then Me.TxtNumOfAssets.Text = 30

        ' The Single is converted to Integer by rounding to even, so "3.6" gives 4 and "2.5" gives
        ' 2.
        n = CSng(Me.TxtNumOfAssets.Text)

        With Me.GridCorrel
            ' Clearing the rows discards every value already typed, so changing the count always
            ' starts from an empty matrix.
            .Rows.Clear()
            .ColumnCount = CSng(Me.TxtNumOfAssets.Text)
            ' Off before RowCount, so that all n rows are real rows (Mono drops values set in the new-row placeholder).
            .AllowUserToAddRows = False
            .RowCount = CSng(Me.TxtNumOfAssets.Text)
            .RowTemplate.Height = 16
            .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowHeadersVisible = False
            .AllowUserToOrderColumns = False
            .AllowUserToDeleteRows = False

            ' No read-only last row: Mono drops values set in read-only cells (its diagonal, mirrored rhos).
        End With

        Me.GridCorrel.ColumnHeadersHeight = 25
        Me.GridCorrel.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'Label and fill the principal diagonal
        Dim i As Integer
        ' Item takes (column, row), so Item(i, i) is the diagonal cell and is fixed at 1.
        For i = 0 To n - 1
            GridCorrel.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            GridCorrel.Item(i, i).Style.BackColor = Color.DarkGray
            GridCorrel.Item(i, i).Value = 1
            GridCorrel.Columns(i).Width = 50
            GridCorrel.Columns(i).HeaderText = "Mkt " & i + 1
        Next

        'and "color" the upper and lower triangle
        Dim j As Integer
        For i = 0 To n - 1
            For j = 0 To n - 1
                ' With i as the column and j as the row, i < j is below the diagonal (LightGray)
                ' and i > j is above it (WhiteSmoke).
                If i < j Then GridCorrel.Item(i, j).Style.BackColor = Color.LightGray
                If i > j Then GridCorrel.Item(i, j).Style.BackColor = Color.WhiteSmoke
            Next
        Next

    End Sub

    Private Sub GridCorrel_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridCorrel.CellMouseClick

        Dim currentRow As Integer = GridCorrel.CurrentCell.RowIndex
        Dim currentCol As Integer = GridCorrel.CurrentCell.ColumnIndex

        ' Above the diagonal (row < col), Item(currentRow, currentCol) swaps the indices and so
        ' addresses the mirrored cell below the diagonal, which is highlighted.
        If currentRow < currentCol Then
            GridCorrel.Item(currentRow, currentCol).Style.BackColor = Color.Bisque
        End If

        ' Below the diagonal, Item(currentCol, currentRow) is the current cell itself, so a lower
        ' cell becomes read-only once it is reached; its value then comes only from mirroring in
        ' GridCorrel_CellEndEdit.
        If currentRow > currentCol Then
            GridCorrel.Item(currentCol, currentRow).ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Repeats the click logic for every change of current cell, including keyboard moves, so a
    ''' lower cell is made read-only before editing can start.
    ''' </summary>
    Private Sub GridCorrel_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCorrel.CellEnter
        Dim currentRow As Integer = GridCorrel.CurrentCell.RowIndex
        Dim currentCol As Integer = GridCorrel.CurrentCell.ColumnIndex

        If currentRow < currentCol Then
            GridCorrel.Item(currentRow, currentCol).Style.BackColor = Color.Bisque
        End If

        If currentRow > currentCol Then
            GridCorrel.Item(currentCol, currentRow).ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Validates the edited cell, copies it across the diagonal and repaints the grid.
    ''' </summary>
    Private Sub GridCorrel_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCorrel.CellEndEdit

        Dim currentRow As Integer = GridCorrel.CurrentCell.RowIndex
        Dim currentCol As Integer = GridCorrel.CurrentCell.ColumnIndex

        ' Text that is not a number becomes 0 before any other check.
        If Not IsNumeric(GridCorrel.Item(currentCol, currentRow).Value) Then
            GridCorrel.Item(currentCol, currentRow).Value = 0
        End If

        GridCorrel.Item(currentCol, currentRow).Value = FixDecimalPoint(GridCorrel.Item(currentCol, currentRow).Value)


        ' The two clamps keep rho in [-1, 1]: 1.7 becomes 1 and -3 becomes -1.
        If CSng(GridCorrel.Item(currentCol, currentRow).Value) < -1 Then
            GridCorrel.Item(currentCol, currentRow).Value = -1
        End If

        If CSng(GridCorrel.Item(currentCol, currentRow).Value) > 1 Then
            GridCorrel.Item(currentCol, currentRow).Value = 1
        End If

        ' Keeps the grid symmetric: 0.4 entered at row 0, column 2 is also written at row 2,
        ' column 0.
        If currentRow <> currentCol Then
            GridCorrel.Item(currentRow, currentCol).Value = GridCorrel.Item(currentCol, currentRow).Value
        End If

        ' Repainting rewrites every diagonal cell to 1, so an edit made on the diagonal does not
        ' survive, and it also clears the Bisque highlight.
        FormatUpperLowerTriangle()
        FormatDiagonalCells()

    End Sub

    Private Sub GridCorrel_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCorrel.CellClick
        ' Resets the diagonal values and all triangle colours on every click.
        FormatDiagonalCells()
        FormatUpperLowerTriangle()
    End Sub

    Private Sub BtnRunPca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRunPca.Click
        RunPCA()
    End Sub

    '===========================================================================
    Private Sub FormatDiagonalCells()

        ' The column count is used as the matrix size, which relies on the square grid built by
        ' TxtNumOfAssets_TextChanged.
        For i = 0 To GridCorrel.Columns.Count - 1
            GridCorrel.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            GridCorrel.Item(i, i).Style.BackColor = Color.DarkGray
            GridCorrel.Item(i, i).Value = 1
            GridCorrel.Columns(i).Width = 50
            GridCorrel.Columns(i).HeaderText = "Mkt " & i + 1
        Next

    End Sub

    '===========================================================
    Private Sub FormatUpperLowerTriangle()
        'Color the upper and lower triangle corners
        For i = 0 To GridCorrel.Columns.Count - 1
            For j = 0 To GridCorrel.Columns.Count - 1
                If i < j Then GridCorrel.Item(i, j).Style.BackColor = Color.LightGray
                If i > j Then GridCorrel.Item(i, j).Style.BackColor = Color.WhiteSmoke
            Next
        Next

    End Sub

    '===============================================================
    Public Sub RunPCA()
        ' Any runtime error below jumps to L0, which clears the lists and the fixed matrix and
        ' reports the error in TxtEsito.
        On Error GoTo L0
        ' rhoMatrix stores each pair's indices next to its rho, but only dblMatrix is passed to
        ' the decomposition.
        Dim rhoMatrix(,) As RhoPairs
        Dim dblMatrix(,) As Double
        Dim eigenSys As EigenSystem
        Dim [dim] As Integer
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim vector(,) As Double

        ' Rows.Count is n because the new-row placeholder was switched off when the grid was
        ' built; with the placeholder on, it would count one extra row.
        [dim] = GridCorrel.Rows.Count()
        ReDim rhoMatrix(0 To [dim] - 1, 0 To [dim] - 1)
        ReDim dblMatrix(0 To [dim] - 1, 0 To [dim] - 1)

        For i = 0 To [dim] - 1
            For j = 0 To [dim] - 1
                rhoMatrix(i, j).Mkt1 = i
                rhoMatrix(i, j).Mkt2 = j
                ' GridCorrel(j, i) is Item(column j, row i), so dblMatrix(i, j) is row i, column j
                ' of the grid. A cell that cannot convert to Double raises an error that is
                ' handled at L0.
                rhoMatrix(i, j).Rho = GridCorrel(j, i).Value
                dblMatrix(i, j) = rhoMatrix(i, j).Rho
            Next
        Next

        eigenSys = SpectralDecomp(dblMatrix)

        'Show Eigen values
        vector = eigenSys.EigenVectors

        EigenList1.Items.Clear()
        ' Eigenvalues are listed in the order SpectralDecomp returns them, rounded to 6 places.
        For i = 0 To eigenSys.EigenValues.Length - 1
            EigenList1.Items.Add(Math.Round(eigenSys.EigenValues(i), 6))
        Next

        'Show eigen vectors
        VectorList1.Items.Clear()
        VectorList1.HorizontalScrollbar = True
        Dim vectString As String = ""
        ' Each eigenvector is read down a column (EigenVectors(j, i)), so list line i shows column
        ' i.
        For i = 0 To eigenSys.EigenVectors.GetUpperBound(0)
            vectString = "vector " & i + 1 & " -> "
            For j = 0 To eigenSys.EigenVectors.GetUpperBound(1)
                vectString = vectString & " | " & Math.Round(eigenSys.EigenVectors(j, i), 6)
            Next
            VectorList1.Items.Add(vectString)
        Next

        Dim invalid As Boolean = False
        ' A correlation matrix must be positive semi-definite, so a single negative eigenvalue is
        ' enough to flag it.
        For i = 0 To eigenSys.EigenValues.Length - 1
            If eigenSys.EigenValues(i) < 0 Then
                invalid = True
            End If
        Next

        ' Repair: with V the eigenvectors and L' the eigenvalues with negatives set to 0, B =
        ' sqrt(T)·V·sqrt(L') and the result is B·Bᵀ, where the diagonal T scales each row of B to
        ' unit length.
        If invalid Then
            'compute the inverse of V       
            Dim vectorINV(0 To eigenSys.EigenVectors.GetUpperBound(0), 0 To eigenSys.EigenVectors.GetUpperBound(1)) As Double
            ' When V is orthonormal its inverse equals its transpose, so vectorINV(j, i) equals
            ' V(i, j) in the sums below.
            vectorINV = mInv(eigenSys.EigenVectors)

            'compute new eigen system
            Dim eigenOrNot(0 To eigenSys.EigenVectors.GetUpperBound(0), 0 To eigenSys.EigenVectors.GetUpperBound(1)) As Double

            ' Builds diag(L'): eigenvalues 2.1, 1.0 and -0.1 become a diagonal of 2.1, 1.0 and 0.
            For i = 0 To eigenSys.EigenVectors.GetUpperBound(0)
                For j = 0 To eigenSys.EigenVectors.GetUpperBound(1)
                    If i = j Then
                        If eigenSys.EigenValues(i) >= 0 Then
                            eigenOrNot(i, j) = eigenSys.EigenValues(i)
                        End If
                        If eigenSys.EigenValues(i) < 0 Then
                            eigenOrNot(i, j) = 0
                        End If
                    End If

                    If i <> j Then
                        eigenOrNot(i, j) = 0
                    End If
                Next
            Next

            Dim sqrtA(0 To eigenSys.EigenVectors.GetUpperBound(0), 0 To eigenSys.EigenVectors.GetUpperBound(1)) As Double
            For i = 0 To eigenSys.EigenVectors.GetUpperBound(0)
                For j = 0 To eigenSys.EigenVectors.GetUpperBound(1)
                    If i = j Then
                        sqrtA(i, j) = Math.Sqrt(eigenOrNot(i, j))
                    End If

                    If i <> j Then
                        sqrtA(i, j) = 0
                    End If
                Next
            Next

            Dim e(0 To eigenSys.EigenVectors.GetUpperBound(0), 0 To eigenSys.EigenVectors.GetUpperBound(1)) As Double
            For i = 0 To eigenSys.EigenVectors.GetUpperBound(0)
                For j = 0 To eigenSys.EigenVectors.GetUpperBound(0)
                    ' The new array starts at zeros, so += accumulates the sum of V(i, j)²·L'j,
                    ' and e(i, i) is its reciprocal: a sum of 0.8 gives 1.25. A sum of 0 gives
                    ' Infinity through Double division rather than an error.
                    e(i, i) += Math.Pow(vectorINV(j, i), 2) * eigenOrNot(j, j)
                Next
                e(i, i) = 1 / e(i, i)
            Next

            Dim sqrtE(0 To eigenSys.EigenVectors.GetUpperBound(0), 0 To eigenSys.EigenVectors.GetUpperBound(1)) As Double
            For i = 0 To eigenSys.EigenVectors.GetUpperBound(0)
                For j = 0 To eigenSys.EigenVectors.GetUpperBound(0)
                    If i = j Then
                        sqrtE(i, j) = Math.Sqrt(e(i, j))
                    End If

                    If i <> j Then
                        sqrtE(i, j) = 0
                    End If
                Next
            Next

            Dim BB(0 To eigenSys.EigenVectors.GetUpperBound(0), 0 To eigenSys.EigenVectors.GetUpperBound(1)) As Double
            ' Row i of V·sqrt(L') has squared length equal to that sum, and sqrtE scales it by its
            ' reciprocal square root, so every row of BB has length 1 (0.8 × 1.25 = 1).
            BB = MatrMult(sqrtE, MatrMult(eigenSys.EigenVectors, sqrtA))

            'Fixed correlation matrix
            Dim rhoFIXED(0 To eigenSys.EigenVectors.GetUpperBound(0), 0 To eigenSys.EigenVectors.GetUpperBound(1)) As Double
            ' BB·BBᵀ is a Gram matrix: its diagonal holds the squared row lengths (all 1), its
            ' off-diagonal entries are dot products of rows, and it has no negative eigenvalues.
            rhoFIXED = MatrMult(BB, mTran(BB))

            'Show fixed matrix in tab
            GridFixedCorrel.Rows.Clear()
            ' Only the columns are sized here; rows are appended one per matrix row in the loop
            ' below.
            GridFixedCorrel.ColumnCount = rhoFIXED.GetUpperBound(0) + 1
            GridFixedCorrel.RowTemplate.Height = 16
            GridFixedCorrel.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            GridFixedCorrel.RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            GridFixedCorrel.RowHeadersVisible = False
            GridFixedCorrel.AllowUserToOrderColumns = False
            GridFixedCorrel.AllowUserToDeleteRows = False

            'Label, style and fill the principal diagonal
            GridFixedCorrel.ColumnHeadersHeight = 25
            GridFixedCorrel.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            For i = 0 To rhoFIXED.GetUpperBound(0)
                GridFixedCorrel.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                GridFixedCorrel.Columns(i).Width = 50
                GridFixedCorrel.Columns(i).HeaderText = "Mkt " & i + 1
            Next

            For i = 0 To rhoFIXED.GetUpperBound(0)
                GridFixedCorrel.Rows.Add()
                For j = 0 To rhoFIXED.GetUpperBound(1)
                    ' Item(j, i) is column j, row i, so the grid shows rhoFIXED in the same
                    ' orientation as the input.
                    GridFixedCorrel.Item(j, i).Value = Math.Round(rhoFIXED(i, j), 6)
                    If i = j Then
                        GridFixedCorrel.Item(j, i).Style.BackColor = Color.LightGray
                    End If
                    If i <> j Then
                        GridFixedCorrel.Item(j, i).Style.BackColor = Color.WhiteSmoke
                    End If
                Next
            Next

            Dim tekst As String = "Non positive semi-definite correlation matrix. A closest valid correlation matrix has been computed in the next tab"

            TxtEsito.Text = tekst

        End If

        If Not invalid Then
            ' A valid run clears any adjusted matrix left from an earlier invalid run.
            GridFixedCorrel.Rows.Clear()
            TxtEsito.Text = "This is a valid correlation matrix"
        End If

        ' Leaves before the L0 handler so that a successful run is not wiped.
        Exit Sub

L0:
        EigenList1.Items.Clear()
        VectorList1.Items.Clear()
        GridFixedCorrel.Rows.Clear()
        TxtEsito.Text = "The analysis could not be completed: " & Err.Description
    End Sub

    '=============================================================================================
    '                Test functions
    '=============================================================================================
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each ButtonN_Click reads the grid into dblMatrix the same way RunPCA does and passes it
        ' to a single matrix routine.
        Dim rhoMatrix(,) As RhoPairs
        Dim dblMatrix(,) As Double
        Dim det As Double
        Dim [dim] As Integer
        Dim i As Integer = 0
        Dim j As Integer = 0

        [dim] = GridCorrel.Rows.Count()
        ReDim rhoMatrix(0 To [dim] - 1, 0 To [dim] - 1)
        ReDim dblMatrix(0 To [dim] - 1, 0 To [dim] - 1)

        For i = 0 To [dim] - 1
            For j = 0 To [dim] - 1
                rhoMatrix(i, j).Mkt1 = i
                rhoMatrix(i, j).Mkt2 = j
                rhoMatrix(i, j).Rho = GridCorrel(j, i).Value
                dblMatrix(i, j) = rhoMatrix(i, j).Rho
            Next
        Next
        ' The determinant is kept only in the local det.
        det = mDet(dblMatrix)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rhoMatrix(,) As RhoPairs
        Dim dblMatrix(,) As Double
        Dim cutMatrix(,) As Double
        Dim [dim] As Integer
        Dim i As Integer = 0
        Dim j As Integer = 0

        [dim] = GridCorrel.Rows.Count()
        ReDim rhoMatrix(0 To [dim] - 1, 0 To [dim] - 1)
        ReDim dblMatrix(0 To [dim] - 1, 0 To [dim] - 1)

        For i = 0 To [dim] - 1
            For j = 0 To [dim] - 1
                rhoMatrix(i, j).Mkt1 = i
                rhoMatrix(i, j).Mkt2 = j
                rhoMatrix(i, j).Rho = GridCorrel(j, i).Value
                dblMatrix(i, j) = rhoMatrix(i, j).Rho
            Next
        Next
        ' The result of mDelRow is kept only in the local cutMatrix.
        cutMatrix = mDelRow(dblMatrix, 0, 1)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rhoMatrix(,) As RhoPairs
        Dim dblMatrix(,) As Double
        Dim cutMatrix(,) As Double
        Dim [dim] As Integer
        Dim i As Integer = 0
        Dim j As Integer = 0

        [dim] = GridCorrel.Rows.Count()
        ReDim rhoMatrix(0 To [dim] - 1, 0 To [dim] - 1)
        ReDim dblMatrix(0 To [dim] - 1, 0 To [dim] - 1)

        For i = 0 To [dim] - 1
            For j = 0 To [dim] - 1
                rhoMatrix(i, j).Mkt1 = i
                rhoMatrix(i, j).Mkt2 = j
                rhoMatrix(i, j).Rho = GridCorrel(j, i).Value
                dblMatrix(i, j) = rhoMatrix(i, j).Rho
            Next
        Next

        ' Same as Button2_Click but calls mDelCol.
        cutMatrix = mDelCol(dblMatrix, 0, 1)

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rhoMatrix(,) As RhoPairs
        Dim dblMatrix(,) As Double
        Dim cutMatrix(,) As Double
        Dim [dim] As Integer
        Dim i As Integer = 0
        Dim j As Integer = 0

        [dim] = GridCorrel.Rows.Count()
        ReDim rhoMatrix(0 To [dim] - 1, 0 To [dim] - 1)
        ReDim dblMatrix(0 To [dim] - 1, 0 To [dim] - 1)

        For i = 0 To [dim] - 1
            For j = 0 To [dim] - 1
                rhoMatrix(i, j).Mkt1 = i
                rhoMatrix(i, j).Mkt2 = j
                rhoMatrix(i, j).Rho = GridCorrel(j, i).Value
                dblMatrix(i, j) = rhoMatrix(i, j).Rho
            Next
        Next

        ' Passes four index arguments to mDel and keeps the result only in cutMatrix.
        cutMatrix = mDel(dblMatrix, 0, 1, 1, 2)

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rhoMatrix(,) As RhoPairs
        Dim dblMatrix(,) As Double
        Dim tranMatrix(,) As Double
        Dim [dim] As Integer
        Dim i As Integer = 0
        Dim j As Integer = 0

        [dim] = GridCorrel.Rows.Count()
        ReDim rhoMatrix(0 To [dim] - 1, 0 To [dim] - 1)
        ReDim dblMatrix(0 To [dim] - 1, 0 To [dim] - 1)

        For i = 0 To [dim] - 1
            For j = 0 To [dim] - 1
                rhoMatrix(i, j).Mkt1 = i
                rhoMatrix(i, j).Mkt2 = j
                rhoMatrix(i, j).Rho = GridCorrel(j, i).Value
                dblMatrix(i, j) = rhoMatrix(i, j).Rho
            Next
        Next

        ' The inverse from mInv is stored in tranMatrix.
        tranMatrix = mInv(dblMatrix)

    End Sub

    '============================================================================================================
    Private Sub PasteXlClipboard()
        ' The empty Catch swallows every error, so a failed read can leave the grid partly filled
        ' with no message.
        Try
            ' Text copied from a spreadsheet ends with CRLF, so "1\t0.5\r\n0.5\t1\r\n" splits into
            ' two lines plus a trailing empty string.
            Dim stringsArray = Clipboard.GetText(TextDataFormat.Text).Split(New String() {vbCrLf}, StringSplitOptions.None)
            Dim rowIndex As Integer = 0
            Dim columnIndex As Integer = 0
            Dim dataGridWasFilled As Boolean = False
            Dim numberOfColumns As Integer = GridCorrel.Columns.Count

            ' Keeps Rows.Count equal to the real rows, so the placeholder row is never a paste
            ' target.
            GridCorrel.AllowUserToAddRows = False

            For lineNumber = 0 To stringsArray.Length - 1
                ' Skips only the trailing empty string; an empty line elsewhere still overwrites
                ' cell 0 of its row with an empty value.
                If lineNumber = stringsArray.Length - 1 AndAlso String.IsNullOrEmpty(stringsArray(lineNumber)) Then Exit For
                ' Each line is split on tabs into cell values.
                Dim values = stringsArray(lineNumber).Split(New String() {vbTab}, StringSplitOptions.None)
                If columnIndex + values.Length > GridCorrel.Columns.Count Then
                    dataGridWasFilled = True
                    For count = 0 To (columnIndex + values.Length) - numberOfColumns - 1
                        If count = stringsArray.Length - 1 Then Exit For
                    Next
                End If
                ' rowIndex and columnIndex stay 0, so clipboard line k goes to grid row k, and
                ' values are written only to rows that already exist.
                If GridCorrel.Rows.Count > rowIndex + lineNumber Then
                    For c = 0 To values.Length - 1
                        ' Values beyond the last column are dropped. Pasted text is stored as-is,
                        ' and CellEndEdit does not run, so nothing is clamped or mirrored until a
                        ' cell is edited.
                        If columnIndex + c <= GridCorrel.Columns.Count - 1 Then GridCorrel.Rows(rowIndex + lineNumber).Cells(columnIndex + c).Value = values(c)
                    Next
                Else
                    Dim row = New String(GridCorrel.Columns.Count - 1) {}
                    For cellIndex = columnIndex To GridCorrel.Columns.Count - 1
                        If values.Length > cellIndex - columnIndex Then
                            row(cellIndex) = values(cellIndex - columnIndex)
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BtnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPaste.Click
        PasteXlClipboard()
    End Sub

End Class
