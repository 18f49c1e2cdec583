' Wires up the asset-selection rows of the optimisation form and keeps each row's display in step
' with its inputs. Choosing an asset in rows 8 to 12 starts one blocking chain on the UI thread:
' it fetches the expected return and volatility, optionally downloads the autocorrelation,
' rebuilds the rho pairs, flags a name already used in another row, and resets the row's leverage.
' The Check boxes control which rows are active. Their handlers recolour the combo and recount the
' active rows, and the row handlers trigger them by setting Checked from code. The AutocorrAdj
' toggle and the PB_Auto buttons refresh autocorrelation for all rows or for one, and the Resize
' buttons expand or collapse the property panels of rows 1 to 7.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports EvteRio.Windows.iGridLib

Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------------------
    '
    '                            DATA INPUT BASICS (Asset Class, Max Active Positions etc.)
    '
    '-------------------------------------------------------------------------------------------

    Private Sub ComboAsset8_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAsset8.SelectedValueChanged
        ' The status icon is shown with the download image, and Refresh repaints it at once.
        ' Everything below runs on the UI thread, including the web lookups, so without the forced
        ' repaint the icon would not appear until the handler had already finished.
        Status8.Show()
        Status8.Image = My.Resources.download
        Status8.Refresh()
        ComboAsset8.ForeColor = Color.Black
        ' Setting Checked to True raises Check8_CheckedChanged only if the box was unchecked. That
        ' handler gives the combo its active colours and updates TxtNumOfMkts, so a newly chosen
        ' asset always counts as active before the duplicate test runs.
        Check8.Checked = True
        Dim Risult As PublicStructures.SavedRetsAndVols
        ' GetMktExpRetVol takes the asset name and the selected reference return. Only ExpRet9m
        ' and ExpVol1w of the returned SavedRetsAndVols are used here.
        Risult = GetMktExpRetVol(ComboAsset8.Text, GetSelectedRefReturn())
        ' The 9m expected return goes through ReturnBaseChanged with the labels "9m" and "12m"
        ' before it is formatted as a percentage, so the Ret box does not show ExpRet9m as it was
        ' stored.
        Ret8.Text = FormatPct(ReturnBaseChanged(Risult.ExpRet9m, "9m", "12m"))
        Vol8.Text = FormatPct(Risult.ExpVol1w)
        If AutocorrAdj.Checked Then
            ' The chain runs from inside out: the asset name becomes a market code, the code
            ' becomes a URL, the page at that URL is downloaded as HTML, and the HTML is parsed.
            ' The AutoCorr field of the parsed result is then formatted. It is a network call that
            ' blocks the form, which is why it only runs when AutocorrAdj is on.
            AutoCorr8.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset8.Text)))).AutoCorr)
        End If
        If AutocorrAdj.Checked = False Then
            ' The integer 0 is assigned to a Text property, so VB converts it to the string "0".
            ' When the adjustment is off, the row therefore always shows zero instead of an
            ' autocorrelation left over from the previous asset.
            AutoCorr8.Text = 0
        End If
        ' BuildRhoPairs runs after this row's return, volatility and autocorrelation have been
        ' written. As its comment says, all pairs are rebuilt, not only those that involve row 8.
        BuildRhoPairs() 'aggiorna tutte coppie
        ' The icon is hidden once the loading work is done. The duplicate branch below may show it
        ' again with a different image.
        Status8.Hide()
        '-------- Se raddopia--------
        If AssetDoppio(ComboAsset8.Text) Then
            ' The duplicate icon stays visible after the handler returns and acts as a lasting
            ' marker on the row. Only a later reload or the AutocorrAdj toggle replaces or hides
            ' it.
            Status8.Image = My.Resources.duplicate1
            Status8.Show()
            ' Unchecking raises Check8_CheckedChanged, which greys the combo and lowers the
            ' active-market count. The duplicate row stays selected but is left out of the count.
            Check8.Checked = False
        End If
        ' SetAutoCorr8 is called in both the duplicate and the non-duplicate case.
        SetAutoCorr8() 'accendi comando seleziona autocorr
        UpdateSelectedMktsList()
        ' The leverage reset comes last. Every new asset in the row starts at leverage 1, whatever
        ' the previous asset in that row had.
        Lev8.Value = 1 'Resetta aleva a 1
    End Sub

    ''' <summary>
    ''' Same steps as the row 8 handler, in the same order, using the row 9 controls: load,
    ''' autocorrelation, pair rebuild, duplicate test, SetAutoCorr9, list update and leverage reset.
    ''' </summary>
    Private Sub ComboAsset9_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAsset9.SelectedValueChanged
        Status9.Show()
        Status9.Image = My.Resources.download
        ' Forces the download icon to paint before the blocking lookups below.
        Status9.Refresh()
        ComboAsset9.ForeColor = Color.Black
        Check9.Checked = True
        Dim Risult As PublicStructures.SavedRetsAndVols
        Risult = GetMktExpRetVol(ComboAsset9.Text, GetSelectedRefReturn())
        Ret9.Text = FormatPct(ReturnBaseChanged(Risult.ExpRet9m, "9m", "12m"))
        Vol9.Text = FormatPct(Risult.ExpVol1w)
        If AutocorrAdj.Checked Then
            ' The web lookup only runs with AutocorrAdj checked. Otherwise the next block writes
            ' "0".
            AutoCorr9.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset9.Text)))).AutoCorr)
        End If
        If AutocorrAdj.Checked = False Then
            AutoCorr9.Text = 0
        End If
        BuildRhoPairs() 'aggiorna tutte coppie
        Status9.Hide()
        '-------- Se raddopia--------
        If AssetDoppio(ComboAsset9.Text) Then
            Status9.Image = My.Resources.duplicate1
            Status9.Show()
            Check9.Checked = False
        End If
        SetAutoCorr9() 'accendi comando seleziona autocorr
        UpdateSelectedMktsList()
        Lev9.Value = 1 'Resetta aleva a 1
    End Sub

    ''' <summary>
    ''' Same sequence as the row 8 handler, using the row 10 controls.
    ''' </summary>
    Private Sub ComboAsset10_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAsset10.SelectedValueChanged
        Status10.Show()
        Status10.Image = My.Resources.download
        Status10.Refresh()
        ComboAsset10.ForeColor = Color.Black
        Check10.Checked = True
        Dim Risult As PublicStructures.SavedRetsAndVols
        Risult = GetMktExpRetVol(ComboAsset10.Text, GetSelectedRefReturn())
        Ret10.Text = FormatPct(ReturnBaseChanged(Risult.ExpRet9m, "9m", "12m"))
        Vol10.Text = FormatPct(Risult.ExpVol1w)
        If AutocorrAdj.Checked Then
            ' Downloads and parses the autocorrelation for the market code of the chosen asset.
            ' The form is blocked until the call returns.
            AutoCorr10.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset10.Text)))).AutoCorr)
        End If
        If AutocorrAdj.Checked = False Then
            AutoCorr10.Text = 0
        End If
        BuildRhoPairs() 'aggiorna tutte coppie
        Status10.Hide()
        '-------- Se raddopia--------
        If AssetDoppio(ComboAsset10.Text) Then
            Status10.Image = My.Resources.duplicate1
            Status10.Show()
            Check10.Checked = False
        End If
        SetAutoCorr10() 'accendi comando seleziona autocorr
        UpdateSelectedMktsList()
        ' Leverage returns to 1 for every newly selected asset.
        Lev10.Value = 1 'Resetta aleva a 1
    End Sub

    ''' <summary>
    ''' Same sequence as the row 8 handler, using the row 11 controls.
    ''' </summary>
    Private Sub ComboAsset11_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAsset11.SelectedValueChanged
        Status11.Show()
        Status11.Image = My.Resources.download
        Status11.Refresh()
        ComboAsset11.ForeColor = Color.Black
        Check11.Checked = True
        Dim Risult As PublicStructures.SavedRetsAndVols
        Risult = GetMktExpRetVol(ComboAsset11.Text, GetSelectedRefReturn())
        Ret11.Text = FormatPct(ReturnBaseChanged(Risult.ExpRet9m, "9m", "12m"))
        Vol11.Text = FormatPct(Risult.ExpVol1w)
        If AutocorrAdj.Checked Then
            ' Fetched only when AutocorrAdj is on. The row shows "0" otherwise.
            AutoCorr11.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset11.Text)))).AutoCorr)
        End If
        If AutocorrAdj.Checked = False Then
            AutoCorr11.Text = 0
        End If
        BuildRhoPairs() 'aggiorna tutte coppie
        Status11.Hide()
        '-------- Se raddopia--------
        If AssetDoppio(ComboAsset11.Text) Then
            Status11.Image = My.Resources.duplicate1
            Status11.Show()
            Check11.Checked = False
        End If
        SetAutoCorr11() 'accendi comando seleziona autocorr
        UpdateSelectedMktsList()
        Lev11.Value = 1 'Resetta aleva a 1
    End Sub
    ''' <summary>
    ''' Same sequence as the row 8 handler, using the row 12 controls.
    ''' </summary>
    Private Sub ComboAsset12_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAsset12.SelectedValueChanged
        Status12.Show()
        Status12.Image = My.Resources.download
        Status12.Refresh()
        ComboAsset12.ForeColor = Color.Black
        Check12.Checked = True
        Dim Risult As PublicStructures.SavedRetsAndVols
        Risult = GetMktExpRetVol(ComboAsset12.Text, GetSelectedRefReturn())
        Ret12.Text = FormatPct(ReturnBaseChanged(Risult.ExpRet9m, "9m", "12m"))
        Vol12.Text = FormatPct(Risult.ExpVol1w)
        If AutocorrAdj.Checked Then
            ' Same lookup chain as the other rows: market code, URL, HTML download, parse, format.
            AutoCorr12.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset12.Text)))).AutoCorr)
        End If
        If AutocorrAdj.Checked = False Then
            AutoCorr12.Text = 0
        End If
        BuildRhoPairs() 'aggiorna tutte coppie
        Status12.Hide()
        '-------- Se raddopia--------
        If AssetDoppio(ComboAsset12.Text) Then
            Status12.Image = My.Resources.duplicate1
            Status12.Show()
            Check12.Checked = False
        End If
        SetAutoCorr12() 'accendi comando seleziona autocorr
        UpdateSelectedMktsList()
        Lev12.Value = 1 'Resetta aleva a 1
    End Sub

    ''' <summary>
    ''' Counts how many of the twelve combos show exactly AssetName and returns True when there are
    ''' two or more. The calling row always matches itself, so a threshold of 2 means "also present
    ''' somewhere else". The Check boxes are ignored, so an inactive row still counts. For example,
    ''' with the same name in rows 3 and 8, the count reaches 2 and the result is True for either
    ''' row.
    ''' </summary>
    Private Function AssetDoppio(ByVal AssetName As String) As Boolean
        Dim count As Int32 = 0
        ' The result defaults to False through the function name and is only set to True at the
        ' end.
        AssetDoppio = False
        If ComboAsset1.Text = AssetName Then
            count += 1
        End If
        If ComboAsset2.Text = AssetName Then
            count += 1
        End If
        If ComboAsset3.Text = AssetName Then
            count += 1
        End If
        If ComboAsset4.Text = AssetName Then
            count += 1
        End If
        If ComboAsset5.Text = AssetName Then
            count += 1
        End If
        If ComboAsset6.Text = AssetName Then
            count += 1
        End If
        If ComboAsset7.Text = AssetName Then
            count += 1
        End If
        If ComboAsset8.Text = AssetName Then
            count += 1
        End If
        If ComboAsset9.Text = AssetName Then
            count += 1
        End If
        If ComboAsset10.Text = AssetName Then
            count += 1
        End If
        If ComboAsset11.Text = AssetName Then
            count += 1
        End If
        If ComboAsset12.Text = AssetName Then
            count += 1
        End If
        ' A count of 1 is only the caller's own row.
        If count >= 2 Then
            AssetDoppio = True
        End If
    End Function

