Imports GALTELIN._0.WebFunctions
Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class SicavPortfolio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole analysis in one pass on the UI thread. Each row of iGridSicav is looked up
    ''' through SicavOnlineFullInfo into LookThrough, and LookThrough is drawn as a per-fund tree in
    ''' GridLookThrough. FundsAggregation then turns LookThrough into Analisi, which feeds the value
    ''' labels, the portfolio statistics and the six charts. The steps must keep this order: the
    ''' tree reads the lookup results, the aggregation receives the HeldInPortfolio data set in the
    ''' first loop, and every chart reads Analisi. The analysed and excluded fund lists are filled
    ''' from LookThrough alone.
    ''' </summary>
    Private Sub btnAnalizza_Click(sender As Object, e As System.EventArgs) Handles btnAnalizza.Click

        ' The button stays hidden for the whole analysis and reappears only at the end of this
        ' handler, so the analysis cannot be started twice while it runs.
        btnAnalizza.Text = "Attendere..."
        btnAnalizza.Visible = False

        ' LookThrough is resized to the grid's row count on every run, so element i always
        ' describes grid row i. The loop below relies on that, and so does the split into analysed
        ' and excluded funds further down.
        ReDim LookThrough(iGridSicav.Rows.Count - 1)

        ' With an empty input grid, the ReDim above yields a zero-length array. This loop, the
        ' tree loop and the fund-list loop then all run zero times, and FundsAggregation receives
        ' an empty LookThrough.
        For i = 0 To iGridSicav.Rows.Count - 1
            ' The label is repainted by hand because the loop runs on the UI thread and gives the
            ' form no chance to redraw between funds.
            lblAnalisiInCorso.Text = "Analisi in corso " & i + 1 & "/" & iGridSicav.Rows.Count
            ' The counter is 1-based: with ten rows, the third fund (i = 2) shows "Analisi in
            ' corso 3/10".
            lblAnalisiInCorso.Refresh()

            ' A standard ISIN has 12 characters. Identifiers shorter than that are looked up with
            ' True as the third argument, and all others with False.
            If Len(iGridSicav.Rows(i).Cells("FundIsin").Value) < 12 Then
                ' Len on an empty cell value returns 0, so a row with no identifier also takes
                ' this branch and is looked up with True. Both branches pass the same identifier
                ' and currency cells and differ only in the flag.
                LookThrough(i) = SicavOnlineFullInfo(iGridSicav.Rows(i).Cells("FundIsin").Value, iGridSicav.Rows(i).Cells("FundCrncy").Value, True)
            Else
                LookThrough(i) = SicavOnlineFullInfo(iGridSicav.Rows(i).Cells("FundIsin").Value, iGridSicav.Rows(i).Cells("FundCrncy").Value, False)
            End If

            ' The grid values are written after the lookup returns, so the currency, name and ISIN
            ' typed in the grid override anything the lookup put in these fields.
            LookThrough(i).CRNCY = iGridSicav.Rows(i).Cells("FundCrncy").Value
            ' The grid's FundName becomes NAME. NAME later labels the fund's level-1 tree row and
            ' its entry in whichever fund list it ends up in.
            LookThrough(i).NAME = iGridSicav.Rows(i).Cells("FundName").Value
            LookThrough(i).ISIN = iGridSicav.Rows(i).Cells("FundIsin").Value
            ' HeldInPortfolio repeats the currency, identifier and name at position level. Each
            ' LookThrough element therefore carries its own position record (identity, quantity,
            ' type, beta and prices) next to the fund data.
            LookThrough(i).HeldInPortfolio.AssetCrncy = iGridSicav.Rows(i).Cells("FundCrncy").Value
            LookThrough(i).HeldInPortfolio.AssetID = iGridSicav.Rows(i).Cells("FundIsin").Value
            LookThrough(i).HeldInPortfolio.AssetName = iGridSicav.Rows(i).Cells("FundName").Value
            ' Qty is taken straight from the Shares cell. Together with LastPriceAdj below, it is
            ' the position data this loop fills for each fund.
            LookThrough(i).HeldInPortfolio.Qty = iGridSicav.Rows(i).Cells("Shares").Value
            ' Every row gets the same AssetType and Beta, whatever the lookup returned for the
            ' fund. These two fields are therefore identical across all the positions built here.
            LookThrough(i).HeldInPortfolio.AssetType = "Fund"
            LookThrough(i).HeldInPortfolio.Beta = 1

            ' A lookup price of zero or less is treated as missing, and the last NAV typed in the
            ' grid is used instead.
            If LookThrough(i).PRICE_VAL > 0 Then
                ' A positive lookup price wins over the LastNAV typed in the grid. For example, a
                ' lookup price of 10.5 is used even if the grid says 10.2.
                LookThrough(i).HeldInPortfolio.LastPrice = LookThrough(i).PRICE_VAL
            Else
                ' The fallback value then goes through the same cross-rate division below as a
                ' lookup price would.
                LookThrough(i).HeldInPortfolio.LastPrice = iGridSicav.Rows(i).Cells("LastNAV").Value
            End If

            ' CRNCY was just overwritten with the grid currency, so this test reads what the user
            ' typed, not what the lookup returned.
            If LookThrough(i).CRNCY = "EUR" Then
                ' EUR funds make no call to EUR_FX_CrossRate, so a portfolio made only of EUR
                ' funds needs no rate lookups at all.
                LookThrough(i).HeldInPortfolio.FxCrossRate = 1
            Else
                ' For any currency other than EUR, the cross rate is fetched once per fund inside
                ' this loop.
                LookThrough(i).HeldInPortfolio.FxCrossRate = EUR_FX_CrossRate("EUR", LookThrough(i).CRNCY)
            End If
            ' LastPriceAdj is the price divided by the cross rate. For example, a NAV of 110 with
            ' a rate of 1.10 gives 100, and a EUR fund keeps its price because its rate is forced
            ' to 1 above.
            LookThrough(i).HeldInPortfolio.LastPriceAdj = LookThrough(i).HeldInPortfolio.LastPrice / LookThrough(i).HeldInPortfolio.FxCrossRate

        Next
        ' The progress label is emptied once every fund has been looked up.
        lblAnalisiInCorso.Text = ""

        '----------- Visualizzazione LOOK-THROUGH LIST -------------

        GridLookThrough.Rows.Clear()

        ' iGIndent is a structure, so each Dim already holds a zeroed indent. Only the side
        ' assigned below becomes non-zero.
        Dim IndentR As iGIndent
        Dim IndentL As iGIndent
        Dim IndentN As iGIndent
        Dim IndentS As iGIndent
        ' riga is reused for every row in the tree. Each Rows.Add appends a new last row, and the
        ' With block that follows styles only that row, so all styling happens when the row is
        ' created.
        Dim riga As iGRow

        ' A right indent of 110 keeps the detail percentages in free2 away from the right edge of
        ' the column.
        IndentR.Right = 110
        ' Left indents grow with tree depth: 30 for the level-2 class header and 50 for the
        ' level-4 section headers.
        IndentL.Left = 30
        IndentN.Left = 40
        IndentS.Left = 50

        ' The tree is built only from row order and each row's Level: a row sits under the nearest
        ' earlier row with a lower Level. Moving, skipping or reordering an Add call changes which
        ' header a row belongs to.
        For i = 0 To LookThrough.Length - 1

            ' This level-1 row opens the fund's block. Every other row added in this iteration has
            ' a Level from 2 to 5, so all of them sit under this row until the next fund's row is
            ' added.
            riga = GridLookThrough.Rows.Add
            With riga
                ' The fund row always has children, because the class header and the four level-3
                ' class rows are added for every fund.
                .TreeButton = iGTreeButtonState.Visible
                .Level = 1
                ' Only the fund row starts expanded. Everything below starts collapsed, so each
                ' fund shows just its class summary until opened.
                .Expanded = True
                .CellStyle.BackColor = Drawing.Color.WhiteSmoke
                .CellStyle.ForeColor = Drawing.Color.DarkSlateGray
                ' These are the grid's ISIN, name and currency, copied into LookThrough by the
                ' first loop. The tree therefore shows the input identity even when the lookup
                ' returned other values.
                .Cells("isin").Value = LookThrough(i).ISIN
                .Cells("name").Value = LookThrough(i).NAME
                .Cells("crncy").Value = LookThrough(i).CRNCY
                ' free1 is merged with the column after it, which gives the "Dati analitici non
                ' disponibili" text two columns of room on the fund row.
                .Cells("free1").SpanCols = 2

                ' This exact text marks a fund with no analytic data. It must match the test that
                ' routes funds into iGridEscluse, or such funds will be listed as analysed.
                If LookThrough(i).GenericError = "No SicavOnline" Then .Cells("free1").Value = "Dati analitici non disponibili"
            End With

            ' COMPOSIZIONE PORTAFOGLIO PER CLASSE -----------------
            riga = GridLookThrough.Rows.Add
            ' Every fund gets this asset class header, even one marked as having no data. Its
            ' class rows then show whatever weights the lookup left, possibly 0%.
            With riga
                ' Level 2 makes this header a child of the fund row above it. It is also the
                ' parent of the four level-3 class rows that follow.
                .Level = 2
                .Expanded = False
                .Cells("isin").TextAlign = iGContentAlignment.TopRight
                .TreeButton = iGTreeButtonState.Visible
                .CellStyle.BackColor = Drawing.Color.Honeydew
                .Cells("name").ForeColor = Drawing.Color.DarkSlateGray
                .Cells("name").Value = "Composizione per asset class"
                .Cells("name").SpanCols = 2
                .Cells("name").TextAlign = iGContentAlignment.TopRight
                .Cells("name").ContentIndent = IndentL
            End With

            ' -----------------------------------------------------
            riga = GridLookThrough.Rows.Add
            ' The equity row is always added and shows its weight even when it is zero. Only the
            ' sub-breakdowns below depend on a positive weight.
            With riga
                ' Level 3 places the equity row under the class header. When equity is positive,
                ' the level-4 sections added next become its children.
                .Level = 3
                .Expanded = False
                ' Rows added under a collapsed parent are marked hidden. This keeps them out of
                ' view until the user expands that parent.
                .VisibleParentExpanded = False
                ' The equity row shows a tree button even when its weight is zero. In that case no
                ' level-4 section follows, and the button has nothing under it.
                .TreeButton = iGTreeButtonState.Visible
                .CellStyle.BackColor = Drawing.Color.White
                .Cells("name").Value = "Componente azionaria:"
                .Cells("name").SpanCols = 2
                .Cells("name").TextAlign = iGContentAlignment.MiddleRight

                ' FormatPercent treats the weight as a fraction and multiplies it by 100. An
                ' EquityWgh of 0.654 therefore shows as 65.4%, with one decimal, in the current
                ' culture's number format.
                .Cells("free1").Value = FormatPercent(LookThrough(i).CLASS_ALLOCATION.EquityWgh, 1)
                .Cells("free1").TextAlign = iGContentAlignment.MiddleRight

                ' The style note is appended only when the lookup returned a style, and it is
                ' shown in lower case.
                If LookThrough(i).STYLE <> "" Then .Cells("free2").Value = "in prevalenza '" & LCase(LookThrough(i).STYLE) & " style'"
                ' On this row free2 holds the style note, while on level-5 rows it holds the
                ' detail percentage. The two uses never share a row.
                .Cells("free2").TextAlign = iGContentAlignment.MiddleLeft

            End With

            ' Region, sector and size breakdowns are built only for funds with a positive equity
            ' weight.
            If LookThrough(i).CLASS_ALLOCATION.EquityWgh > 0 Then

                '----------- AREE GEOGRAFICHE -------------
                riga = GridLookThrough.Rows.Add
                ' Section headers at level 4 have a tree button so their level-5 detail rows can
                ' be opened separately.
                With riga
                    ' Level 4 makes this header a child of the equity row just added, and its
                    ' level-5 region rows follow directly below it.
                    .Level = 4
                    .Expanded = False
                    .VisibleParentExpanded = False
                    .TreeButton = iGTreeButtonState.Visible
                    .CellStyle.BackColor = Drawing.Color.WhiteSmoke
                    .Cells("name").ForeColor = Drawing.Color.DarkOliveGreen
                    ' Section headers and detail rows merge three name columns, one more than the
                    ' level-3 class rows, so their longer labels fit.
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Aree geografiche"
                    .Cells("name").ContentIndent = IndentS
                    ' The header uses an italic copy of the grid's own font, so it follows any
                    ' font set on GridLookThrough.
                    .Cells("name").Font = New Drawing.Font(GridLookThrough.Font, FontStyle.Italic)
                End With

                ' A detail row is added only for a positive weight, so a region with zero or
                ' negative weight is simply absent from the tree.
                If LookThrough(i).GEO_ALLOCATION.USA_WGH > 0 Then
                    ' Any new detail row must repeat this pattern, Level 5 and
                    ' VisibleParentExpanded False included. Otherwise it lands under the wrong
                    ' header or shows while its section is collapsed.
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Stati Uniti"

                        ' Detail percentages go into free2, one column to the right of the class
                        ' weights in free1, so the two tree levels read as separate columns. For
                        ' example, a USA_WGH of 0.42 shows as 42.0%.
                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.USA_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' Regions are listed in a fixed order that starts with USA and the euro area. The
                ' region chart further down adds its slices in a different order and uses some
                ' different labels.
                If LookThrough(i).GEO_ALLOCATION.EUROZONA_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Area Euro"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.EUROZONA_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' This row reads the fund's own weight field, while the region chart reads the
                ' aggregate's matching _AMT field. The tree therefore shows per-fund fractions,
                ' and the chart shows portfolio shares.
                If LookThrough(i).GEO_ALLOCATION.EU_ExEUR_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Europa ex-Euro"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.EU_ExEUR_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' EU_EM_WGH is labelled "Europa emergente" both here and in the region chart.
                If LookThrough(i).GEO_ALLOCATION.EU_EM_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Europa emergente"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.EU_EM_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' UK_WGH appears here as "Regno Unito" and in the region chart as "UK".
                If LookThrough(i).GEO_ALLOCATION.UK_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Regno Unito"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.UK_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' Each region test is independent, so any mix of regions can appear. A fund with
                ' positive equity but all region weights at zero shows the "Aree geografiche"
                ' header with no rows under it.
                If LookThrough(i).GEO_ALLOCATION.AFRICA_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Africa"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.AFRICA_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' ASIA_DM_WGH and ASIA_EM_WGH are shown as two separate rows; nothing here adds
                ' them into a single Asia figure.
                If LookThrough(i).GEO_ALLOCATION.ASIA_DM_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Asia sviluppata"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.ASIA_DM_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                If LookThrough(i).GEO_ALLOCATION.ASIA_EM_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Asia emergente"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.ASIA_EM_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' AUSTRALASIA_WGH has its own row, separate from both Asia rows above.
                If LookThrough(i).GEO_ALLOCATION.AUSTRALASIA_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Australasia"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.AUSTRALASIA_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' CANADA_WGH is kept apart from USA_WGH, with its own row here and its own slice
                ' in the region chart.
                If LookThrough(i).GEO_ALLOCATION.CANADA_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Canada"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.CANADA_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' JAPAN_WGH is shown as "Giappone" both here and in the region chart.
                If LookThrough(i).GEO_ALLOCATION.JAPAN_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Giappone"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.JAPAN_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' LATAM_WGH is shown as "America latina", the same label the region chart uses.
                If LookThrough(i).GEO_ALLOCATION.LATAM_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "America latina"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.LATAM_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' MIDDLE_EAST_WGH is the last region row. The sector header added next closes the
                ' region section.
                If LookThrough(i).GEO_ALLOCATION.MIDDLE_EAST_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Medio oriente"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).GEO_ALLOCATION.MIDDLE_EAST_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                '----------- Settori industriali -------------

                riga = GridLookThrough.Rows.Add
                With riga
                    ' Level 4 again, so this header is a sibling of "Aree geografiche" under the
                    ' equity row. The region rows above stop collecting under their header at this
                    ' point.
                    .Level = 4
                    .Expanded = False
                    .VisibleParentExpanded = False
                    .TreeButton = iGTreeButtonState.Visible
                    .CellStyle.BackColor = Drawing.Color.WhiteSmoke
                    .Cells("name").ForeColor = Drawing.Color.DarkOliveGreen
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Settori industriali"
                    .Cells("name").ContentIndent = IndentS
                    .Cells("name").Font = New Drawing.Font(GridLookThrough.Font, FontStyle.Italic)
                End With

                ' Sector rows follow the same rule as regions: only a positive weight adds a row.
                ' The sector chart shows the same sectors in the same order but with shorter
                ' labels, such as "Ciclici" for this one.
                If LookThrough(i).SECTOR_ALLOCATION.CICLICI_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Ciclici/voluttuari"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.CICLICI_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' DIFENSIVI_WGH reads "Difensivi/consumi di base" here and "Difensivi" in the
                ' sector chart.
                If LookThrough(i).SECTOR_ALLOCATION.DIFENSIVI_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Difensivi/consumi di base"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.DIFENSIVI_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' ENERGIA_WGH is labelled "Settore energia" here and "Energia" in the sector
                ' chart.
                If LookThrough(i).SECTOR_ALLOCATION.ENERGIA_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Settore energia"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.ENERGIA_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' FINANZIARI_WGH appears as "Servizi finanziari" here and "Finanziari" in the
                ' sector chart.
                If LookThrough(i).SECTOR_ALLOCATION.FINANZIARI_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Servizi finanziari"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.FINANZIARI_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' IMMOBILIARI_WGH is "Immobiliari" here and "Immobiliare" in the sector chart.
                If LookThrough(i).SECTOR_ALLOCATION.IMMOBILIARI_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Immobiliari"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.IMMOBILIARI_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                If LookThrough(i).SECTOR_ALLOCATION.INDUSTRIALI_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Industriali"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.INDUSTRIALI_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' MATERIALI_DI_BASE_WGH is shown as "Materie prime", the same label the sector
                ' chart uses.
                If LookThrough(i).SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Materie prime"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' SANITA_WGH reads "Sanità e salute" here and just "Salute" in the sector chart.
                If LookThrough(i).SECTOR_ALLOCATION.SANITA_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Sanità e salute"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.SANITA_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' TECNOLOGICI_WGH is "Tecnologici" here and "Tecnologia" in the sector chart.
                If LookThrough(i).SECTOR_ALLOCATION.TECNOLOGICI_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Tecnologici"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.TECNOLOGICI_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' TELCOM_WGH is "Telecomunicazioni" here and "Telecom" in the sector chart.
                If LookThrough(i).SECTOR_ALLOCATION.TELCOM_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Telecomunicazioni"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.TELCOM_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' UTILITIES_WGH is the last sector row. The capitalisation header added next
                ' closes the sector section.
                If LookThrough(i).SECTOR_ALLOCATION.UTILITIES_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Utilities"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).SECTOR_ALLOCATION.UTILITIES_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                '----------- Capitalizzazione -------------
                riga = GridLookThrough.Rows.Add
                With riga
                    ' This is the third level-4 header under the equity row. Its level-5 rows are
                    ' the last ones inside the equity block.
                    .Level = 4
                    .Expanded = False
                    .VisibleParentExpanded = False
                    .TreeButton = iGTreeButtonState.Visible
                    .CellStyle.BackColor = Drawing.Color.WhiteSmoke
                    .Cells("name").ForeColor = Drawing.Color.DarkOliveGreen
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Composizione per capitalizzazione"
                    .Cells("name").ContentIndent = IndentS
                    .Cells("name").Font = New Drawing.Font(GridLookThrough.Font, FontStyle.Italic)
                End With

                ' Capitalisation weights appear only in this tree; none of the charts below reads
                ' MKT_CAP or any capitalisation amount.
                If LookThrough(i).MKT_CAP.MICRO_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Micro cap."

                        .Cells("free2").Value = FormatPercent(LookThrough(i).MKT_CAP.MICRO_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                If LookThrough(i).MKT_CAP.SMALL_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Small cap."

                        .Cells("free2").Value = FormatPercent(LookThrough(i).MKT_CAP.SMALL_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                If LookThrough(i).MKT_CAP.MEDIUM_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Medium cap."

                        .Cells("free2").Value = FormatPercent(LookThrough(i).MKT_CAP.MEDIUM_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' BIG_WGH is the field shown as "Large cap.". The size rows run from micro to
                ' giant in this fixed order.
                If LookThrough(i).MKT_CAP.BIG_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Large cap."

                        .Cells("free2").Value = FormatPercent(LookThrough(i).MKT_CAP.BIG_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' GIANT_WGH is the last row of the equity block. The bond row added next returns
                ' to level 3.
                If LookThrough(i).MKT_CAP.GIANT_WGH > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "Giant cap."

                        .Cells("free2").Value = FormatPercent(LookThrough(i).MKT_CAP.GIANT_WGH, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If
            End If

            '----------- BOND WEIGHT -------------
            riga = GridLookThrough.Rows.Add
            ' The bond row is always added, like the equity row, even when its weight is zero.
            With riga
                ' Level 3 again, so this bond row is a sibling of the equity row under the class
                ' header, and it closes the equity sections above.
                .Level = 3
                .Expanded = False
                .VisibleParentExpanded = False
                ' The tree button always has something to open here, because the info row added
                ' next is a level-4 child of this row for every fund.
                .TreeButton = iGTreeButtonState.Visible
                .CellStyle.BackColor = Drawing.Color.White
                .Cells("name").Value = "Componente obbligazionaria:"
                .Cells("name").SpanCols = 2
                .Cells("name").TextAlign = iGContentAlignment.MiddleRight

                ' BondWgh is formatted like the equity weight, as a fraction with one decimal, so
                ' 0.3 shows as 30.0%.
                .Cells("free1").Value = FormatPercent(LookThrough(i).CLASS_ALLOCATION.BondWgh, 1)
                .Cells("free1").TextAlign = iGContentAlignment.MiddleRight
            End With

            '----------- BOND WEIGHT INFO -------------
            riga = GridLookThrough.Rows.Add
            ' This info row is added even without a bond part. With no average rating, duration or
            ' coupon, R stays empty and the row is blank.
            With riga
                ' This info row has no tree button and no children. It sits at level 4 under the
                ' bond row, before any rating or maturity section.
                .Level = 4
                .Expanded = False
                .VisibleParentExpanded = False
                .CellStyle.BackColor = Drawing.Color.AliceBlue
                ' R is assembled from up to three parts in a fixed order: rating, then duration,
                ' then coupon.
                Dim R As String = ""

                ' In Visual Basic a Nothing string compares equal to the empty string, so a rating
                ' left as Nothing is skipped just like an empty one.
                If LookThrough(i).AVG_RTG <> "" Then
                    R = "Rating medio: " & LookThrough(i).AVG_RTG
                End If

                ' A duration of zero is treated as unknown and left out. Duration is shown with
                ' one decimal and coupon with two.
                If LookThrough(i).AVG_DUR <> 0 Then
                    ' The " | " separator is added only when something is already in R. A full row
                    ' reads like "Rating medio: A | Dur. stimata: 5.2 | Cedola media: 3.50%".
                    If R <> "" Then
                        ' FormatNumber with one decimal turns a duration of 5.24 into 5.2 before
                        ' it is appended.
                        R += " | Dur. stimata: " & FormatNumber(LookThrough(i).AVG_DUR, 1)
                    Else
                        R += "Dur. stimata: " & FormatNumber(LookThrough(i).AVG_DUR, 1)
                    End If
                End If

                ' A coupon of exactly zero is left out, like a zero duration. A fund that has only
                ' a rating therefore reads just "Rating medio: BBB".
                If LookThrough(i).AVG_CPN <> 0 Then
                    If R <> "" Then
                        ' The coupon is a fraction shown with two decimals, so 0.0412 becomes
                        ' 4.12%.
                        R += " | Cedola media: " & FormatPercent(LookThrough(i).AVG_CPN, 2)
                    Else
                        R += "Cedola media: " & FormatPercent(LookThrough(i).AVG_CPN, 2)
                    End If
                End If

                ' Four merged columns, the widest span in the tree, give the combined text room on
                ' one line.
                .Cells("name").SpanCols = 4
                .Cells("name").Font = New Drawing.Font(GridLookThrough.Font, FontStyle.Italic)
                .Cells("name").TextAlign = iGContentAlignment.MiddleRight

                .Cells("name").Value = R
            End With

            ' -------------------------------------
            If LookThrough(i).CLASS_ALLOCATION.BondWgh > 0 Then

                '----------- Ratings -------------
                riga = GridLookThrough.Rows.Add
                ' Rating and maturity sections are built only for funds with a positive bond
                ' weight.
                With riga
                    ' Level 4 places this header next to the info row under the bond row, and its
                    ' level-5 rating rows follow directly below it.
                    .Level = 4
                    .Expanded = False
                    .VisibleParentExpanded = False
                    .TreeButton = iGTreeButtonState.Visible
                    .CellStyle.BackColor = Drawing.Color.WhiteSmoke
                    .Cells("name").ForeColor = Drawing.Color.DarkOliveGreen
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Composizione per rating"
                    .Cells("name").ContentIndent = IndentS
                    .Cells("name").Font = New Drawing.Font(GridLookThrough.Font, FontStyle.Italic)
                End With

                ' Rating rows are added in descending order starting from AAA, each only for a
                ' positive weight, so a fund may show any subset of them.
                If LookThrough(i).RTG_ALLOCATION.AAA > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "AAA"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).RTG_ALLOCATION.AAA, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                If LookThrough(i).RTG_ALLOCATION.AA > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "AA"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).RTG_ALLOCATION.AA, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                If LookThrough(i).RTG_ALLOCATION.A > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "A"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).RTG_ALLOCATION.A, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                If LookThrough(i).RTG_ALLOCATION.BBB > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "BBB"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).RTG_ALLOCATION.BBB, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                If LookThrough(i).RTG_ALLOCATION.BB > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "BB"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).RTG_ALLOCATION.BB, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                If LookThrough(i).RTG_ALLOCATION.B > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "B"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).RTG_ALLOCATION.B, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' B_minus holds the share below B and is shown as "inferiore a B". The rating
                ' chart labels the same field "<B".
                If LookThrough(i).RTG_ALLOCATION.B_minus > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "inferiore a B"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).RTG_ALLOCATION.B_minus, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                ' NR is shown as "senza rating" here and "NR" in the rating chart. It is the last
                ' rating row before the maturity header.
                If LookThrough(i).RTG_ALLOCATION.NR > 0 Then
                    riga = GridLookThrough.Rows.Add
                    With riga
                        .Level = 5
                        .VisibleParentExpanded = False
                        .CellStyle.BackColor = Drawing.Color.White
                        .Cells("name").SpanCols = 3
                        .Cells("name").TextAlign = iGContentAlignment.TopRight
                        .Cells("name").Value = "senza rating"

                        .Cells("free2").Value = FormatPercent(LookThrough(i).RTG_ALLOCATION.NR, 1)
                        .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                        .Cells("free2").Style.ContentIndent = IndentR
                    End With
                End If

                '----------- Scadenze Obbligazionario -------------
                riga = GridLookThrough.Rows.Add
                With riga
                    ' This second level-4 header follows the rating rows, so it ends the rating
                    ' section and starts the maturity section.
                    .Level = 4
                    .Expanded = False
                    .VisibleParentExpanded = False
                    .TreeButton = iGTreeButtonState.Visible
                    .CellStyle.BackColor = Drawing.Color.WhiteSmoke
                    .Cells("name").ForeColor = Drawing.Color.DarkOliveGreen
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Composizione per scadenze"
                    .Cells("name").ContentIndent = IndentS
                    .Cells("name").Font = New Drawing.Font(GridLookThrough.Font, FontStyle.Italic)
                End With

                '-----------
                riga = GridLookThrough.Rows.Add
                ' Maturity rows are added without a positive-weight test, so every range appears
                ' for a fund with a bond part, even at 0%.
                With riga
                    ' The maturity section adds its rows without any test, so a fund with a
                    ' positive bond weight always shows exactly six maturity rows.
                    .Level = 5
                    .VisibleParentExpanded = False
                    .CellStyle.BackColor = Drawing.Color.White
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Da 1 a 5 anni:"

                    ' The 1-3 and 3-5 buckets are summed into one row. For example, 12% plus 8% is
                    ' shown as a single "Da 1 a 5 anni" value of 20%.
                    .Cells("free2").Value = FormatPercent(LookThrough(i).MATURITY_ALLOCATION.PCT_1_3 + LookThrough(i).MATURITY_ALLOCATION.PCT_3_5, 1)
                    .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                    .Cells("free2").Style.ContentIndent = IndentR
                End With

                riga = GridLookThrough.Rows.Add
                With riga
                    .Level = 5
                    .VisibleParentExpanded = False
                    .CellStyle.BackColor = Drawing.Color.White
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Da 5 a 10 anni:"

                    ' The 5-7 and 7-10 buckets are summed the same way into "Da 5 a 10 anni".
                    .Cells("free2").Value = FormatPercent(LookThrough(i).MATURITY_ALLOCATION.PCT_5_7 + LookThrough(i).MATURITY_ALLOCATION.PCT_7_10, 1)
                    .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                    .Cells("free2").Style.ContentIndent = IndentR
                End With

                '------------
                riga = GridLookThrough.Rows.Add
                With riga
                    .Level = 5
                    .VisibleParentExpanded = False
                    .CellStyle.BackColor = Drawing.Color.White
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Da 10 a 15 anni:"

                    ' From 10 years up, each row shows a single stored bucket with no summing.
                    .Cells("free2").Value = FormatPercent(LookThrough(i).MATURITY_ALLOCATION.PCT_10_15, 1)
                    .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                    .Cells("free2").Style.ContentIndent = IndentR
                End With

                '------------
                riga = GridLookThrough.Rows.Add
                With riga
                    .Level = 5
                    .VisibleParentExpanded = False
                    .CellStyle.BackColor = Drawing.Color.White
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Da 15 a 20 anni:"

                    .Cells("free2").Value = FormatPercent(LookThrough(i).MATURITY_ALLOCATION.PCT_15_20, 1)
                    .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                    .Cells("free2").Style.ContentIndent = IndentR
                End With

                '------------
                riga = GridLookThrough.Rows.Add
                With riga
                    .Level = 5
                    .VisibleParentExpanded = False
                    .CellStyle.BackColor = Drawing.Color.White
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Da 20 a 30 anni:"

                    .Cells("free2").Value = FormatPercent(LookThrough(i).MATURITY_ALLOCATION.PCT_20_30, 1)
                    .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                    .Cells("free2").Style.ContentIndent = IndentR
                End With

                '------------
                riga = GridLookThrough.Rows.Add
                With riga
                    .Level = 5
                    .VisibleParentExpanded = False
                    .CellStyle.BackColor = Drawing.Color.White
                    .Cells("name").SpanCols = 3
                    .Cells("name").TextAlign = iGContentAlignment.TopRight
                    .Cells("name").Value = "Oltre 30 anni:"

                    ' PCT_oltre30 is the last bucket. No maturity shorter than one year is read
                    ' here or in the maturity chart.
                    .Cells("free2").Value = FormatPercent(LookThrough(i).MATURITY_ALLOCATION.PCT_oltre30, 1)
                    .Cells("free2").TextAlign = iGContentAlignment.MiddleRight
                    .Cells("free2").Style.ContentIndent = IndentR
                End With
            End If


            ' Cash and other rows are always added, have no tree button and have no children.
            riga = GridLookThrough.Rows.Add
            With riga
                .Level = 3
                .Expanded = False
                .VisibleParentExpanded = False
                .CellStyle.BackColor = Drawing.Color.White
                .Cells("name").Value = "Liquidità:"
                .Cells("name").SpanCols = 2
                .Cells("name").TextAlign = iGContentAlignment.MiddleRight

                ' CashWgh is a fraction like the other class weights, so 0.05 shows as 5.0%.
                .Cells("free1").Value = FormatPercent(LookThrough(i).CLASS_ALLOCATION.CashWgh, 1)
                .Cells("free1").TextAlign = iGContentAlignment.MiddleRight
            End With

            ' "Altro" is the fourth and last class row. The class chart's "Altro" slice comes from
            ' the aggregate's OtherAmt, not from this per-fund weight.
            riga = GridLookThrough.Rows.Add
            With riga
                .Level = 3
                .Expanded = False
                .VisibleParentExpanded = False
                .CellStyle.BackColor = Drawing.Color.White
                .Cells("name").Value = "Altro:"
                .Cells("name").SpanCols = 2
                .Cells("name").TextAlign = iGContentAlignment.MiddleRight

                ' The four class weights are shown as stored; nothing here checks that equity,
                ' bond, cash and other add up to 100%.
                .Cells("free1").Value = FormatPercent(LookThrough(i).CLASS_ALLOCATION.OtherWgh, 1)
                .Cells("free1").TextAlign = iGContentAlignment.MiddleRight
            End With
        Next

        '-----------------------------------------------------------------------------------

        Analisi = FundsAggregation(LookThrough)
        ' The base currency label comes from this assignment, which replaces whatever the
        ' aggregation set.
        Analisi.AGGR_CRNCY = "EUR"

        ' M2M_tot and NA_Amt are the only two amounts behind the four value labels and the
        ' coverage line.
        Dim M2M_tot = Analisi.TOTAL_M2M
        ' The analysed value is the total minus the amount the aggregation could not classify. For
        ' example, 100,000 total with 15,000 not classified gives 85,000 analysed and "Copertura
        ' del 85%".
        Dim M2M_ana = M2M_tot - Analisi.CLASS_ALLOCATION_AMT.NA_Amt

        ' The label shows the EUR code forced above. The first loop also used EUR as the first
        ' argument of every cross-rate lookup.
        lblBaseCrncy.Text = Analisi.AGGR_CRNCY
        ' FormatNumber with 0 decimals rounds and groups digits, so 85000.4 shows as 85,000 with
        ' the current culture's separators.
        lblM2M_totale.Text = FormatNumber(M2M_tot, 0)
        lblM2M_analizzato.Text = FormatNumber(M2M_ana, 0)
        ' The excluded label shows NA_Amt, so before each figure is rounded, total always equals
        ' analysed plus excluded.
        lblM2M_escluso.Text = FormatNumber(Analisi.CLASS_ALLOCATION_AMT.NA_Amt, 0)
        ' The coverage is shown with no decimals.
        lblCopertura.Text = "Copertura del " & FormatPercent(M2M_ana / M2M_tot, 0)

        ' Analizzate
        With iGridAnalizzate
            ' Rows and columns are both cleared, so running the analysis again does not duplicate
            ' columns. The keys created here are the ones used when the rows are filled below.
            .Rows.Clear()
            .Cols.Clear()
            ' Solid light-grey lines of width 1, horizontal and vertical, are set on every run
            ' together with the columns.
            .GridLines.Horizontal.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            .GridLines.Horizontal.Width = 1
            .GridLines.Horizontal.Color = System.Drawing.Color.LightGray
            .GridLines.Vertical.Width = 1
            .GridLines.Vertical.Color = System.Drawing.Color.LightGray


            Dim colonna1 As iGCol = .Cols.Add
            ' The ISIN column is 85 wide and the name column 195, the same widths used for the
            ' excluded grid below.
            colonna1.Width = 85
            colonna1.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
            ' These keys match the column keys of iGridSicav, and the fill loop below addresses
            ' cells only through them.
            colonna1.Key = "FundIsin"

            Dim colonna2 As iGCol = .Cols.Add
            colonna2.Width = 195
            colonna2.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
            colonna2.Key = "FundName"
        End With

        ' Escluse
        With iGridEscluse
            ' The excluded-funds grid gets the same two keyed columns as the analysed one, so one
            ' fill routine shape serves both.
            .Rows.Clear()
            .Cols.Clear()
            .GridLines.Horizontal.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            .GridLines.Horizontal.Width = 1
            .GridLines.Horizontal.Color = System.Drawing.Color.LightGray
            .GridLines.Vertical.Width = 1
            .GridLines.Vertical.Color = System.Drawing.Color.LightGray


            ' This setup repeats the analysed grid's exactly. A key changed in only one of the two
            ' blocks breaks the Cells lookups for that grid in the fill loop.
            Dim colonna1 As iGCol = .Cols.Add
            colonna1.Width = 85
            colonna1.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
            colonna1.Key = "FundIsin"

            Dim colonna2 As iGCol = .Cols.Add
            colonna2.Width = 195
            colonna2.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
            colonna2.Key = "FundName"
        End With


        ' RIGHE NELLA GRIGLIA
        Dim riga_c2 As iGRow

        ' Each fund appears in exactly one of the two grids.
        For i As Integer = 0 To LookThrough.Length - 1

            ' This uses the same marker as the tree header. Every other fund, whatever the lookup
            ' returned, is listed as analysed.
            If LookThrough(i).GenericError = "No SicavOnline" Then
                ' Rows are appended in LookThrough order, so each list keeps the order of the
                ' input grid.
                riga_c2 = iGridEscluse.Rows.Add
                ' Only ISIN and name are copied into either list; quantities, prices and weights
                ' stay in LookThrough.
                riga_c2.Cells("FundIsin").Value = LookThrough(i).ISIN
                riga_c2.Cells("FundName").Value = LookThrough(i).NAME
            Else
                riga_c2 = iGridAnalizzate.Rows.Add
                riga_c2.Cells("FundIsin").Value = LookThrough(i).ISIN
                riga_c2.Cells("FundName").Value = LookThrough(i).NAME
            End If
        Next

        ' STATISTICHE DI PORTAFOGLIO ---------------
        txtAvgDuration.Text = FormatNumber(Analisi.AVG_DUR, 2)
        ' Averages are shown as returned by the aggregation. Duration has two decimals and the
        ' coupon-based yield has one.
        txtAvgRtg.Text = Analisi.AVG_RTG
        ' AVG_CPN is treated as a fraction here too, so 0.0275 shows as 2.8%.
        txtAvgYield.Text = FormatPercent(Analisi.AVG_CPN, 1)

        '----------------------------------------
        ' GRAFICI

        With ClassChart
            ' Each chart's series collection is cleared before its named series is added, so a new
            ' run starts from empty points and the name lookup on the next block finds that single
            ' series.
            .Series.Clear()
            ' The series name given here is the key used by the With block below. Renaming one
            ' without the other makes that lookup fail.
            .Series.Add("Classes")
        End With

        With ClassChart.Series("Classes")

            ' Class slices are divided by M2M_ana, not by M2M_tot, so they show shares of the
            ' analysed value only and leave the unclassified amount out. For example, equity of
            ' 51,000 over 85,000 analysed is labelled 60.0%. The test is <> 0 rather than > 0, so
            ' a negative amount still gets a slice.
            If Analisi.CLASS_ALLOCATION_AMT.EquityAmt <> 0 Then
                .Points.AddXY("Azioni", Analisi.CLASS_ALLOCATION_AMT.EquityAmt / M2M_ana)
            End If

            ' Each class gets a slice only when its amount is non-zero, so a portfolio with no
            ' bond amount has no "Obbligazioni" slice.
            If Analisi.CLASS_ALLOCATION_AMT.BondAmt <> 0 Then
                .Points.AddXY("Obbligazioni", Analisi.CLASS_ALLOCATION_AMT.BondAmt / M2M_ana)
            End If

            If Analisi.CLASS_ALLOCATION_AMT.CashAmt <> 0 Then
                .Points.AddXY("Liquidità", Analisi.CLASS_ALLOCATION_AMT.CashAmt / M2M_ana)
            End If

            If Analisi.CLASS_ALLOCATION_AMT.OtherAmt <> 0 Then
                .Points.AddXY("Altro", Analisi.CLASS_ALLOCATION_AMT.OtherAmt / M2M_ana)
            End If

            .ChartType = SeriesChartType.Doughnut
            ' Palette is set only on this chart; the other five keep whatever palette their
            ' controls already have.
            .Palette = ChartColorPalette.BrightPastel
            ' Only the class chart hides its legend entry.
            .IsVisibleInLegend = False
            ' ChartAreas(0) requires the chart control to already have at least one chart area,
            ' and the 3D settings apply to that first area.
            ClassChart.ChartAreas(0).Area3DStyle.Enable3D = True
            ClassChart.ChartAreas(0).Area3DStyle.LightStyle = LightStyle.Realistic
            .IsValueShownAsLabel = True
            ' "{0.0%}" multiplies the value by 100, so points must be fractions. For example, 0.6
            ' is labelled 60.0%.
            .LabelFormat = "{0.0%}"
        End With


        With GeoChart
            .Series.Clear()
            .Series.Add("Geo")
        End With

        ' Slices are added in alphabetical order of the field names, not in the tree's order. Some
        ' chart labels also differ from the tree's, such as "Eurozona" and "USA".
        With GeoChart.Series("Geo")
            ' Region shares are divided by TtlGeoEquityInfo rather than by the analysed value.
            ' Only regions with a positive amount get a slice.
            If Analisi.GEO_ALLOCATION_AMT.AFRICA_AMT > 0 Then
                ' For example, an AFRICA_AMT of 2,000 over a TtlGeoEquityInfo of 40,000 adds a
                ' point of 0.05, labelled 5.0%.
                .Points.AddXY("Africa", Analisi.GEO_ALLOCATION_AMT.AFRICA_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.ASIA_DM_AMT > 0 Then
                .Points.AddXY("Asia sviluppata", Analisi.GEO_ALLOCATION_AMT.ASIA_DM_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.ASIA_EM_AMT > 0 Then
                .Points.AddXY("Asia emergente", Analisi.GEO_ALLOCATION_AMT.ASIA_EM_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.AUSTRALASIA_AMT > 0 Then
                .Points.AddXY("Australasia", Analisi.GEO_ALLOCATION_AMT.AUSTRALASIA_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.CANADA_AMT > 0 Then
                .Points.AddXY("Canada", Analisi.GEO_ALLOCATION_AMT.CANADA_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.EUROZONA_AMT > 0 Then
                .Points.AddXY("Eurozona", Analisi.GEO_ALLOCATION_AMT.EUROZONA_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.EU_EM_AMT > 0 Then
                .Points.AddXY("Europa emergente", Analisi.GEO_ALLOCATION_AMT.EU_EM_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.EU_ExEUR_AMT > 0 Then
                .Points.AddXY("Europa ex-EUR", Analisi.GEO_ALLOCATION_AMT.EU_ExEUR_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.JAPAN_AMT > 0 Then
                .Points.AddXY("Giappone", Analisi.GEO_ALLOCATION_AMT.JAPAN_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.LATAM_AMT > 0 Then
                .Points.AddXY("America latina", Analisi.GEO_ALLOCATION_AMT.LATAM_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.MIDDLE_EAST_AMT > 0 Then
                .Points.AddXY("Medio oriente", Analisi.GEO_ALLOCATION_AMT.MIDDLE_EAST_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.UK_AMT > 0 Then
                .Points.AddXY("UK", Analisi.GEO_ALLOCATION_AMT.UK_AMT / Analisi.TtlGeoEquityInfo)
            End If
            If Analisi.GEO_ALLOCATION_AMT.USA_AMT > 0 Then
                .Points.AddXY("USA", Analisi.GEO_ALLOCATION_AMT.USA_AMT / Analisi.TtlGeoEquityInfo)
            End If

            ' This chart sets no palette and leaves its legend setting untouched, unlike the class
            ' chart.
            .ChartType = SeriesChartType.Doughnut
            GeoChart.ChartAreas(0).Area3DStyle.Enable3D = True
            GeoChart.ChartAreas(0).Area3DStyle.LightStyle = LightStyle.Realistic

            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
        End With

        With SectorChart
            .Series.Clear()
            .Series.Add("Sectors")
        End With

        With SectorChart.Series("Sectors")
            ' Sector shares are divided by TtlSectorEquityInfo, a different total from the region
            ' chart. Only sectors with a positive amount get a slice.
            If Analisi.SECTOR_ALLOCATION_AMT.CICLICI_AMT > 0 Then
                ' For example, a CICLICI_AMT of 9,000 over a TtlSectorEquityInfo of 36,000 gives
                ' 0.25, labelled 25.0%.
                .Points.AddXY("Ciclici", Analisi.SECTOR_ALLOCATION_AMT.CICLICI_AMT / Analisi.TtlSectorEquityInfo)
            End If
            If Analisi.SECTOR_ALLOCATION_AMT.DIFENSIVI_AMT > 0 Then
                .Points.AddXY("Difensivi", Analisi.SECTOR_ALLOCATION_AMT.DIFENSIVI_AMT / Analisi.TtlSectorEquityInfo)
            End If
            If Analisi.SECTOR_ALLOCATION_AMT.ENERGIA_AMT > 0 Then
                .Points.AddXY("Energia", Analisi.SECTOR_ALLOCATION_AMT.ENERGIA_AMT / Analisi.TtlSectorEquityInfo)
            End If
            If Analisi.SECTOR_ALLOCATION_AMT.FINANZIARI_AMT > 0 Then
                .Points.AddXY("Finanziari", Analisi.SECTOR_ALLOCATION_AMT.FINANZIARI_AMT / Analisi.TtlSectorEquityInfo)
            End If
            If Analisi.SECTOR_ALLOCATION_AMT.IMMOBILIARI_AMT > 0 Then
                .Points.AddXY("Immobiliare", Analisi.SECTOR_ALLOCATION_AMT.IMMOBILIARI_AMT / Analisi.TtlSectorEquityInfo)
            End If
            If Analisi.SECTOR_ALLOCATION_AMT.INDUSTRIALI_AMT > 0 Then
                .Points.AddXY("Industriali", Analisi.SECTOR_ALLOCATION_AMT.INDUSTRIALI_AMT / Analisi.TtlSectorEquityInfo)
            End If
            If Analisi.SECTOR_ALLOCATION_AMT.MATERIALI_DI_BASE_AMT > 0 Then
                .Points.AddXY("Materie prime", Analisi.SECTOR_ALLOCATION_AMT.MATERIALI_DI_BASE_AMT / Analisi.TtlSectorEquityInfo)
            End If
            If Analisi.SECTOR_ALLOCATION_AMT.SANITA_AMT > 0 Then
                .Points.AddXY("Salute", Analisi.SECTOR_ALLOCATION_AMT.SANITA_AMT / Analisi.TtlSectorEquityInfo)
            End If
            If Analisi.SECTOR_ALLOCATION_AMT.TECNOLOGICI_AMT > 0 Then
                .Points.AddXY("Tecnologia", Analisi.SECTOR_ALLOCATION_AMT.TECNOLOGICI_AMT / Analisi.TtlSectorEquityInfo)
            End If
            If Analisi.SECTOR_ALLOCATION_AMT.TELCOM_AMT > 0 Then
                .Points.AddXY("Telecom", Analisi.SECTOR_ALLOCATION_AMT.TELCOM_AMT / Analisi.TtlSectorEquityInfo)
            End If
            If Analisi.SECTOR_ALLOCATION_AMT.UTILITIES_AMT > 0 Then
                .Points.AddXY("Utilities", Analisi.SECTOR_ALLOCATION_AMT.UTILITIES_AMT / Analisi.TtlSectorEquityInfo)
            End If
            .ChartType = SeriesChartType.Doughnut
            SectorChart.ChartAreas(0).Area3DStyle.Enable3D = True
            SectorChart.ChartAreas(0).Area3DStyle.LightStyle = LightStyle.Realistic
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
        End With

        '-------------- STYLE CHART -------------------------
        With ChartStyle
            ' The style series is cleared and re-added on every run, even when the guard below
            ' leaves it empty. A run with no positive style amount therefore still removes the
            ' previous run's bars.
            .Series.Clear()
            .Series.Add("Stili")
        End With

        ' The style chart is filled only when at least one style amount is positive. Otherwise it
        ' stays with the empty series created above, and its 3D settings are not touched.
        If Analisi.STYLE_GROWTH_AMT > 0 Or Analisi.STYLE_VALUE_AMT > 0 Or Analisi.STYLE_BLEND_AMT > 0 Then
            ' The divisor is the sum of the three style amounts, so the bars show shares of the
            ' styled amount alone. For example, growth 30,000, blend 20,000 and value 10,000 give
            ' 50.0%, 33.3% and 16.7%.
            Dim STYLE_TOT_AMT = Analisi.STYLE_GROWTH_AMT + Analisi.STYLE_VALUE_AMT + Analisi.STYLE_BLEND_AMT

            With ChartStyle.Series("Stili")
                ' All three bars are always added once the chart is filled, including styles with
                ' a zero amount. Each bar is its amount over the sum of the three.
                .Points.AddXY("Growth", Analisi.STYLE_GROWTH_AMT / STYLE_TOT_AMT)
                ' The bars follow the AddXY order Growth, Blend, Value, which differs from the
                ' order in which the amounts are summed above.
                .Points.AddXY("Blend", Analisi.STYLE_BLEND_AMT / STYLE_TOT_AMT)
                .Points.AddXY("Value", Analisi.STYLE_VALUE_AMT / STYLE_TOT_AMT)
                ' This is a bar chart, unlike the others, which are all doughnuts.
                .ChartType = SeriesChartType.Bar
                .IsValueShownAsLabel = True
                .LabelFormat = "{0.0%}"
            End With

            ChartStyle.ChartAreas(0).Area3DStyle.Enable3D = True
            ChartStyle.ChartAreas(0).Area3DStyle.LightStyle = LightStyle.Realistic
        End If

        ' --------------------------------------------------------------

        With RatingChart
            .Series.Clear()
            .Series.Add("Ratings")
        End With

        With RatingChart.Series("Ratings")
            ' The rating chart reads RTG_ALLOCATION, not an _AMT structure, and divides it by
            ' TtlRtgBondInfo. Only ratings with a positive value are plotted.
            If Analisi.RTG_ALLOCATION.AAA > 0 Then
                ' For example, an AAA value of 12,000 over a TtlRtgBondInfo of 48,000 adds a point
                ' of 0.25, labelled 25.0%.
                .Points.AddXY("AAA", Analisi.RTG_ALLOCATION.AAA / Analisi.TtlRtgBondInfo)
            End If
            If Analisi.RTG_ALLOCATION.AA > 0 Then
                .Points.AddXY("AA", Analisi.RTG_ALLOCATION.AA / Analisi.TtlRtgBondInfo)
            End If
            If Analisi.RTG_ALLOCATION.A > 0 Then
                .Points.AddXY("A", Analisi.RTG_ALLOCATION.A / Analisi.TtlRtgBondInfo)
            End If
            If Analisi.RTG_ALLOCATION.BBB > 0 Then
                .Points.AddXY("BBB", Analisi.RTG_ALLOCATION.BBB / Analisi.TtlRtgBondInfo)
            End If
            If Analisi.RTG_ALLOCATION.BB > 0 Then
                .Points.AddXY("BB", Analisi.RTG_ALLOCATION.BB / Analisi.TtlRtgBondInfo)
            End If
            If Analisi.RTG_ALLOCATION.B > 0 Then
                .Points.AddXY("B", Analisi.RTG_ALLOCATION.B / Analisi.TtlRtgBondInfo)
            End If
            If Analisi.RTG_ALLOCATION.B_minus > 0 Then
                ' B_minus is labelled "<B" here and "inferiore a B" in the tree.
                .Points.AddXY("<B", Analisi.RTG_ALLOCATION.B_minus / Analisi.TtlRtgBondInfo)
            End If
            If Analisi.RTG_ALLOCATION.NR > 0 Then
                .Points.AddXY("NR", Analisi.RTG_ALLOCATION.NR / Analisi.TtlRtgBondInfo)
            End If

            .ChartType = SeriesChartType.Doughnut
            RatingChart.ChartAreas(0).Area3DStyle.Enable3D = True
            RatingChart.ChartAreas(0).Area3DStyle.LightStyle = LightStyle.Realistic
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"

        End With

        '----- VENCIMENTI-----------------------
        With MaturityChart
            .Series.Clear()
            .Series.Add("Scadenze")
        End With

        With MaturityChart.Series("Scadenze")
            ' The chart keeps all six finer maturity buckets, while the tree merges the first four
            ' into two ranges. Shares here are divided by TtlMaturityBondInfo.
            If Analisi.MATURITY_ALLOCATION_AMT.AMT_1_3 > 0 Then
                ' For example, an AMT_1_3 of 6,000 over a TtlMaturityBondInfo of 30,000 gives 0.2,
                ' labelled 20.0%. Unlike the tree's maturity rows, the chart adds a bucket only
                ' when its amount is positive.
                .Points.AddXY("1Y-3Y", Analisi.MATURITY_ALLOCATION_AMT.AMT_1_3 / Analisi.TtlMaturityBondInfo)
            End If

            If Analisi.MATURITY_ALLOCATION_AMT.AMT_3_5 > 0 Then
                .Points.AddXY("3Y-5Y", Analisi.MATURITY_ALLOCATION_AMT.AMT_3_5 / Analisi.TtlMaturityBondInfo)
            End If

            If Analisi.MATURITY_ALLOCATION_AMT.AMT_5_7 > 0 Then
                .Points.AddXY("5Y-7Y", Analisi.MATURITY_ALLOCATION_AMT.AMT_5_7 / Analisi.TtlMaturityBondInfo)
            End If

            If Analisi.MATURITY_ALLOCATION_AMT.AMT_7_10 > 0 Then
                .Points.AddXY("7Y-10Y", Analisi.MATURITY_ALLOCATION_AMT.AMT_7_10 / Analisi.TtlMaturityBondInfo)
            End If

            If Analisi.MATURITY_ALLOCATION_AMT.AMT_10_15 > 0 Then
                .Points.AddXY("10Y-15Y", Analisi.MATURITY_ALLOCATION_AMT.AMT_10_15 / Analisi.TtlMaturityBondInfo)
            End If

            If Analisi.MATURITY_ALLOCATION_AMT.AMT_15_20 > 0 Then
                .Points.AddXY("15Y-20Y", Analisi.MATURITY_ALLOCATION_AMT.AMT_15_20 / Analisi.TtlMaturityBondInfo)
            End If

            If Analisi.MATURITY_ALLOCATION_AMT.AMT_20_30 > 0 Then
                .Points.AddXY("20Y-30Y", Analisi.MATURITY_ALLOCATION_AMT.AMT_20_30 / Analisi.TtlMaturityBondInfo)
            End If

            If Analisi.MATURITY_ALLOCATION_AMT.AMT_oltre30 > 0 Then
                .Points.AddXY("oltre 30Y", Analisi.MATURITY_ALLOCATION_AMT.AMT_oltre30 / Analisi.TtlMaturityBondInfo)
            End If

            .ChartType = SeriesChartType.Doughnut
            MaturityChart.ChartAreas(0).Area3DStyle.Enable3D = True
            MaturityChart.ChartAreas(0).Area3DStyle.LightStyle = LightStyle.Realistic
            .IsValueShownAsLabel = True
            .LabelFormat = "{0.0%}"
        End With

        ' The button is restored here, and the report can be printed only once a full analysis has
        ' completed.
        btnAnalizza.Text = " ANALISI"
        ' Visible is restored only after every chart is built, so the button comes back together
        ' with the completed results.
        btnAnalizza.Visible = True
        btnPrintReport.Enabled = True

    End Sub


End Class
