' Computes a single value-at-risk figure from the detail grid and shows it in PortVAR, green when
' positive and red when negative, and reruns that calculation whenever the horizon or confidence
' combo box changes. A button also copies the portfolio grid into a new, visible Excel workbook,
' writing each cell as a number.
Imports Microsoft.Office.Interop
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

#Region "Detail Grid"

    Private Sub VarRefresh()
        ' Column 1 of row 0 supplies the return and row 1 the sigma, both as text such as "12.5%",
        ' which becomes 0.125 after the percent sign is stripped and the value is divided by 100.
        If GridDetails.Rows.Count <= 0 Then Exit Sub

        Dim Ticket As String
        Dim SingleSigma As Double = PortfolioFunctions.SigmaBasedChangedIID(CDbl(Replace(CStr(GridDetails.Item(1, 1).Value), "%", "")) / 100, "1y", "1w")
        Dim SingleReturn As Double = CDbl(Replace(CStr(GridDetails.Item(1, 0).Value), "%", "")) / 100
        ' Any frequency text other than the four listed keeps the "1w" default.
        Ticket = "1w"
        If CbFreq.Text = "1week" Then Ticket = "1w"
        If CbFreq.Text = "1month" Then Ticket = "1m"
        If CbFreq.Text = "3months" Then Ticket = "3m"
        If CbFreq.Text = "6months" Then Ticket = "6m"

        Dim faux As Double
        Dim VarSingleResult As Double
        ' Sigma is converted in two steps, first from the "1y" basis to "1w" and then from "1w" to
        ' the selected horizon.
        Dim SingleSigmaX As Double = PortfolioFunctions.SigmaBasedChangedIID(SingleSigma, "1w", Ticket)
        ' Stays 0 when the confidence text matches none of the three options.
        Dim ConfidenceFactor As Double
        If CbConfidence.Text = "90%" Then ConfidenceFactor = 0.9
        If CbConfidence.Text = "95%" Then ConfidenceFactor = 0.95
        If CbConfidence.Text = "99%" Then ConfidenceFactor = 0.99
        ' The return, unlike sigma, is rescaled directly from "1y" to the horizon.
        VarSingleResult = PortfolioFunctions.GetVar(PortfolioFunctions.ReturnBaseChanged(SingleReturn, "1y", Ticket), SingleSigmaX, ConfidenceFactor, 1)
        faux = VarSingleResult
        PortVAR.Text = FormatPercent(faux, 1)
        If faux > 0 Then PortVAR.ForeColor = Color.Green
        ' A result of exactly zero keeps whatever colour was set before.
        If faux < 0 Then PortVAR.ForeColor = Color.Red

    End Sub

    Private Sub SubAllocation_Click(sender As Object, e As EventArgs) Handles SubAllocation.Click
        SubAssetAllocation()
    End Sub

#End Region

#Region "Controlo Grid"

    Private Sub BtnXls_Click(sender As Object, e As EventArgs) Handles BtnXls.Click

        Dim xlapp As Excel.Application
        Dim xlworkbook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet
        Dim Value As String
        xlapp = CreateObject("Excel.Application")
        xlapp.Visible = True
        xlworkbook = xlapp.Workbooks.Add()
        xlWorkSheet = xlworkbook.ActiveSheet()
        Dim dtr As Excel.Range

        'Exportar títulos
        For c As Integer = 1 To GridPortfolios.Columns.Count
            ' Grid columns are zero-based while Excel cells are one-based, and the headers fill
            ' row 1.
            xlWorkSheet.Cells(1, c).Value = GridPortfolios.Columns(c - 1).HeaderText
        Next

        'formatar títulos
        With xlWorkSheet.Range("A1", "AA1")
            .Font.Bold = True
            .Font.Name = "Arial"
            .Font.Size = 8
            .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        End With

        'formatar corpo da tabela
        With xlWorkSheet.Range("A2", "K1000")
            .Font.Bold = False
            .Font.Name = "Arial"
            .Font.Size = 8
        End With

        For r As Integer = 0 To GridPortfolios.Rows.Count - 1
            For c As Integer = 1 To GridPortfolios.Columns.Count

                Value = CStr(GridPortfolios.Item(c - 1, r).Value)
                Value = Replace(Value, "%", "")
                Value = Replace(Value, "[", "")
                Value = Replace(Value, "]", "")
                ' CDbl needs numeric text once the symbols are removed, so "[12.5%]" is written as
                ' 12.5, not 0.125.
                xlWorkSheet.Cells(r + 2, c).value = CDbl(Value)
            Next
        Next

        'formatação valores
        dtr = xlWorkSheet.Range("A1", "K1")
        dtr.EntireColumn.AutoFit()

        xlapp.Visible = True
        ' Gives the user control of Excel, so the workbook stays open after this method returns.
        xlapp.UserControl = True

        dtr = Nothing
        xlWorkSheet = Nothing
        xlworkbook = Nothing

    End Sub

#End Region

#Region "Controlo do PArâmetro de var"

    Private Sub CbConfidence_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbConfidence.SelectedIndexChanged
        VarRefresh()
    End Sub
    Private Sub CbFreq_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbFreq.SelectedIndexChanged
        VarRefresh()
    End Sub

#End Region

End Class