#Region "Aggiorna singolo AUTOCORR"
    ''' <summary>
    ''' Refreshes a single row's autocorrelation on demand with the same lookup chain the row
    ''' handlers use. These buttons do not check AutocorrAdj, so they download even when the global
    ''' adjustment is off, and they do not call BuildRhoPairs.
    ''' </summary>
    Private Sub PB_Auto1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto1.Click
        AutoCorr1.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset1.Text)))).AutoCorr)
    End Sub
    Private Sub PB_Auto2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto2.Click
        AutoCorr2.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset2.Text)))).AutoCorr)
    End Sub
    Private Sub PB_Auto3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto3.Click
        AutoCorr3.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset3.Text)))).AutoCorr)
    End Sub
    Private Sub PB_Auto4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto4.Click
        AutoCorr4.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset4.Text)))).AutoCorr)
    End Sub
    Private Sub PB_Auto5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto5.Click
        AutoCorr5.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset5.Text)))).AutoCorr)
    End Sub
    ''' <summary>
    ''' Row 6 version of the single-row refresh, keyed on ComboAsset6.
    ''' </summary>
    Private Sub PB_Auto6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto6.Click
        AutoCorr6.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset6.Text)))).AutoCorr)
    End Sub
    Private Sub PB_Auto7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto7.Click
        AutoCorr7.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset7.Text)))).AutoCorr)
    End Sub
    Private Sub PB_Auto8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto8.Click
        AutoCorr8.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset8.Text)))).AutoCorr)
    End Sub
    Private Sub PB_Auto9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto9.Click
        AutoCorr9.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset9.Text)))).AutoCorr)
    End Sub
    ''' <summary>
    ''' Row 10 version, keyed on ComboAsset10.
    ''' </summary>
    Private Sub PB_Auto10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto10.Click
        AutoCorr10.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset10.Text)))).AutoCorr)
    End Sub
    Private Sub PB_Auto11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto11.Click
        AutoCorr11.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset11.Text)))).AutoCorr)
    End Sub
    Private Sub PB_Auto12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Auto12.Click
        AutoCorr12.Text = FormatRho(ParseAutoCorr(GetHtmlCode(URLAutoCorr(GetMktCode(ComboAsset12.Text)))).AutoCorr)
    End Sub
#End Region

    ''' <summary>
    ''' Turning the adjustment on shows a sync icon on all twelve rows, forces a repaint, checks all
    ''' twelve ChkAutoCorr boxes, and then hides the icons. Any work that the ChkAutoCorr change
    ''' handlers do therefore happens while the icons are on screen. Turning it off clears the boxes
    ''' without any icons.
    ''' </summary>
    Private Sub AutocorrAdj_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutocorrAdj.CheckedChanged
        If AutocorrAdj.Checked Then
            ' Replacing every Status image and then hiding it also removes any duplicate marker
            ' that a row handler left visible.
            Status1.Image = My.Resources.sync_icon
            Status2.Image = My.Resources.sync_icon
            Status3.Image = My.Resources.sync_icon
            Status4.Image = My.Resources.sync_icon
            Status5.Image = My.Resources.sync_icon
            Status6.Image = My.Resources.sync_icon
            Status7.Image = My.Resources.sync_icon
            Status8.Image = My.Resources.sync_icon
            Status9.Image = My.Resources.sync_icon
            Status10.Image = My.Resources.sync_icon
            Status11.Image = My.Resources.sync_icon
            Status12.Image = My.Resources.sync_icon
            Status1.Show()
            Status2.Show()
            Status3.Show()
            Status4.Show()
            Status5.Show()
            Status6.Show()
            Status7.Show()
            Status8.Show()
            Status9.Show()
            Status10.Show()
            Status11.Show()
            Status12.Show()
            ' Repainting the whole tab control makes the twelve icons appear before the checkbox
            ' changes below, because nothing else repaints until this handler returns.
            TabControl1.Refresh()
            ChkAutoCorr1.Checked = True
            ChkAutoCorr2.Checked = True
            ChkAutoCorr3.Checked = True
            ChkAutoCorr4.Checked = True
            ChkAutoCorr5.Checked = True
            ChkAutoCorr6.Checked = True
            ChkAutoCorr7.Checked = True
            ChkAutoCorr8.Checked = True
            ChkAutoCorr9.Checked = True
            ChkAutoCorr10.Checked = True
            ChkAutoCorr11.Checked = True
            ChkAutoCorr12.Checked = True
            ' The icons are hidden only after all twelve boxes have been set.
            Status1.Hide()
            Status2.Hide()
            Status3.Hide()
            Status4.Hide()
            Status5.Hide()
            Status6.Hide()
            Status7.Hide()
            Status8.Hide()
            Status9.Hide()
            Status10.Hide()
            Status11.Hide()
            Status12.Hide()
        Else
            ' Unchecking does not touch the AutoCorr text boxes. Values already loaded stay until
            ' a row is reloaded, and a reload then writes "0".
            ChkAutoCorr1.Checked = False
            ChkAutoCorr2.Checked = False
            ChkAutoCorr3.Checked = False
            ChkAutoCorr4.Checked = False
            ChkAutoCorr5.Checked = False
            ChkAutoCorr6.Checked = False
            ChkAutoCorr7.Checked = False
            ChkAutoCorr8.Checked = False
            ChkAutoCorr9.Checked = False
            ChkAutoCorr10.Checked = False
            ChkAutoCorr11.Checked = False
            ChkAutoCorr12.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The two Ifs cover both states of the box: checked gives black on beige, unchecked gives grey
    ''' on light grey. This handler also runs when the row handlers set Checked from code, because
    ''' CheckedChanged fires on any change of value, not only on clicks.
    ''' </summary>
    Private Sub Check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
        If Check1.Checked Then
            ComboAsset1.ForeColor = Color.Black
            ComboAsset1.BackColor = Color.Beige
        End If
        If Not Check1.Checked Then
            ComboAsset1.ForeColor = Color.Gray
            ComboAsset1.BackColor = Color.LightGray
        End If
        ' The active-market count is recomputed from scratch on every toggle instead of being
        ' adjusted by one.
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    Private Sub Check2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check2.CheckedChanged
        If Check2.Checked Then
            ComboAsset2.ForeColor = Color.Black
            ComboAsset2.BackColor = Color.Beige
        End If
        If Not Check2.Checked Then
            ComboAsset2.ForeColor = Color.Gray
            ComboAsset2.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    Private Sub Check3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check3.CheckedChanged
        If Check3.Checked Then
            ComboAsset3.ForeColor = Color.Black
            ComboAsset3.BackColor = Color.Beige
        End If
        If Not Check3.Checked Then
            ComboAsset3.ForeColor = Color.Gray
            ComboAsset3.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    Private Sub Check4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check4.CheckedChanged
        If Check4.Checked Then
            ComboAsset4.ForeColor = Color.Black
            ComboAsset4.BackColor = Color.Beige
        End If
        If Not Check4.Checked Then
            ComboAsset4.ForeColor = Color.Gray
            ComboAsset4.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    Private Sub Check5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check5.CheckedChanged
        If Check5.Checked Then
            ComboAsset5.ForeColor = Color.Black
            ComboAsset5.BackColor = Color.Beige
        End If
        If Not Check5.Checked Then
            ComboAsset5.ForeColor = Color.Gray
            ComboAsset5.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    ''' <summary>
    ''' Row 6 version: recolours ComboAsset6 and recounts the active rows.
    ''' </summary>
    Private Sub Check6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check6.CheckedChanged
        If Check6.Checked Then
            ComboAsset6.ForeColor = Color.Black
            ComboAsset6.BackColor = Color.Beige
        End If
        If Not Check6.Checked Then
            ComboAsset6.ForeColor = Color.Gray
            ComboAsset6.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    Private Sub Check7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check7.CheckedChanged
        If Check7.Checked Then
            ComboAsset7.ForeColor = Color.Black
            ComboAsset7.BackColor = Color.Beige
        End If
        If Not Check7.Checked Then
            ComboAsset7.ForeColor = Color.Gray
            ComboAsset7.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    ''' <summary>
    ''' Row 8 version. ComboAsset8_SelectedValueChanged sets Check8 to True and, for a duplicate, to
    ''' False, and both changes pass through here.
    ''' </summary>
    Private Sub Check8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check8.CheckedChanged
        If Check8.Checked Then
            ComboAsset8.ForeColor = Color.Black
            ComboAsset8.BackColor = Color.Beige
        End If
        If Not Check8.Checked Then
            ComboAsset8.ForeColor = Color.Gray
            ComboAsset8.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    Private Sub Check9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check9.CheckedChanged
        If Check9.Checked Then
            ComboAsset9.ForeColor = Color.Black
            ComboAsset9.BackColor = Color.Beige
        End If
        If Not Check9.Checked Then
            ComboAsset9.ForeColor = Color.Gray
            ComboAsset9.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    Private Sub Check10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check10.CheckedChanged
        If Check10.Checked Then
            ComboAsset10.ForeColor = Color.Black
            ComboAsset10.BackColor = Color.Beige
        End If
        If Not Check10.Checked Then
            ComboAsset10.ForeColor = Color.Gray
            ComboAsset10.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    Private Sub Check11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check11.CheckedChanged
        If Check11.Checked Then
            ComboAsset11.ForeColor = Color.Black
            ComboAsset11.BackColor = Color.Beige
        End If
        If Not Check11.Checked Then
            ComboAsset11.ForeColor = Color.Gray
            ComboAsset11.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub
    ''' <summary>
    ''' Row 12 version. It is reached from clicks and from ComboAsset12_SelectedValueChanged.
    ''' </summary>
    Private Sub Check12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check12.CheckedChanged
        If Check12.Checked Then
            ComboAsset12.ForeColor = Color.Black
            ComboAsset12.BackColor = Color.Beige
        End If
        If Not Check12.Checked Then
            ComboAsset12.ForeColor = Color.Gray
            ComboAsset12.BackColor = Color.LightGray
        End If
        TxtNumOfMkts.Text = CountActiveAssets()
    End Sub

    Private Sub CheckBoxCRP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


