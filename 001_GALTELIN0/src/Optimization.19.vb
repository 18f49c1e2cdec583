' Handles the optimization form's START/STOP button: on START it reads up to twelve market rows
' from the form, validates them, builds one-year correlation and covariance matrices, and starts
' BG_Frontiera with them. On STOP it asks that same worker to cancel. Data moves from the per-row
' text boxes and check boxes into the newMkt array, in check-box order. The DataGridRho table
' supplies a correlation matrix indexed in that same order, and both feed the covariance matrix.
' The button caption is the run state, so each path that abandons a START puts the caption back to
' "START". GridPortfolios gets its columns, headers and tooltips here, before the worker is
' launched.
Imports GALTELIN._0.PcaFunctions
Imports GALTELIN._0.PortfolioFunctions
Imports GALTELIN._0.PublicFunctions
Imports GALTELIN._0.PublicStructures
Imports GALTELIN._0.BlackLitterman
Imports GALTELIN._0.BacktestStructures
Imports EvteRio.Windows.iGridLib
Imports GALTELIN._0.Optimization
Imports System.Resources
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Optimization
    Inherits Form


#Region "EVENTI"

    ''' <summary>
    ''' The button caption alone decides between the two branches, so a click never needs a separate
    ''' running flag. All inputs are rebuilt from the controls on every START, because the locals
    ''' below start fresh each click. A START rejected by a check leaves the caption at "START" and
    ''' does not touch BG_Frontiera.
    ''' </summary>
    Private Sub btnBG_Click(sender As Object, e As EventArgs) Handles btnBG.Click

        ' Any caption other than exactly "START" falls to the Else branch and is treated as a stop
        ' request. Renaming the caption text in the designer or here must keep this comparison in
        ' step.
        If btnBG.Text = "START" Then

            ' The caption flips before any validation, so a second click while the worker runs
            ' takes the cancel branch. Because of this early flip, every Exit Sub below first sets
            ' the text back to "START"; a new early exit that skipped that reset would leave the
            ' button stuck on "STOP" with nothing running.
            btnBG.Text = "STOP"
            ' The simulations counter shown on the form is reset to 0 at the start of each run
            ' attempt.
            Me.TxtSimulazioni.Text = CStr(0)
            lblStatus.Text = "working..."
            ' Called before the market count and input checks, so it runs even on clicks that are
            ' rejected a few lines later.
            CleanAvgPtfGrid()

            'controlla quanti check sono selezionati
            Dim qMkt As Integer = 0
            ' Reused only as the text of the two validation message boxes; it never holds an
            ' actual market name in this method.
            Dim MarketName As String

            ' Left unsized here because the size depends on how many rows are checked; the ReDim
            ' below gives it exactly qMkt slots.
            Dim newMkt() As MarkowAssetClass


            ' Twelve separate tests, one per market row. The count must test the same twelve check
            ' boxes as the fill blocks further down. Those blocks write newMkt(i) for each checked
            ' row, and the array is sized from this count, so a mismatch would index past the end
            ' of newMkt.
            If Check1.Checked Then qMkt += 1
            If Check2.Checked Then qMkt += 1
            If Check3.Checked Then qMkt += 1
            If Check4.Checked Then qMkt += 1
            If Check5.Checked Then qMkt += 1
            If Check6.Checked Then qMkt += 1
            If Check7.Checked Then qMkt += 1
            If Check8.Checked Then qMkt += 1
            If Check9.Checked Then qMkt += 1
            If Check10.Checked Then qMkt += 1
            If Check11.Checked Then qMkt += 1
            If Check12.Checked Then qMkt += 1

            'condizioni minimo mercati
            If qMkt < 2 Then

                'stampa msg
                MarketName = "Occorre selezionare almeno 2 mercati"
                ' The returned button value is stored but not read; the box only informs the user
                ' before the method leaves.
                Dim msg As DialogResult
                msg = MsgBox(MarketName, MsgBoxStyle.Critical, "Ottimizzazione non eseguita")

                ' Caption restored because the early flip to "STOP" already happened; the method
                ' then exits without starting the worker.
                btnBG.Text = "START"
                Exit Sub

            Else

                'redim newMkt array
                ReDim newMkt(qMkt - 1)

            End If


            ' Write cursor into newMkt. Each checked row takes the next free slot, so slots are
            ' packed with no gaps. Example: with rows 2, 5 and 9 checked, newMkt(0) gets row 2,
            ' newMkt(1) row 5 and newMkt(2) row 9, and i ends at 3, equal to qMkt.
            Dim i As Integer = 0
            ' Counts the selected markets whose short box is checked; passed on as NumOfShorts and
            ' used with ExpRetCheck to decide whether the run can go ahead.
            Dim ShortCount As Integer = 0
            ' Starts True and is cleared by any selected market with a strictly positive expected
            ' return. It therefore stays True only when every selected return is zero or negative.
            Dim ExpRetCheck As Boolean = True


            ' Only InvalidCastException is caught, which is what CDbl raises for empty or
            ' non-numeric text. Any other exception thrown while reading the rows is not handled
            ' here.
            Try
            If Check1.Checked Then

                ' Name is the combo box text as typed or chosen; Code comes from GetMktCode on
                ' that same text. AssetClass is looked up from the stored Name, so all three
                ' derive from one string.
                newMkt(i).Name = Me.ComboAsset1.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset1.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                ' Percent boxes are read as numbers after stripping "%", so "12.5%" becomes 12.5 /
                ' 100 = 0.125. CDbl follows the current culture's decimal separator and throws
                ' InvalidCastException on empty or non-numeric text, which the Catch below reports.
                newMkt(i).MinWgh = CDbl(Replace(Me.Min1.Text, "%", "")) / 100
                ' Same strip-and-divide rule as MinWgh: a box showing "40%" yields 0.40 for the
                ' maximum weight.
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max1.Text, "%", "")) / 100
                ' Expected one-year return as a fraction. This is the value the positive-return
                ' check on the next lines inspects.
                newMkt(i).Return1y = CDbl(Replace(Me.Ret1.Text, "%", "")) / 100
                ' Weekly volatility as a fraction. It is the input to whichever one-year scaling
                ' applies below, and is kept in Sigma1w as typed.
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol1.Text, "%", "")) / 100
                ' Leverage is taken from the control's Value property as a plain number with no
                ' percent handling or division by 100, unlike the fields above.
                newMkt(i).Leverage = CDbl(Me.Lev1.Value)
                ' The autocorrelation box is parsed as a raw number without stripping "%" or
                ' dividing. It is parsed even when ChkAutoCorr1 is unchecked, so non-numeric text
                ' there still aborts the run through the Catch.
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr1.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr1.Checked
                ' The two conditions are complementary, so exactly one of these two lines sets
                ' Sigma1y. When adjustment is on, SigmaScalingAR receives the weekly sigma, the
                ' "1y" target and the autocorrelation value. When it is off, SigmaBasedChangedIID
                ' receives the weekly sigma with "1w" as source and "1y" as target. Sigma1y is the
                ' only volatility used in the covariance matrix later.
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short1.Checked
                ' Counted per selected row; an unchecked row's short box is never read and never
                ' counts.
                If newMkt(i).ShortEnabled Then ShortCount += 1
                ' A single strictly positive return is enough to clear the flag for the whole run.
                ' A return of exactly 0 leaves it as it is.
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                ' Advanced only inside the checked branch, so unchecked rows consume no slot in
                ' newMkt.
                i += 1

            End If

            ' Same sequence as the row 1 block but reading the row 2 controls. The twelve blocks
            ' are copies, so a change to how one field is parsed or derived has to be repeated in
            ' every block to keep markets consistent.
            If Check2.Checked Then

                newMkt(i).Name = Me.ComboAsset2.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset2.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min2.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max2.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret2.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol2.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev2.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr2.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr2.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short2.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If

            ' Row 3 block. Its slot index is the number of checked rows before it, for example
            ' newMkt(0) if rows 1 and 2 are both unchecked.
            If Check3.Checked Then

                newMkt(i).Name = Me.ComboAsset3.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset3.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min3.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max3.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret3.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol3.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev3.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr3.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr3.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short3.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If

            ' Row 4 block, same field order and conversions as row 1; a failing CDbl here leaves
            ' earlier slots filled, but the Catch exits before any of them is used.
            If Check4.Checked Then

                newMkt(i).Name = Me.ComboAsset4.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset4.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min4.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max4.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret4.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol4.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev4.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr4.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr4.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short4.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If

            ' Row 5 block; reads ComboAsset5, Min5, Max5, Ret5, Vol5, Lev5, AutoCorr5,
            ' ChkAutoCorr5 and Short5.
            If Check5.Checked Then

                newMkt(i).Name = Me.ComboAsset5.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset5.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min5.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max5.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret5.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol5.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev5.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr5.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr5.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short5.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If

            ' Row 6 block, identical logic with the row 6 controls.
            If Check6.Checked Then

                newMkt(i).Name = Me.ComboAsset6.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset6.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min6.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max6.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret6.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol6.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev6.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr6.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr6.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short6.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If

            ' Row 7 block. Slot order in newMkt also fixes column order in GridPortfolios and
            ' row/column order in both matrices, so the blocks must keep running from row 1 to row
            ' 12.
            If Check7.Checked Then

                newMkt(i).Name = Me.ComboAsset7.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset7.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min7.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max7.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret7.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol7.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev7.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr7.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr7.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short7.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If

            ' Row 8 block, identical logic with the row 8 controls.
            If Check8.Checked Then

                newMkt(i).Name = Me.ComboAsset8.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset8.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min8.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max8.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret8.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol8.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev8.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr8.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr8.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short8.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If

            ' Row 9 block, identical logic with the row 9 controls.
            If Check9.Checked Then

                newMkt(i).Name = Me.ComboAsset9.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset9.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min9.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max9.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret9.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol9.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev9.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr9.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr9.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short9.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If

            ' Row 10 block, identical logic with the row 10 controls.
            If Check10.Checked Then

                newMkt(i).Name = Me.ComboAsset10.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset10.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min10.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max10.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret10.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol10.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev10.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr10.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr10.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short10.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If

            ' Row 11 block, identical logic with the row 11 controls.
            If Check11.Checked Then

                newMkt(i).Name = Me.ComboAsset11.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset11.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min11.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max11.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret11.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol11.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev11.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr11.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr11.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short11.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If

            ' Last row block. After it, i equals qMkt whenever the check boxes did not change
            ' between the count and the fill, since both reads happen in this one handler.
            If Check12.Checked Then

                newMkt(i).Name = Me.ComboAsset12.Text
                newMkt(i).Code = GetMktCode(Me.ComboAsset12.Text)
                newMkt(i).AssetClass = GetMktClass(newMkt(i).Name)
                newMkt(i).MinWgh = CDbl(Replace(Me.Min12.Text, "%", "")) / 100
                newMkt(i).MaxWgh = CDbl(Replace(Me.Max12.Text, "%", "")) / 100
                newMkt(i).Return1y = CDbl(Replace(Me.Ret12.Text, "%", "")) / 100
                newMkt(i).Sigma1w = CDbl(Replace(Me.Vol12.Text, "%", "")) / 100
                newMkt(i).Leverage = CDbl(Me.Lev12.Value)
                newMkt(i).AutocorrValue = CDbl(Me.AutoCorr12.Text)
                newMkt(i).AutocorrAdjusted = Me.ChkAutoCorr12.Checked
                If newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaScalingAR(newMkt(i).Sigma1w, "1y", newMkt(i).AutocorrValue)
                If Not newMkt(i).AutocorrAdjusted Then newMkt(i).Sigma1y = SigmaBasedChangedIID(newMkt(i).Sigma1w, "1w", "1y")
                newMkt(i).ShortEnabled = Me.Short12.Checked
                If newMkt(i).ShortEnabled Then ShortCount += 1
                If newMkt(i).Return1y > 0 Then ExpRetCheck = False
                i += 1

            End If
            Catch ex As InvalidCastException

                'stampa msg
                MsgBox("Inserire valori numerici per i mercati selezionati", MsgBoxStyle.Critical, "Ottimizzazione non eseguita")
                ' Reset for the same reason as the other early exits; whatever was already written
                ' into newMkt is discarded with the local array.
                btnBG.Text = "START"
                Exit Sub

            End Try

            'condizione esistenza rendimenti attesi positivi
            If ExpRetCheck And ShortCount = 0 Then

                'stampa msg
                MarketName = "tutti i mercati scelti hanno " _
                                 & "rendimenti attesi negativi"
                ' Reached only when no selected market has a positive return and none allows
                ' shorting. Example: returns of -2% and 0% with no short boxes checked stop here.
                ' Checking Short on either market lets the run continue, because ShortCount is
                ' then above 0.
                Dim msg As DialogResult
                msg = MsgBox(MarketName, MsgBoxStyle.Critical, "Ottimizzazione non eseguibile")
                btnBG.Text = "START"
                ' Exit leaves BG_Frontiera untouched, so no worker is running and the START
                ' caption set just above is consistent.
                Exit Sub

            End If


            'inserimento dati in matrici di correlazione e covarianza
            'NB: tutti i dati su orizzonte temporale di 1 anno
            'NB: si inserisce la matrice di correlazione emendata
            Dim TempRhoMatr(qMkt - 1, qMkt - 1) As RhoPairs
            'prendiamo il numero delle coppie di correlazione
            Dim NumPair As Double = Me.DataGridRho.Rows.Count
            'creiamo un array di coppie di correlazione
            Dim CorrCoup(NumPair - 1) As RhoPairs
            'versiamo in CorrCoup il contenuto della tabella sulla form optimization
            For k As Integer = 0 To NumPair - 1
                ' Column 0 is read as the first market, column 2 as the second and column 4 as the
                ' coefficient; columns 1 and 3 are skipped. The values go in as stored in the grid
                ' cells and are converted to the field types on assignment.
                CorrCoup(k).Mkt1 = Me.DataGridRho(0, k).Value
                CorrCoup(k).Mkt2 = Me.DataGridRho(2, k).Value
                CorrCoup(k).Rho = Me.DataGridRho(4, k).Value
            Next
            ' Fills the full qMkt by qMkt matrix, both triangles and the diagonal, by looking up
            ' each ordered pair of codes in CorrCoup. Row and column k always refer to newMkt(k),
            ' which is what lets the covariance loop pair them with newMkt sigmas.
            For f1 As Integer = 0 To qMkt - 1
                For f2 As Integer = 0 To qMkt - 1
                    TempRhoMatr(f1, f2).Mkt1 = newMkt(f1).Code
                    TempRhoMatr(f1, f2).Mkt2 = newMkt(f2).Code
                    ' Each cell is resolved independently, including the (k, k) diagonal cells and
                    ' both (a, b) and (b, a) orders, so what those cells hold depends entirely on
                    ' how GetRhoCoefficient matches codes in the pair list.
                    TempRhoMatr(f1, f2).Rho = GetRhoCoefficient(TempRhoMatr(f1, f2).Mkt1, TempRhoMatr(f1, f2).Mkt2, CorrCoup)
                Next
            Next
            ' Plain Double copy of the coefficients, in the same index order, because the spectral
            ' decomposition and the correction take a numeric matrix rather than RhoPairs.
            Dim IndRhoMatr(qMkt - 1, qMkt - 1) As Double
            For f1 As Integer = 0 To qMkt - 1
                For f2 As Integer = 0 To qMkt - 1
                    IndRhoMatr(f1, f2) = TempRhoMatr(f1, f2).Rho
                Next
            Next
            ' Despite its name this flag records whether any eigenvalue is negative; True means
            ' all inspected eigenvalues are zero or positive.
            Dim checkSym As Boolean = True
            'verifichiamo che la matrice di correlazione sia semidefinita positiva
            'prendiamo gli autovalori
            Dim pcaRes As EigenSystem = PcaFunctions.SpectralDecomp(IndRhoMatr)
            ' Only the first qMkt eigenvalues are inspected, one per market. A single negative
            ' value, however small, marks the matrix for correction; zero does not.
            For k As Integer = 0 To qMkt - 1
                If pcaRes.EigenValues(k) < 0 Then
                    checkSym = False
                End If
            Next
            ' Correction happens only when a negative eigenvalue was seen; otherwise the
            ' coefficients from the grid are used unchanged.
            If checkSym = False Then
                'se la matrice non è semidefinita positiva, eseguiamo la correzione
                IndRhoMatr = FixedCorrMatr(IndRhoMatr, pcaRes)
                'inseriamo la matrice corretta sulla struttura dati di poco sopra
                For f1 As Integer = 0 To qMkt - 1
                    ' The corrected values are copied back into TempRhoMatr in place, keeping its
                    ' market codes. This must happen before the covariance loop, because that loop
                    ' and the worker both read TempRhoMatr, not IndRhoMatr.
                    For f2 As Integer = 0 To qMkt - 1
                        TempRhoMatr(f1, f2).Rho = IndRhoMatr(f1, f2)
                    Next
                Next
            End If
            ' Built after any correction, so it always uses the final coefficients.
            Dim TempCovMatr(qMkt - 1, qMkt - 1) As Double
            For f1 As Integer = 0 To qMkt - 1
                For f2 As Integer = 0 To qMkt - 1
                    ' Each cell is sigma_f1 × sigma_f2 × rho_f1f2, all at one-year horizon.
                    ' Example: one-year sigmas 0.10 and 0.20 with rho 0.5 give 0.10 × 0.20 × 0.5 =
                    ' 0.01. A diagonal cell is sigma squared times the diagonal coefficient, so
                    ' 0.01 for the first market when that coefficient is 1.
                    TempCovMatr(f1, f2) = newMkt(f1).Sigma1y _
                                        * newMkt(f2).Sigma1y _
                                        * TempRhoMatr(f1, f2).Rho
                Next
            Next

            'definiamo un array di dati di ciascuno mercato considerato
            Dim AAinfo(qMkt - 1) As AssetAllocation
            'versiamo in AAinfo le informazioni presenti in orizzonte temporale di 1 anno

            For k As Integer = 0 To qMkt - 1
                ' Per-market copy of code, leverage, one-year return and sigma, asset class and
                ' weight bounds, in newMkt order. The column headers below read their codes from
                ' here.
                AAinfo(k).MktCodes = newMkt(k).Code
                AAinfo(k).Leverage = newMkt(k).Leverage
                AAinfo(k).ExpRet12m = newMkt(k).Return1y
                AAinfo(k).ExpSigma12m = newMkt(k).Sigma1y
                AAinfo(k).AssetClass = newMkt(k).AssetClass
                AAinfo(k).MinWgh = newMkt(k).MinWgh
                AAinfo(k).MaxWgh = newMkt(k).MaxWgh
            Next

            'costruzione tabella risultati
            With Me.GridPortfolios
                ' Cosmetic setup only: beige alternating rows, raised centred headers, 18-pixel
                ' rows and narrow row headers.
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .ColumnHeadersDefaultCellStyle.Alignment _
                    = DataGridViewContentAlignment.MiddleCenter
                .RowTemplate.Height = 18
                .GridColor = Color.LightGray
                .RowHeadersWidth = 20
                .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
                'clear rows and columns
                .Rows.Clear()
                ' Both rows and columns are dropped so a run with a different number of markets
                ' never inherits old columns.
                .Columns.Clear()

                'set column count (codes, rend, vol, sharpe ratio)
                .ColumnCount = qMkt + 3

                'intestazione tabella codici
                For k As Integer = 0 To qMkt - 1
                    ' Column k is labelled with the code of newMkt(k), so column order follows
                    ' check-box order. Market columns are 45 pixels wide; the three summary
                    ' columns below are 50.
                    .Columns.Item(k).HeaderText = AAinfo(k).MktCodes
                    .Columns.Item(k).Width = 45
                Next

                'rendimento atteso
                .Columns.Item(.ColumnCount - 3).HeaderText = "1yExpRet"
                .Columns.Item(.ColumnCount - 3).Width = 50
                .Columns.Item(.ColumnCount - 3).DefaultCellStyle.ForeColor = Color.DarkGreen
                'volatilità attesa
                .Columns.Item(.ColumnCount - 2).HeaderText = "1yExpVol"
                .Columns.Item(.ColumnCount - 2).Width = 50
                .Columns.Item(.ColumnCount - 2).DefaultCellStyle.ForeColor = Color.DarkRed
                'Sharpe Ratio
                .Columns.Item(.ColumnCount - 1).HeaderText = "Ret/Vol"
                .Columns.Item(.ColumnCount - 1).Width = 50
                .Columns.Item(.ColumnCount - 1).DefaultCellStyle.ForeColor = Color.Blue
            End With

            'tooltip intestazione colonne con i nomi dei mercati
            With Me.GridPortfolios

                ' qMkt is at least 2 after the earlier check and at most 12 because there are
                ' twelve check boxes, so exactly one case below runs. Every case follows one
                ' pattern. Columns 0 to qMkt - 1 get the full market names from newMkt. The last
                ' three columns get the fixed return, volatility and ratio tooltips. Supporting
                ' more markets means adding a matching case.
                Select Case qMkt
                    Case 2
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        ' Headers show codes, while tooltips show the full names taken from the
                        ' combo text.
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = "Rendimento atteso (1y)"
                        C4.ToolTipText = "Volatilità attesa (1y)"
                        C5.ToolTipText = "Rapporto rendimento/volatilità"
                    Case 3
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        Dim C6 As DataGridViewColumn = .Columns(5)
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = newMkt(2).Name
                        C4.ToolTipText = "Rendimento atteso (1y)"
                        C5.ToolTipText = "Volatilità attesa (1y)"
                        C6.ToolTipText = "Rapporto rendimento/volatilità"
                    Case 4
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        Dim C6 As DataGridViewColumn = .Columns(5)
                        Dim C7 As DataGridViewColumn = .Columns(6)
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = newMkt(2).Name
                        C4.ToolTipText = newMkt(3).Name
                        C5.ToolTipText = "Rendimento atteso (1y)"
                        C6.ToolTipText = "Volatilità attesa (1y)"
                        C7.ToolTipText = "Rapporto rendimento/volatilità"
                    Case 5
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        Dim C6 As DataGridViewColumn = .Columns(5)
                        Dim C7 As DataGridViewColumn = .Columns(6)
                        Dim C8 As DataGridViewColumn = .Columns(7)
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = newMkt(2).Name
                        C4.ToolTipText = newMkt(3).Name
                        C5.ToolTipText = newMkt(4).Name
                        C6.ToolTipText = "Rendimento atteso (1y)"
                        C7.ToolTipText = "Volatilità attesa (1y)"
                        C8.ToolTipText = "Rapporto rendimento/volatilità"
                    Case 6
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        Dim C6 As DataGridViewColumn = .Columns(5)
                        Dim C7 As DataGridViewColumn = .Columns(6)
                        Dim C8 As DataGridViewColumn = .Columns(7)
                        Dim C9 As DataGridViewColumn = .Columns(8)
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = newMkt(2).Name
                        C4.ToolTipText = newMkt(3).Name
                        C5.ToolTipText = newMkt(4).Name
                        C6.ToolTipText = newMkt(5).Name
                        C7.ToolTipText = "Rendimento atteso (1y)"
                        C8.ToolTipText = "Volatilità attesa (1y)"
                        C9.ToolTipText = "Rapporto rendimento/volatilità"
                    ' Seven markets: columns 0 to 6 carry market names and columns 7 to 9 the
                    ' three summary tooltips.
                    Case 7
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        Dim C6 As DataGridViewColumn = .Columns(5)
                        Dim C7 As DataGridViewColumn = .Columns(6)
                        Dim C8 As DataGridViewColumn = .Columns(7)
                        Dim C9 As DataGridViewColumn = .Columns(8)
                        Dim C10 As DataGridViewColumn = .Columns(9)
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = newMkt(2).Name
                        C4.ToolTipText = newMkt(3).Name
                        C5.ToolTipText = newMkt(4).Name
                        C6.ToolTipText = newMkt(5).Name
                        C7.ToolTipText = newMkt(6).Name
                        C8.ToolTipText = "Rendimento atteso (1y)"
                        C9.ToolTipText = "Volatilità attesa (1y)"
                        C10.ToolTipText = "Rapporto rendimento/volatilità"
                    Case 8
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        Dim C6 As DataGridViewColumn = .Columns(5)
                        Dim C7 As DataGridViewColumn = .Columns(6)
                        Dim C8 As DataGridViewColumn = .Columns(7)
                        Dim C9 As DataGridViewColumn = .Columns(8)
                        Dim C10 As DataGridViewColumn = .Columns(9)
                        Dim C11 As DataGridViewColumn = .Columns(10)
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = newMkt(2).Name
                        C4.ToolTipText = newMkt(3).Name
                        C5.ToolTipText = newMkt(4).Name
                        C6.ToolTipText = newMkt(5).Name
                        C7.ToolTipText = newMkt(6).Name
                        C8.ToolTipText = newMkt(7).Name
                        C9.ToolTipText = "Rendimento atteso (1y)"
                        C10.ToolTipText = "Volatilità attesa (1y)"
                        C11.ToolTipText = "Rapporto rendimento/volatilità"
                    Case 9
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        Dim C6 As DataGridViewColumn = .Columns(5)
                        Dim C7 As DataGridViewColumn = .Columns(6)
                        Dim C8 As DataGridViewColumn = .Columns(7)
                        Dim C9 As DataGridViewColumn = .Columns(8)
                        Dim C10 As DataGridViewColumn = .Columns(9)
                        Dim C11 As DataGridViewColumn = .Columns(10)
                        Dim C12 As DataGridViewColumn = .Columns(11)
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = newMkt(2).Name
                        C4.ToolTipText = newMkt(3).Name
                        C5.ToolTipText = newMkt(4).Name
                        C6.ToolTipText = newMkt(5).Name
                        C7.ToolTipText = newMkt(6).Name
                        C8.ToolTipText = newMkt(7).Name
                        C9.ToolTipText = newMkt(8).Name
                        C10.ToolTipText = "Rendimento atteso (1y)"
                        C11.ToolTipText = "Volatilità attesa (1y)"
                        C12.ToolTipText = "Rapporto rendimento/volatilità"
                    ' Ten markets: columns 0 to 9 carry market names and columns 10 to 12 the
                    ' summary tooltips.
                    Case 10
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        Dim C6 As DataGridViewColumn = .Columns(5)
                        Dim C7 As DataGridViewColumn = .Columns(6)
                        Dim C8 As DataGridViewColumn = .Columns(7)
                        Dim C9 As DataGridViewColumn = .Columns(8)
                        Dim C10 As DataGridViewColumn = .Columns(9)
                        Dim C11 As DataGridViewColumn = .Columns(10)
                        Dim C12 As DataGridViewColumn = .Columns(11)
                        Dim C13 As DataGridViewColumn = .Columns(12)
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = newMkt(2).Name
                        C4.ToolTipText = newMkt(3).Name
                        C5.ToolTipText = newMkt(4).Name
                        C6.ToolTipText = newMkt(5).Name
                        C7.ToolTipText = newMkt(6).Name
                        C8.ToolTipText = newMkt(7).Name
                        C9.ToolTipText = newMkt(8).Name
                        C10.ToolTipText = newMkt(9).Name
                        C11.ToolTipText = "Rendimento atteso (1y)"
                        C12.ToolTipText = "Volatilità attesa (1y)"
                        C13.ToolTipText = "Rapporto rendimento/volatilità"
                    Case 11
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        Dim C6 As DataGridViewColumn = .Columns(5)
                        Dim C7 As DataGridViewColumn = .Columns(6)
                        Dim C8 As DataGridViewColumn = .Columns(7)
                        Dim C9 As DataGridViewColumn = .Columns(8)
                        Dim C10 As DataGridViewColumn = .Columns(9)
                        Dim C11 As DataGridViewColumn = .Columns(10)
                        Dim C12 As DataGridViewColumn = .Columns(11)
                        Dim C13 As DataGridViewColumn = .Columns(12)
                        Dim C14 As DataGridViewColumn = .Columns(13)
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = newMkt(2).Name
                        C4.ToolTipText = newMkt(3).Name
                        C5.ToolTipText = newMkt(4).Name
                        C6.ToolTipText = newMkt(5).Name
                        C7.ToolTipText = newMkt(6).Name
                        C8.ToolTipText = newMkt(7).Name
                        C9.ToolTipText = newMkt(8).Name
                        C10.ToolTipText = newMkt(9).Name
                        C11.ToolTipText = newMkt(10).Name
                        C12.ToolTipText = "Rendimento atteso (1y)"
                        C13.ToolTipText = "Volatilità attesa (1y)"
                        C14.ToolTipText = "Rapporto rendimento/volatilità"
                    ' Twelve markets, the maximum: columns 0 to 11 carry market names and columns
                    ' 12 to 14 the summary tooltips.
                    Case 12
                        Dim C1 As DataGridViewColumn = .Columns(0)
                        Dim C2 As DataGridViewColumn = .Columns(1)
                        Dim C3 As DataGridViewColumn = .Columns(2)
                        Dim C4 As DataGridViewColumn = .Columns(3)
                        Dim C5 As DataGridViewColumn = .Columns(4)
                        Dim C6 As DataGridViewColumn = .Columns(5)
                        Dim C7 As DataGridViewColumn = .Columns(6)
                        Dim C8 As DataGridViewColumn = .Columns(7)
                        Dim C9 As DataGridViewColumn = .Columns(8)
                        Dim C10 As DataGridViewColumn = .Columns(9)
                        Dim C11 As DataGridViewColumn = .Columns(10)
                        Dim C12 As DataGridViewColumn = .Columns(11)
                        Dim C13 As DataGridViewColumn = .Columns(12)
                        Dim C14 As DataGridViewColumn = .Columns(13)
                        Dim C15 As DataGridViewColumn = .Columns(14)
                        C1.ToolTipText = newMkt(0).Name
                        C2.ToolTipText = newMkt(1).Name
                        C3.ToolTipText = newMkt(2).Name
                        C4.ToolTipText = newMkt(3).Name
                        C5.ToolTipText = newMkt(4).Name
                        C6.ToolTipText = newMkt(5).Name
                        C7.ToolTipText = newMkt(6).Name
                        C8.ToolTipText = newMkt(7).Name
                        C9.ToolTipText = newMkt(8).Name
                        C10.ToolTipText = newMkt(9).Name
                        C11.ToolTipText = newMkt(10).Name
                        C12.ToolTipText = newMkt(11).Name
                        C13.ToolTipText = "Rendimento atteso (1y)"
                        C14.ToolTipText = "Volatilità attesa (1y)"
                        C15.ToolTipText = "Rapporto rendimento/volatilità"
                End Select

            End With

            'creazione oggetto metodo background
            Dim BgOp As New BackGroundOptim
            ' Each array is cloned, so the worker holds array instances separate from the locals
            ' of this handler. CType is needed because Clone returns Object.
            BgOp.ActiveAssets = CType(newMkt.Clone, MarkowAssetClass())
            ' Short count and market count go to the worker together with the arrays. NumOfAssets
            ' equals the length of ActiveAssets and the size of each matrix dimension.
            BgOp.NumOfShorts = ShortCount
            BgOp.NumOfAssets = qMkt
            BgOp.CorrMatr = CType(TempRhoMatr.Clone, RhoPairs(,))
            ' Covariance matrix cells keep newMkt order. Right after this, RunWorkerAsync passes
            ' BgOp as the worker's argument, and this handler returns while the caption still
            ' reads "STOP".
            BgOp.CovMatr = CType(TempCovMatr.Clone, Double(,))

            'inizio metodo
            Me.BG_Frontiera.RunWorkerAsync(BgOp)

        Else
            ' Reached when the caption is "STOP". The call only requests cancellation. The caption
            ' is not reset here, and the worker's own handling decides when the run actually
            ' stops.
            Me.BG_Frontiera.CancelAsync()
        End If

    End Sub

#End Region
End Class
