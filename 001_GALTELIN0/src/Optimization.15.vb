' Event handlers for the optimization form. Ticking automatic step size picks a step percentage
' from the market count in TxtNumOfMkts, then calls TtlSim. Changing the shortfall period length
' or period count calls CalcSFprob only when MinRet, with "%" removed, is numeric; otherwise a
' critical message box stops the handler.
Imports System.Math
Imports System.Drawing.Color

Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

#Region "Eventi su form"

    Private Sub AutoStep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoStep.CheckedChanged
        'inserimento automatico dello step size
        If TxtNumOfMkts.Text = "" Then Exit Sub
        ' The text is converted to a number implicitly, so a count of 1 or less leaves the step
        ' box unchanged.
        If TxtNumOfMkts.Text <= 1 Then Exit Sub
        ' Manual step entry is locked while automatic mode is on.
        TxtStepSize.Enabled = Not (AutoStep.Checked)
        If AutoStep.Checked Then
            ' For example, 8 markets gives FormatPct(10).
            If TxtNumOfMkts.Text <= 3 Then TxtStepSize.Text = FormatPct(1)
            If TxtNumOfMkts.Text = 4 Then TxtStepSize.Text = FormatPct(2)
            If TxtNumOfMkts.Text >= 5 And TxtNumOfMkts.Text <= 6 Then TxtStepSize.Text = FormatPct(4)
            If TxtNumOfMkts.Text >= 7 And TxtNumOfMkts.Text <= 9 Then TxtStepSize.Text = FormatPct(10)
            If TxtNumOfMkts.Text >= 10 Then TxtStepSize.Text = FormatPct(12.5)
        End If
        ' TtlSim also runs when the box is unticked, after the step box is re-enabled.
        TtlSim()
    End Sub

    Private Sub SFperiodLen_SelectedIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles SFperiodLen.SelectedIndexChanged
        ' The message asks for the minimum return to guarantee, and no probability is recomputed.
        If Not IsNumeric(Replace(MinRet.Text, "%", "")) Then
            Dim msg2 As String = "Inserire il rendimento minimo da garantire"

            Dim style2 As MsgBoxStyle = MsgBoxStyle.Critical
            Dim response2 As DialogResult = MsgBox(msg2, style2)
            Exit Sub
        End If
        If IsNumeric(Replace(MinRet.Text, "%", "")) Then CalcSFprob()
    End Sub

    Private Sub SFperiodNum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SFperiodNum.TextChanged
        If Not IsNumeric(Replace(MinRet.Text, "%", "")) Then
            Dim msg2 As String = "Inserire il rendimento minimo da garantire"

            Dim style2 As MsgBoxStyle = MsgBoxStyle.Critical
            Dim response2 As DialogResult = MsgBox(msg2, style2)
            Exit Sub
        End If
        If IsNumeric(Replace(MinRet.Text, "%", "")) Then CalcSFprob()
    End Sub

#End Region


End Class