#Region "Redimensiona pannello"

    ''' <summary>
    ''' The panel's height is its only state. At exactly 16 it expands to 160 with a border and a
    ''' beige background, and any other height collapses it back to 16. BringToFront is only needed
    ''' on expanding, so the enlarged panel is drawn over the neighbouring controls. The arrow image
    ''' and the label switch between the hide and the show/edit prompts.
    ''' </summary>
    Private Sub Resize1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Resize1.Click
        If Panel_1.Height = 16 Then
            Panel_1.Height = 160
            Panel_1.BorderStyle = BorderStyle.FixedSingle
            Panel_1.BackColor = Color.Beige
            Panel_1.BringToFront()
            Resize1.Image = My.Resources.previous
            LblResize1.Text = "Nascondi proprietà"
        Else
            ' Collapsing restores the borderless FloralWhite strip. The z-order is left as it is,
            ' since a 16-pixel strip overlaps nothing.
            Panel_1.Height = 16
            Panel_1.BorderStyle = BorderStyle.None
            Panel_1.BackColor = Color.FloralWhite
            Resize1.Image = My.Resources._next
            LblResize1.Text = "Mostra/modifica proprietà"
        End If
    End Sub
    Private Sub Resize2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Resize2.Click
        If Panel_2.Height = 16 Then
            Panel_2.Height = 160
            Panel_2.BorderStyle = BorderStyle.FixedSingle
            Panel_2.BackColor = Color.Beige
            Panel_2.BringToFront()
            Resize2.Image = My.Resources.previous
            LblResize2.Text = "Nascondi proprietà"
        Else
            Panel_2.Height = 16
            Panel_2.BorderStyle = BorderStyle.None
            Panel_2.BackColor = Color.FloralWhite
            Resize2.Image = My.Resources._next
            LblResize2.Text = "Mostra/modifica proprietà"
        End If
    End Sub
    Private Sub Resize3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Resize3.Click
        If Panel_3.Height = 16 Then
            Panel_3.Height = 160
            Panel_3.BorderStyle = BorderStyle.FixedSingle
            Panel_3.BackColor = Color.Beige
            Panel_3.BringToFront()
            Resize3.Image = My.Resources.previous
            LblResize3.Text = "Nascondi proprietà"
        Else
            Panel_3.Height = 16
            Panel_3.BorderStyle = BorderStyle.None
            Panel_3.BackColor = Color.FloralWhite
            Resize3.Image = My.Resources._next
            LblResize3.Text = "Mostra/modifica proprietà"
        End If
    End Sub
    ''' <summary>
    ''' Same toggle for Panel_4: 16 expands to 160, and any other height collapses to 16.
    ''' </summary>
    Private Sub Resize4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Resize4.Click
        If Panel_4.Height = 16 Then
            Panel_4.Height = 160
            Panel_4.BorderStyle = BorderStyle.FixedSingle
            Panel_4.BackColor = Color.Beige
            Panel_4.BringToFront()
            Resize4.Image = My.Resources.previous
            LblResize4.Text = "Nascondi proprietà"
        Else
            Panel_4.Height = 16
            Panel_4.BorderStyle = BorderStyle.None
            Panel_4.BackColor = Color.FloralWhite
            Resize4.Image = My.Resources._next
            LblResize4.Text = "Mostra/modifica proprietà"
        End If
    End Sub
    Private Sub Resize5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Resize5.Click
        If Panel_5.Height = 16 Then
            Panel_5.Height = 160
            Panel_5.BorderStyle = BorderStyle.FixedSingle
            Panel_5.BackColor = Color.Beige
            Panel_5.BringToFront()
            Resize5.Image = My.Resources.previous
            LblResize5.Text = "Nascondi proprietà"
        Else
            Panel_5.Height = 16
            Panel_5.BorderStyle = BorderStyle.None
            Panel_5.BackColor = Color.FloralWhite
            Resize5.Image = My.Resources._next
            LblResize5.Text = "Mostra/modifica proprietà"
        End If
    End Sub
    Private Sub Resize6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Resize6.Click
        If Panel_6.Height = 16 Then
            Panel_6.Height = 160
            Panel_6.BorderStyle = BorderStyle.FixedSingle
            Panel_6.BackColor = Color.Beige
            Panel_6.BringToFront()
            Resize6.Image = My.Resources.previous
            LblResize6.Text = "Nascondi proprietà"
        Else
            Panel_6.Height = 16
            Panel_6.BorderStyle = BorderStyle.None
            Panel_6.BackColor = Color.FloralWhite
            Resize6.Image = My.Resources._next
            LblResize6.Text = "Mostra/modifica proprietà"
        End If
    End Sub
    ''' <summary>
    ''' Same toggle for Panel_7, the last panel handled here. Rows 8 to 12 have no Resize handler.
    ''' </summary>
    Private Sub Resize7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Resize7.Click
        If Panel_7.Height = 16 Then
            Panel_7.Height = 160
            Panel_7.BorderStyle = BorderStyle.FixedSingle
            Panel_7.BackColor = Color.Beige
            Panel_7.BringToFront()
            Resize7.Image = My.Resources.previous
            LblResize7.Text = "Nascondi proprietà"
        Else
            Panel_7.Height = 16
            Panel_7.BorderStyle = BorderStyle.None
            Panel_7.BackColor = Color.FloralWhite
            Resize7.Image = My.Resources._next
            LblResize7.Text = "Mostra/modifica proprietà"
        End If
    End Sub

#End Region


End Class
