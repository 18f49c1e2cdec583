' Shows the results of a background frontier optimisation and manages a list of portfolios picked
' from the chart. When the worker finishes, its result matrix is unpacked into two grids and then
' plotted. Each progress report refreshes the portfolios grid. Points marked on the frontier chart
' can be added to GridAverage, and rows can be removed from it one at a time or all at once.
Imports EvteRio.Windows.iGridLib
Imports System.Math
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Reflection
Imports System.ComponentModel
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    Private Sub BG_Frontiera_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BG_Frontiera.ProgressChanged
        ' Each progress report only repaints the grid, and the call goes through the form's
        ' Invoke.
        Me.Invoke(New MethodInvoker(AddressOf UpdateGridBG))
    End Sub

    ''' <summary>
    ''' Shows on TxtSimulazioni how many simulations the running frontier has completed.
    ''' </summary>
    Private Sub UpdateStatusStrip(ByVal StepCounter As Double)
        ' Zero decimals, with digit grouping turned on.
        TxtSimulazioni.Text = FormatNumber(StepCounter, 0, , , TriState.True)
    End Sub

    Private Sub UpdateGridBG()
        GridPortfolios.Refresh()
    End Sub

    Private Sub BG_Frontiera_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BG_Frontiera.RunWorkerCompleted
        btnBG.Text = "START"
        If e.Cancelled Then
            lblStatus.Text = "Canceled"
        ElseIf e.Error IsNot Nothing Then
            lblStatus.Text = e.Error.Message
        Else
            lblStatus.Text = ""
            Dim r As FromBackGroundOptim = e.Result
            Dim Output(,) As String = r.SaveToFile.Clone
            Dim nAss As Integer = r.NumOfAssets
            Dim MatrDim As Integer = r.MatrDim
            ' allocazioni
            GridPortfolios.Rows.Clear()
            GridPortfolios.RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dim k As Integer
            ' One buffer is reused for every row: one cell per asset, then the return, the second
            ' return and the score.
            Dim riga(nAss + 2) As String
            For i = 0 To MatrDim
                k = 0
                ' Only rows whose column 49 value is positive go into the portfolios grid.
                If Output(i, 49) > 0 Then
                    ' Each asset takes four columns, starting at column 1. For example, with
                    ' nAss=3, j is 1, 5 and 9, so the weights are read from columns 2, 6 and 10
                    ' and the flags from columns 3, 7 and 11.
                    For j = 1 To 1 + 4 * (nAss - 1) Step 4
                        If Output(i, j + 2) = 1 Then riga(k) = CStr(100 * Round(CDbl(Output(i, j + 1)), 3)) & "%"
                        ' A flag of -1 shows the weight in brackets.
                        If Output(i, j + 2) = -1 Then riga(k) = "[" & CStr(100 * Round(CDbl(Output(i, j + 1)), 3)) & "%]"
                        k = k + 1
                    Next
                    riga(nAss) = CStr(100 * Round(CDbl(Output(i, 49)), 4)) & "%" 'Rend
                    riga(nAss + 1) = CStr(100 * Round(CDbl(Output(i, 50)), 4)) & "%" 'Ren2
                    riga(nAss + 2) = CStr(Round(CDbl(Output(i, 51)), 5)) 'Score
                    GridPortfolios.Rows.Add(riga)
                End If
            Next

            ' Allocations
            riga = New String(52) {}
            With GridAllocations
                .Columns.Clear()
                .ColumnCount = 53
                For j = 0 To 52
                    .Columns(j).HeaderText = "Field " & CStr(j + 1)
                    .Columns(j).Width = 45
                Next
                For i = 0 To MatrDim
                    ' This grid uses a looser filter than the portfolios grid: any row whose
                    ' column 49 value is above -1, with all 53 columns copied raw.
                    If Output(i, 49) > -1 Then
                        For j = 0 To 52
                            riga(j) = Output(i, j)
                        Next
                        .Rows.Add(riga)
                    End If
                Next
            End With
            PlotPortfolios()
        End If
    End Sub

    Private Sub AddToAvg_Click(sender As Object, e As System.EventArgs) Handles AddToAvg.Click
        Dim MyRend As Double = 0
        Dim MyRisk As Double = 0

        For Each Pt As DataPoint In EFChart.Series("Frontiera").Points
            ' The selected point is the one with a white marker of size 12. If several points
            ' match, the last one found is used.
            If Pt.MarkerColor = Color.White And Pt.MarkerSize = 12 Then
                MyRisk = Round(100 * Pt.XValue, 2)
                MyRend = Round(100 * Pt.YValues(0), 2)
            End If
        Next

        ' If both rounded values are zero, no point counts as selected, even if a real point sits
        ' there.
        If MyRend = 0 And MyRisk = 0 Then
            Dim u = MsgBox("Occorre prima cliccare un punto sul grafico", MsgBoxStyle.OkOnly, "Seleziona un'allocazione")
            Exit Sub
        End If
        AddPtfToAverage(MyRend, MyRisk)
    End Sub

    Private Sub RemoveFromAvg_Click(sender As Object, ByVal e As EventArgs) Handles RemoveFromAvg.Click
        If GridAverage.SelectedRows.Count = 0 Then
            Dim msg As DialogResult = MsgBox("Selezionare l'allocazione da rimuovere" & vbCrLf & "Per selezionare un portafoglio, cliccare l'intestazione" & vbCrLf & "della riga corrispondente", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Only the first selected row is removed.
        Dim n = GridAverage.SelectedRows(0).Index
        GridAverage.Rows.RemoveAt(n)
    End Sub

    Private Sub CleanAvgPtfGrid()
        Dim nr As Double = GridAverage.Rows.Count
        If nr = 0 Then Exit Sub
        ' The row count is read once, so removing index 0 that many times empties the grid.
        For i = 0 To (nr - 1)
            GridAverage.Rows.RemoveAt(0)
        Next
        Exit Sub
    End Sub


End Class
