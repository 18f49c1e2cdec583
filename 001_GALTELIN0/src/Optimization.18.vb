' Handles the PrintPage event of docToPrint and draws a one-page portfolio report straight onto
' the printer Graphics. The portfolio whose return and risk are shown in GridDetails is looked up
' with GetPortfolio. Its figures feed the key statistics and up to twelve allocation rows, printed
' next to the frontier and risk charts. Below them come a seven-profile suitability grid read from
' the ImgPxRy picture boxes, then contact details and disclaimer rows from the saved user
' settings. The frontier markers on EFChart are enlarged before the charts are painted and set to
' fixed sizes afterwards, so the printed chart and the form share that marker state.
Option Strict Off
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.OleDb


Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws everything in a single pass and never sets e.HasMorePages, so the report is always one
    ''' page. The vertical position advances by fixed pixel steps, so content that overflows the
    ''' page is clipped rather than moved to a second page.
    ''' </summary>
    Private Sub document_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles docToPrint.PrintPage

        ' Settings are read again on each page print, so marker sizes, contact details and
        ' disclaimer rows always reflect the latest saved values.
        Dim UsSettings As PublicStructures.UserSettings = GetSavedUserSettings()

        '*************************************************************
        'modifica aumenta la dimensione dei punti 
        '*************************************************************
        For Each point As DataVisualization.Charting.DataPoint In EFChart.Series("Frontiera").Points
            ' White markers are treated as the selected point and get the larger PointSelected
            ' size from the settings. Color equality compares the stored color identity as well as
            ' its ARGB value, so only a marker set to Color.White itself takes this branch.
            If point.MarkerColor = Color.White Then
                point.MarkerSize = UsSettings.PointSelected
            Else
                point.MarkerSize = UsSettings.PointGeneric
            End If
            ' Border width is reset to 1 for every point, so any thicker border from screen
            ' interaction does not carry into the print.
            point.MarkerBorderWidth = 1
        Next



        '*****************************************************************************************************
        ' recupera il portafoglio selezionato 
        Dim selRet, selRisk As Double
        Dim selPortfolio As PublicStructures.OptimalPortfolios
        ' With no rows in GridDetails, return and risk are zero and GetPortfolio is not called.
        ' The statistics and allocation below then read whatever selPortfolio holds without a
        ' lookup.
        If GridDetails.Rows.Count <= 0 Then
            selRet = 0.0
            selRisk = 0.0
        Else
            ' Column 1 of row 0 holds the return and row 1 holds the risk, both as text ending in
            ' "%". The sign is stripped and the rest converted with the current culture, so "7.3%"
            ' becomes 7.3 and is not divided by 100 before the lookup.
            selRet = CDbl(Replace(GridDetails.Item(1, 0).Value, "%", ""))
            selRisk = CDbl(Replace(GridDetails.Item(1, 1).Value, "%", ""))
            ' The selected portfolio is found from the two displayed numbers, so the report
            ' matches whatever the grid currently shows.
            selPortfolio = GetPortfolio(selRet, selRisk)
        End If

        '*****************************************************************************************************
        ' **********************************
        '       DEFINIZIONE VARIABILI 
        ' **********************************
        Dim Font16Bold As New System.Drawing.Font("Arial", 16, FontStyle.Bold)
        Dim Font12B As New System.Drawing.Font("Arial", 12, FontStyle.Regular)
        Dim Font10B As New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        Dim Font10N As New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        Dim Font10Un As New System.Drawing.Font("Arial", 10, FontStyle.Underline)
        Dim CFont10B = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        Dim PileFont8N = New System.Drawing.Font("Verdana", 8, FontStyle.Regular)
        Dim CIFont8N = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        ' The two icons mark a suitability cell as suitable or unsuitable on paper, standing in
        ' for the on-screen images compared further down.
        Dim SiIcon As Image = My.Resources.si16
        Dim RemoveIcon As Image = My.Resources.remove

        ' Page coordinates are in hundredths of an inch for the default print unit. The frontier
        ' chart fills a 500 by 313 box to the right of the key statistics, which run at x 42 from
        ' y 110 to about y 220.
        Dim RectCh As New Rectangle(275, 110, 500, 313)
        Dim RectRiskCh As New Rectangle(35, 310, 225, 123)
        '*****************************************************************************************************
        'Disegna il grafico sul report 
        '*****************************************************************************************************
        EFChart.Printing.PrintPaint(e.Graphics, RectCh)
        ' The risk contribution chart sits under the "Contribuzione alla volatilità" heading drawn
        ' at y 280, in a 225 by 123 box that ends around y 433, just above the allocation
        ' separator at 445.
        RiskChart.Printing.PrintPaint(e.Graphics, RectRiskCh)


        '*****************************************************************************************************
        'stampa in pagina i dati 
        e.Graphics.DrawString("Ottimizzazione di portafoglio prospettica", Font16Bold, Brushes.DarkBlue, 40, 60)
        ' Each statistic line sits 20 units below the previous one, starting at y 140.
        e.Graphics.DrawString("Statistiche chiave", Font12B, Brushes.DarkBlue, 42, 110)
        e.Graphics.DrawString("Report date: " & FormatDateTime(Today, DateFormat.ShortDate), Font10N, Brushes.Black, 42, 140)
        ' FormatPercent multiplies by 100 and keeps one decimal, so a Ret1y of 0.0825 prints as
        ' 8.3%.
        e.Graphics.DrawString("Rendimento atteso (1y): " & FormatPercent(selPortfolio.Ret1y, 1), Font10N, Brushes.Black, 42, 160)
        e.Graphics.DrawString("Volatilità attesa: " & FormatPercent(selPortfolio.Vol1y, 1), Font10N, Brushes.Black, 42, 180)
        ' Vol1y is checked first to avoid a division by zero, which prints "n/a" instead. For
        ' example, Ret1y 0.08 and Vol1y 0.16 give a ratio of 0.50 with two decimals.
        If selPortfolio.Vol1y <> 0 Then
            e.Graphics.DrawString("Rendimento/volatilità: " & FormatNumber(CDbl(selPortfolio.Ret1y / selPortfolio.Vol1y), 2), Font10N, Brushes.Black, 42, 200)
        Else
            e.Graphics.DrawString("Rendimento/volatilità: n/a", Font10N, Brushes.Black, 42, 200)
        End If
        ' The review date is today plus three months. DateAdd moves the day back to the last valid
        ' day when the target month is shorter.
        e.Graphics.DrawString("Da rivedere entro il: " & FormatDateTime(DateAdd(DateInterval.Month, 3, Today), DateFormat.ShortDate), Font10N, Brushes.Black, 42, 220)
        '*****************************************************************************************************
        e.Graphics.DrawString("Contribuzione alla volatilità", Font12B, Brushes.DarkBlue, 42, 280)
        '*****************************************************************************************************
        '*****************************************************************************************************
        ' report asset allocation
        '*****************************************************************************************************
        Dim x = 460, y = 445
        ' Despite its name, x holds the vertical position from here on. The initial y of 445
        ' places the separator line that opens the allocation section.
        e.Graphics.DrawLine(Pens.Gray, 42, y, 775, y)
        e.Graphics.DrawString("Asset Allocation", Font12B, Brushes.DarkBlue, 42, x)

        Dim HasTotalAlloc As Boolean = False
        Dim PesoPos, LevaPos, EspoPos As Integer
        ' Fixed horizontal starts of the Peso, Posizione and Esposizione columns. Row values are
        ' drawn 2 units to the right of each header.
        PesoPos = 280
        LevaPos = 360
        EspoPos = 550
        ' The header row sits 30 below the section title, at 490.
        x = x + 30
        y = y + 30
        e.Graphics.DrawString("Mercato", CFont10B, Brushes.DarkGray, 80, x)
        e.Graphics.DrawString("Peso", CFont10B, Brushes.DarkGray, PesoPos, x)
        e.Graphics.DrawString("Posizione", CFont10B, Brushes.DarkGray, LevaPos, x)
        e.Graphics.DrawString("Esposizione", CFont10B, Brushes.DarkGray, EspoPos, x)
        Dim PosString As String = ""
        ' A slot gets a row only when its weight is positive. Each printed row moves down 18, so
        ' rows pack together with no gap for skipped slots. With all twelve slots filled, the last
        ' row lands at 490 + 12 × 18 = 706.
        If selPortfolio.Wgh1 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code1), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh1, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            ' Sign 1 prints a green Long label and -1 a red Short label, both with the leverage
            ' factor. Any other sign leaves the Posizione cell empty, while the weight and
            ' exposure columns are still drawn.
            If selPortfolio.Sign1 = 1 Then
                PosString = "Long (" & selPortfolio.Lev1 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign1 = -1 Then
                PosString = "Short (" & selPortfolio.Lev1 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            ' Exposure is weight times leverage times sign. A weight of 0.25 with leverage 2 and
            ' sign -1 gives -0.5, shown as a negative 50.0%.
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh1 * selPortfolio.Lev1 * selPortfolio.Sign1, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If
        ' Slots 2 to 12 repeat the slot 1 layout in slot order. Rows therefore follow the slot
        ' numbering, not the size of the weights.
        If selPortfolio.Wgh2 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code2), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh2, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign2 = 1 Then
                PosString = "Long (" & selPortfolio.Lev2 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign2 = -1 Then
                PosString = "Short (" & selPortfolio.Lev2 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh2 * selPortfolio.Lev2 * selPortfolio.Sign2, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If
        If selPortfolio.Wgh3 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code3), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh3, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign3 = 1 Then
                PosString = "Long (" & selPortfolio.Lev3 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign3 = -1 Then
                PosString = "Short (" & selPortfolio.Lev3 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh3 * selPortfolio.Lev3 * selPortfolio.Sign3, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If
        If selPortfolio.Wgh4 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code4), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh4, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign4 = 1 Then
                PosString = "Long (" & selPortfolio.Lev4 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign4 = -1 Then
                PosString = "Short (" & selPortfolio.Lev4 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh4 * selPortfolio.Lev4 * selPortfolio.Sign4, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If
        If selPortfolio.Wgh5 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code5), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh5, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign5 = 1 Then
                PosString = "Long (" & selPortfolio.Lev5 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign5 = -1 Then
                PosString = "Short (" & selPortfolio.Lev5 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh5 * selPortfolio.Lev5 * selPortfolio.Sign5, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If
        If selPortfolio.Wgh6 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code6), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh6, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign6 = 1 Then
                PosString = "Long (" & selPortfolio.Lev6 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign6 = -1 Then
                PosString = "Short (" & selPortfolio.Lev6 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh6 * selPortfolio.Lev6 * selPortfolio.Sign6, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If
        If selPortfolio.Wgh7 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code7), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh7, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign7 = 1 Then
                PosString = "Long (" & selPortfolio.Lev7 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign7 = -1 Then
                PosString = "Short (" & selPortfolio.Lev7 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh7 * selPortfolio.Lev7 * selPortfolio.Sign7, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If

        ' PosString is overwritten in each slot before it is drawn, so no label text carries over
        ' from a previous slot.
        If selPortfolio.Wgh8 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code8), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh8, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign8 = 1 Then
                PosString = "Long (" & selPortfolio.Lev8 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign8 = -1 Then
                PosString = "Short (" & selPortfolio.Lev8 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh8 * selPortfolio.Lev8 * selPortfolio.Sign8, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If
        If selPortfolio.Wgh9 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code9), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh9, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign9 = 1 Then
                PosString = "Long (" & selPortfolio.Lev9 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign9 = -1 Then
                PosString = "Short (" & selPortfolio.Lev9 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh9 * selPortfolio.Lev9 * selPortfolio.Sign9, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If
        If selPortfolio.Wgh10 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code10), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh10, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign10 = 1 Then
                PosString = "Long (" & selPortfolio.Lev10 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign10 = -1 Then
                PosString = "Short (" & selPortfolio.Lev10 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh10 * selPortfolio.Lev10 * selPortfolio.Sign10, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If
        If selPortfolio.Wgh11 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code11), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh11, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign11 = 1 Then
                PosString = "Long (" & selPortfolio.Lev11 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign11 = -1 Then
                PosString = "Short (" & selPortfolio.Lev11 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh11 * selPortfolio.Lev11 * selPortfolio.Sign11, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If

        ' Slot 12 is the last one drawn. A portfolio with more positions than these twelve fields
        ' cannot show the extra ones in this report.
        If selPortfolio.Wgh12 > 0.0 Then
            x = x + 18
            y = y + 18
            e.Graphics.DrawString(GetMktName(selPortfolio.Code12), PileFont8N, Brushes.DarkBlue, 81, x)
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh12, 1), PileFont8N, Brushes.DarkBlue, PesoPos + 2, x)
            If selPortfolio.Sign12 = 1 Then
                PosString = "Long (" & selPortfolio.Lev12 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkGreen, LevaPos + 2, x)
            End If
            If selPortfolio.Sign12 = -1 Then
                PosString = "Short (" & selPortfolio.Lev12 & "x di leva)"
                e.Graphics.DrawString(PosString, PileFont8N, Brushes.DarkRed, LevaPos + 2, x)
            End If
            e.Graphics.DrawString(FormatPercent(selPortfolio.Wgh12 * selPortfolio.Lev12 * selPortfolio.Sign12, 1), PileFont8N, Brushes.DarkBlue, EspoPos + 2, x)
            HasTotalAlloc = True
        End If
        '*****************************************************************************************************
        ' analisi di adeguatezza
        '*****************************************************************************************************
        x = x + 30
        ' The suitability section starts 30 below the last allocation row, or 30 below the header
        ' row when no slot was printed.
        e.Graphics.DrawLine(Pens.Gray, 42, x, 775, x)
        x = x + 10
        e.Graphics.DrawString("Analisi di adeguatezza", Font12B, Brushes.DarkBlue, 42, x)
        ' Horizontal starts of the three suitability columns. Icons are placed 40 to the right of
        ' each start.
        Dim AstAllocPos, VarPos, VolPos As Integer
        AstAllocPos = 280
        VarPos = 420
        VolPos = 560
        '*****************************************************************************************************
        ' inserimento immagine profilo 1    
        Dim Coord1 As New Point(1, 1)
        ' R1 is a 16 by 16 box that is moved to each cell, so every icon is drawn at its own pixel
        ' size and clipped to that square.
        Dim R1 As New Rectangle(1, 1, 16, 16)
        '*****************************************************************************************************
        x = x + 30
        ' Column headers sit 30 below the section title. The R2 icons fall under the header at
        ' VarPos and the R3 icons under the header at VolPos.
        e.Graphics.DrawString("Tolleranza al rischio", CFont10B, Brushes.DarkGray, 80, x)
        e.Graphics.DrawString("Ast. Allocation", CFont10B, Brushes.DarkGray, AstAllocPos, x)
        e.Graphics.DrawString("Portfolio Vol.", CFont10B, Brushes.DarkGray, VarPos, x)
        e.Graphics.DrawString("Portfolio VAR", CFont10B, Brushes.DarkGray, VolPos, x)
        ' **********************************************************************************************
        'P1
        x = x + 25
        e.Graphics.DrawString("P1 - Very low risk tolerance", PileFont8N, Brushes.Black, 80, x)
        ' Coord1 is a structure, so R1.Location must be set again after each change for the new
        ' position to take effect. Y is set once per profile row and shared by its three cells.
        Coord1.X = AstAllocPos + 40 : Coord1.Y = x : R1.Location = Coord1
        ' The picture box image is compared by reference against the three shared images, so only
        ' the exact instances assigned on the form match. Any other image, or none, leaves the
        ' cell blank.
        If ImgP1R1.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP1R1.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP1R1.Image Is InactiveImg Then
                    ' For an inactive profile, the word "disabled" is drawn 15 units left of where
                    ' the icon would go, in place of an icon.
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, AstAllocPos + 25, x)
                End If
            End If

        End If
        ' Only X changes between the three cells of a row. The previously set Y keeps all three on
        ' the same line.
        Coord1.X = VarPos + 40 : R1.Location = Coord1
        ' ImgP1R1, ImgP1R2 and ImgP1R3 feed the asset allocation, volatility and VAR columns in
        ' that order. The same pattern holds for P2 to P7.
        If ImgP1R2.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP1R2.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP1R2.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VarPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VolPos + 40 : R1.Location = Coord1
        If ImgP1R3.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP1R3.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP1R3.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VolPos + 25, x)
                End If
            End If
        End If
        ' **********************************************************************************************
        'P2
        x = x + 20
        e.Graphics.DrawString("P2 - Low risk tolerance", PileFont8N, Brushes.Black, 80, x)
        ' Each further profile row sits 20 below the previous one, so P1 to P7 span 120 units
        ' below the P1 line.
        Coord1.X = AstAllocPos + 40 : Coord1.Y = x : R1.Location = Coord1
        If ImgP2R1.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP2R1.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP2R1.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, AstAllocPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VarPos + 40 : R1.Location = Coord1
        If ImgP2R2.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP2R2.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP2R2.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VarPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VolPos + 40 : R1.Location = Coord1
        If ImgP2R3.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP2R3.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP2R3.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VolPos + 25, x)
                End If
            End If
        End If
        ' **********************************************************************************************
        'P3
        x = x + 20
        e.Graphics.DrawString("P3 - Low to medium risk tolerance", PileFont8N, Brushes.Black, 80, x)
        Coord1.X = AstAllocPos + 40 : Coord1.Y = x : R1.Location = Coord1
        If ImgP3R1.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP3R1.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP3R1.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, AstAllocPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VarPos + 40 : R1.Location = Coord1
        If ImgP3R2.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP3R2.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP3R2.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VarPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VolPos + 40 : R1.Location = Coord1
        If ImgP3R3.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP3R3.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP3R3.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VolPos + 25, x)
                End If
            End If
        End If
        ' **********************************************************************************************
        'P4
        x = x + 20
        e.Graphics.DrawString("P4 - Medium risk tolerance", PileFont8N, Brushes.Black, 80, x)
        Coord1.X = AstAllocPos + 40 : Coord1.Y = x : R1.Location = Coord1
        If ImgP4R1.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP4R1.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP4R1.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, AstAllocPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VarPos + 40 : R1.Location = Coord1
        If ImgP4R2.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP4R2.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP4R2.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VarPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VolPos + 40 : R1.Location = Coord1
        If ImgP4R3.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP4R3.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP4R3.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VolPos + 25, x)
                End If
            End If
        End If
        ' **********************************************************************************************
        'P5
        x = x + 20
        e.Graphics.DrawString("P5 - Medium to high risk tolerance", PileFont8N, Brushes.Black, 80, x)
        Coord1.X = AstAllocPos + 40 : Coord1.Y = x : R1.Location = Coord1
        If ImgP5R1.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP5R1.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP5R1.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, AstAllocPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VarPos + 40 : R1.Location = Coord1
        If ImgP5R2.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP5R2.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP5R2.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VarPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VolPos + 40 : R1.Location = Coord1
        If ImgP5R3.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP5R3.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP5R3.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VolPos + 25, x)
                End If
            End If
        End If
        ' **********************************************************************************************
        'P6
        x = x + 20
        e.Graphics.DrawString("P6 - High risk tolerance", PileFont8N, Brushes.Black, 80, x)
        Coord1.X = AstAllocPos + 40 : Coord1.Y = x : R1.Location = Coord1
        If ImgP6R1.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP6R1.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP6R1.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, AstAllocPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VarPos + 40 : R1.Location = Coord1
        If ImgP6R2.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP6R2.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP6R2.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VarPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VolPos + 40 : R1.Location = Coord1
        If ImgP6R3.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP6R3.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP6R3.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VolPos + 25, x)
                End If
            End If
        End If
        ' **********************************************************************************************
        'P7
        x = x + 20
        ' P7 is the last profile row. The contact section measures its offset from here.
        e.Graphics.DrawString("P7 - Very high risk tolerance", PileFont8N, Brushes.Black, 80, x)
        Coord1.X = AstAllocPos + 40 : Coord1.Y = x : R1.Location = Coord1
        If ImgP7R1.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP7R1.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP7R1.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, AstAllocPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VarPos + 40 : R1.Location = Coord1
        If ImgP7R2.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP7R2.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP7R2.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VarPos + 25, x)
                End If
            End If
        End If
        Coord1.X = VolPos + 40 : R1.Location = Coord1
        If ImgP7R3.Image Is SuitableImg Then
            e.Graphics.DrawImageUnscaledAndClipped(SiIcon, R1)
        Else
            If ImgP7R3.Image Is UnsuitableImg Then
                e.Graphics.DrawImageUnscaledAndClipped(RemoveIcon, R1)
            Else
                If ImgP7R3.Image Is InactiveImg Then
                    e.Graphics.DrawString("disabled", PileFont8N, Brushes.Black, VolPos + 25, x)
                End If
            End If
        End If
        '****************************************************************
        ' contact info
        '****************************************************************
        x = x + 30
        ' The contact section starts 30 below the P7 row, with its title 10 below the separator.
        e.Graphics.DrawLine(Pens.Gray, 42, x, 775, x)
        x = x + 10
        e.Graphics.DrawString("Contact Info", Font12B, Brushes.DarkBlue, 42, x)
        ' Lab1 and Lab2 are used only for the disclaimer rows further down.
        Dim Lab1, Lab2, userRole, userName, userPhone, userEmail, userCompany As String
        Dim Label1Pos, Label2Pos As Integer
        Label1Pos = 80
        Label2Pos = 280
        ' Contact values come straight from the saved settings. Empty values draw nothing, but
        ' their lines still take up space.
        userRole = UsSettings.UserRole
        userName = UsSettings.UserName
        userPhone = UsSettings.UserPhone
        userEmail = UsSettings.UserEmail
        userCompany = UsSettings.UserCompany

        x = x + 30
        ' The user's role text serves as the first label and gets a colon appended, so the label
        ' wording changes with the setting. The lines below it each move down 20.
        e.Graphics.DrawString(userRole & ":", Font10B, Brushes.Gray, Label1Pos, x)
        e.Graphics.DrawString(userName, Font10B, Brushes.Black, Label2Pos, x)
        x = x + 20
        e.Graphics.DrawString("e-mail:", Font10B, Brushes.Gray, Label1Pos, x)
        e.Graphics.DrawString(userEmail, Font10B, Brushes.Black, Label2Pos, x)
        x = x + 20
        e.Graphics.DrawString("phone number:", Font10B, Brushes.Gray, Label1Pos, x)
        e.Graphics.DrawString(userPhone, Font10B, Brushes.Black, Label2Pos, x)
        x = x + 20
        e.Graphics.DrawString("Company:", Font10B, Brushes.Gray, Label1Pos, x)
        e.Graphics.DrawString(userCompany, Font10B, Brushes.Black, Label2Pos, x)

        '*****************************************************************************************************
        '*****************************************************************************************************

        y = Max(1060, x + 20)
        ' The disclaimer starts at 1060, or one row below the Company line when the sections
        ' above reach further down. With twelve allocation rows, the Company line above lands at 1051.
        e.Graphics.DrawString("Disclaimer", Font10B, Brushes.DarkGray, 42, y)
        ' Up to six disclaimer rows come from the settings in order, Row1 to Row6.
        Lab1 = UsSettings.Row1
        Lab2 = UsSettings.Row2
        Dim Lab3 As String
        Dim Lab4 As String
        Dim Lab5 As String
        Dim Lab6 As String
        Lab3 = UsSettings.Row3
        Lab4 = UsSettings.Row4
        Lab5 = UsSettings.Row5
        Lab6 = UsSettings.Row6
        ' The first printed row sits 20 below the "Disclaimer" heading and each following one 13
        ' below the previous. Empty rows are skipped without leaving a gap.
        If Lab1 <> "" Then
            y = y + 20
            e.Graphics.DrawString(Lab1, CIFont8N, Brushes.Black, 42, y)
        End If
        ' When Row1 is empty, Row2 becomes the first printed line but is placed only 13 below the
        ' heading, because the 20-unit step belongs to Row1 alone.
        If Lab2 <> "" Then
            y = y + 13
            e.Graphics.DrawString(Lab2, CIFont8N, Brushes.Black, 42, y)
        End If
        If Lab3 <> "" Then
            y = y + 13
            e.Graphics.DrawString(Lab3, CIFont8N, Brushes.Black, 42, y)
        End If
        If Lab4 <> "" Then
            y = y + 13
            e.Graphics.DrawString(Lab4, CIFont8N, Brushes.Black, 42, y)
        End If
        If Lab5 <> "" Then
            y = y + 13
            e.Graphics.DrawString(Lab5, CIFont8N, Brushes.Black, 42, y)
        End If
        If Lab6 <> "" Then
            y = y + 13
            e.Graphics.DrawString(Lab6, CIFont8N, Brushes.Black, 42, y)
        End If
        ' After the page is drawn, markers are set to fixed sizes: 12 for the white selected point
        ' and 7 for the others. The sizes taken from the settings therefore apply only while the
        ' charts are painted for printing.
        For Each point As DataVisualization.Charting.DataPoint In EFChart.Series("Frontiera").Points
            If point.MarkerColor = Color.White Then
                point.MarkerSize = 12
            Else
                point.MarkerSize = 5 + 2
            End If
            point.MarkerBorderWidth = 1
        Next
        ' The fonts and icon images created at the start of this handler are released here, once
        ' all drawing calls on e.Graphics are done.
        Font16Bold.Dispose()
        Font12B.Dispose()
        Font10B.Dispose()
        Font10N.Dispose()
        Font10Un.Dispose()
        CFont10B.Dispose()
        PileFont8N.Dispose()
        CIFont8N.Dispose()
        SiIcon.Dispose()
        RemoveIcon.Dispose()

    End Sub


End Class
