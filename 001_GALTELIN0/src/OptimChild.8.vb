' Renders a multi-page asset allocation report, one printed page per PrintPage call, by drawing
' text, rules, icons and the form's chart controls onto the printer Graphics. Each call rebuilds
' the allocation from the two trees, scores it with PortfolioFunctions.Suitability and reads the
' saved user settings, so every page reflects the form's state at the moment that page is drawn.
' Three Static counters carry the position between calls: iPage selects the section (cover,
' composition table, charts, risk and return, quantitative basis, appropriateness), imgpp counts
' the table pages already printed, and TotPage is how many table pages are needed. The tail of the
' handler advances those counters, sets e.HasMorePages and resets all three once the last section
' is printed, so the next job starts again from the cover.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Imports EvteRio.Windows.iGridLib
Imports System.Globalization.CultureInfo
Imports System.Drawing.Printing

Partial Public Class OptimChild
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised by docToPrint for each page; every call draws only the one section matching iPage,
    ''' because iPage is read by the If blocks and changed only after all of them, then decides
    ''' through e.HasMorePages whether the framework calls again.
    ''' </summary>
    Private Sub document_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles docToPrint.PrintPage

        ' get stuff to print
        Dim MyAA As PublicStructures.AssetAllocation() = GetAAfromBothTrees()
        ' PtfTest supplies the summary ratios, the TestedPortfolio rows and the P1–P7 suitability
        ' flags used by later pages; it is computed from the current currency box text and the
        ' selected reference return.
        Dim PtfTest = PortfolioFunctions.Suitability(MyAA, cb_Crncy.Text, "test allocation", Me.GetSelectedRefReturn())

        Dim MyMemberUserSettings As PublicStructures.UserSettings
        ' The saved settings feed the author block on the cover and the marker sizes applied to
        ' ChartXY before it is printed.
        MyMemberUserSettings = DataBaseFunctions.GetSavedUserSettings()

        ' font info for printing purposes
        Dim MyFontTitle0 As New Font("Century Gothic", 28, FontStyle.Regular)
        ' Every font, pen and StringFormat is created anew on each call and disposed at the end of
        ' the handler, so none of them outlives the page that used it.
        Dim MyFontTitle1 As New Font("Century Gothic", 20, FontStyle.Regular)
        Dim MyFontHead As New Font("Century Gothic", 16, FontStyle.Regular)
        Dim MyFont As New Font("Tahoma", 10, FontStyle.Regular)
        Dim MyFontUnderLine As New Font("Tahoma", 10, FontStyle.Underline)
        Dim MyFont2 As New Font("Tahoma", 10, FontStyle.Regular)
        Dim MyFontFooter As New Font("Arial", 8, FontStyle.Regular)
        Dim MyFontIntro As New Font("Century Gothic", 12, FontStyle.Regular)
        Dim MyFontTbl As New Font("Tahoma", 8, FontStyle.Regular)

        ' graph pen
        Dim MyPen As New Pen(Brushes.DarkBlue)
        ' MyPen draws the thin dark blue horizontal rules under each page title and table header.
        MyPen.Width = 1
        MyPen.DashStyle = Drawing2D.DashStyle.Solid
        Dim MyPenDashed As New Pen(Brushes.DarkBlue)
        MyPenDashed.Width = 1
        MyPenDashed.DashStyle = Drawing2D.DashStyle.Dot

        ' coordinates of the first text element in the page
        Dim yCoordinate0 As Integer = 1050
        ' With sf (Far alignment) the x passed to DrawString is the right edge of the text, which
        ' lines up the percentage columns; with sfc (Center) x is the center line, used for the
        ' cover introduction and the footer disclaimer.
        Dim sf As New StringFormat With {.Alignment = StringAlignment.Far}
        Dim sfc As New StringFormat With {.Alignment = StringAlignment.Center}

        ' rows per page
        Dim PagesNr As Integer = 20

        ' Static locals keep their values between PrintPage calls on this form. iPage is 0 for the
        ' cover, 1 while composition table pages are printed, 2 to 5 for the remaining sections,
        ' and reaches 6 on the last page.
        Static iPage As Integer = 0
        ' TotPage is the number of 20-row table pages, RoundUp of the allocation count divided by
        ' PagesNr; for instance 25 entries give 1.25 before RoundUp. A Static initializer runs
        ' only on the first call ever, hence the recomputation below.
        Static TotPage As Integer = CInt(PublicFunctions.RoundUp(MyAA.Length / PagesNr))
        ' imgpp counts table pages already drawn; it selects both the header variant and the row
        ' window of the next table page.
        Static imgpp As Integer = 0

        ' At the start of every job TotPage is computed again, because the end-of-job reset sets
        ' it to 0 and the Static initializer will not run a second time.
        If iPage = 0 Then TotPage = CInt(PublicFunctions.RoundUp(MyAA.Length / PagesNr))

        Dim yCo As Integer

        '####################################################
        '####################################################
        ' PAG 1 - COVER
        yCo = 180 : Dim xCo = 85
        'first print the gray area and stuff
        If iPage = 0 Then

            ' xCo = 85 is the left margin shared by every section; the top rule goes back to y 180
            ' and the gray panel starts just below it.
            yCo += 3
            e.Graphics.DrawLine(MyPen, xCo - 5, yCo - 3, 720, yCo - 3)

            ' table gray background
            Dim trn As Integer = 120
            Dim colorTransparent As Color = Color.FromArgb(trn, Color.LightGray)
            Dim bbc As SolidBrush = New SolidBrush(colorTransparent)
            ' The translucent panel (alpha 120 over light gray) is 270 wide; the cover image
            ' starts right after it at xCo + 270 = 355 and, being 340 wide, ends at 695, inside
            ' the rule that runs to 720.
            Dim rect2 As Rectangle = New Rectangle(xCo - 5, yCo, 270, 202)
            e.Graphics.FillRectangle(bbc, rect2)
            bbc.Dispose()

            ' cover image
            e.Graphics.DrawImage(ImgCover, xCo + 270, yCo + 8, 340, 190)

            ' The three title words are stacked 50 units apart in the 28 pt font, followed by
            ' today's date in the short date format of the system settings.
            yCo = yCo + 15
            e.Graphics.DrawString("Asset", MyFontTitle0, Brushes.DarkBlue, xCo + 10, yCo)
            yCo = yCo + 50
            e.Graphics.DrawString("Allocation", MyFontTitle0, Brushes.DarkBlue, xCo + 10, yCo)
            yCo = yCo + 50
            e.Graphics.DrawString("Report", MyFontTitle0, Brushes.DarkBlue, xCo + 10, yCo)
            yCo = yCo + 65
            e.Graphics.DrawString(FormatDateTime(Today, DateFormat.ShortDate), MyFont, Brushes.DarkBlue, xCo + 17, yCo)

            yCo = yCo + 25
            ' Closing rule of the cover band, drawn 25 units under the date.
            e.Graphics.DrawLine(MyPen, xCo - 5, yCo, 720, yCo)

            yCo = yCo + 60
            ' The author block prints the five saved user fields as stored, one per 18-unit line;
            ' an empty field simply leaves a blank line.
            e.Graphics.DrawString("Report redatto da", MyFont, Brushes.DarkBlue, xCo, yCo)
            yCo = yCo + 30
            e.Graphics.DrawString(MyMemberUserSettings.UserName, MyFont, Brushes.Black, xCo, yCo)
            yCo = yCo + 18
            e.Graphics.DrawString(MyMemberUserSettings.UserRole, MyFont, Brushes.Black, xCo, yCo)
            yCo = yCo + 18
            e.Graphics.DrawString(MyMemberUserSettings.UserCompany, MyFont, Brushes.Black, xCo, yCo)
            yCo = yCo + 18
            e.Graphics.DrawString(MyMemberUserSettings.UserEmail, MyFont, Brushes.Black, xCo, yCo)
            yCo = yCo + 18
            e.Graphics.DrawString(MyMemberUserSettings.UserPhone, MyFont, Brushes.Black, xCo, yCo)

            ' The 430-unit jump pushes the introduction toward the bottom of the page; each line
            ' is centered on xCo + 340 = 425 through sfc, 22 units apart.
            yCo = yCo + 430
            e.Graphics.DrawString("Questo report si basa sulla nozione che la maggior parte della volatilità di un", MyFontIntro, Brushes.DarkBlue, xCo + 340, yCo, sfc)
            yCo = yCo + 22
            e.Graphics.DrawString("portafoglio, nel lungo periodo, derivi dall'asset allocation più che dalla scelta", MyFontIntro, Brushes.DarkBlue, xCo + 340, yCo, sfc)
            yCo = yCo + 22
            e.Graphics.DrawString("dei singoli titoli. A partire dal suo profilo di rischio, abbiamo identificato", MyFontIntro, Brushes.DarkBlue, xCo + 340, yCo, sfc)
            yCo = yCo + 22
            e.Graphics.DrawString("l'asset allocation più adatta a conciliare rischio e rendimento attesi. Lo scopo", MyFontIntro, Brushes.DarkBlue, xCo + 340, yCo, sfc)
            yCo = yCo + 22
            e.Graphics.DrawString("è di fornirle una base solida per la costruzione del suo portafoglio di investimento.", MyFontIntro, Brushes.DarkBlue, xCo + 340, yCo, sfc)

        End If

        '####################################################
        '####################################################
        ' PAG 2 - Analisi allocation - sintesi
        ' esposizione effettiva

        If iPage = 1 Then
            ' Column anchors for the table: market at 85, weight at 305, position at 395, exposure
            ' at 575; the numeric columns are right-aligned a fixed offset past their anchor.
            Dim xcm = xCo
            Dim xcc = xcm + 220
            Dim xcg = xcc + 90
            Dim xce = xcg + 180

            ' The title band, key figures and the first table header appear only on the first
            ' table page (imgpp = 0); continuation pages draw their own shorter header in the Case
            ' > 0 branch.
            If Not imgpp > 0 Then
                yCo = 90 : Dim trn As Integer

                ' table gray background

                trn = 120
                Dim colorTransparent As Color = Color.FromArgb(trn, Color.LightGray)
                Dim bbc As SolidBrush = New SolidBrush(colorTransparent)
                Dim rect2 As Rectangle = New Rectangle(xCo - 5, yCo, 640, 45)
                e.Graphics.FillRectangle(bbc, rect2)
                bbc.Dispose()
                e.Graphics.DrawString("Asset allocation - sintesi", MyFontTitle1, Brushes.DarkBlue, xCo + 10, yCo + 5)

                yCo = yCo + 47
                e.Graphics.DrawLine(MyPen, xCo - 5, yCo, 720, yCo)

                yCo = yCo + 35
                e.Graphics.DrawString("Dati chiave", MyFontHead, Brushes.DarkBlue, xCo - 2, yCo)


                yCo = yCo + 40
                ' Key figures: each line is 20 units below the previous one, all computed from
                ' PtfTest on this call.
                e.Graphics.DrawString("Data del report: " & FormatDateTime(Today, DateFormat.ShortDate), MyFont, Brushes.Black, xCo, yCo)

                yCo = yCo + 20
                ' FormatPercent with one decimal turns a ratio such as 0.075 into 7.5% (separator
                ' from the system culture).
                e.Graphics.DrawString("Rendimento atteso (1y): " & FormatPercent(PtfTest.Ptf12mExpRet, 1), MyFont, Brushes.Black, xCo, yCo)

                yCo = yCo + 20
                e.Graphics.DrawString("Volatilità attesa: " & FormatPercent(PtfTest.Ptf12mExpVol, 1), MyFont, Brushes.Black, xCo, yCo)

                yCo = yCo + 20
                ' Return divided by volatility, shown with two decimals: 0.06 / 0.12 gives 0.50.
                e.Graphics.DrawString("Rendimento/volatilità: " & FormatNumber(PtfTest.Ptf12mExpRet / PtfTest.Ptf12mExpVol, 2), MyFont, Brushes.Black, xCo, yCo)

                yCo = yCo + 20
                ' Three-month VaR at 95%: the 12-month expected return is cut to a quarter (8%
                ' becomes 2%) and the 12-month volatility is converted from the 1y to the 3m
                ' horizon by SigmaBasedChangedIID before GetVar is evaluated.
                e.Graphics.DrawString("3 months 95% VAR: " & FormatPercent(PortfolioFunctions.GetVar(PtfTest.Ptf12mExpRet / 4, PortfolioFunctions.SigmaBasedChangedIID(PtfTest.Ptf12mExpVol, "1y", "3m"), 0.95, 1), 2), MyFont, Brushes.Black, xCo, yCo)

                yCo = yCo + 20
                ' Nine-month VaR at 99%: the return is scaled by 9/12 (8% becomes 6%) and the
                ' volatility is converted from 1y to 9m the same way.
                e.Graphics.DrawString("9 months 99% VAR: " & FormatPercent(PortfolioFunctions.GetVar(PtfTest.Ptf12mExpRet / 12 * 9, PortfolioFunctions.SigmaBasedChangedIID(PtfTest.Ptf12mExpVol, "1y", "9m"), 0.99, 1), 2), MyFont, Brushes.Black, xCo, yCo)

                yCo = yCo + 20
                ' Next review date is today plus three calendar months.
                e.Graphics.DrawString("Prossima revisione: " & FormatDateTime(DateAdd(DateInterval.Month, 3, Today), DateFormat.ShortDate), MyFont, Brushes.Black, xCo, yCo)

                yCo = yCo + 45
                e.Graphics.DrawString("Composizione ed esposizione effettiva", MyFontHead, Brushes.DarkBlue, xCo - 2, yCo)

                yCo = yCo + 45
                ' Underlined column headers at the four anchors; rows then start 25 units lower,
                ' because each row first adds 20 to yCo.
                e.Graphics.DrawString("MERCATO", MyFontUnderLine, Brushes.DarkBlue, xcm, yCo)
                e.Graphics.DrawString("PESO", MyFontUnderLine, Brushes.DarkBlue, xcc, yCo)
                e.Graphics.DrawString("POSIZIONE", MyFontUnderLine, Brushes.DarkBlue, xcg, yCo)
                e.Graphics.DrawString("ESPOSIZIONE", MyFontUnderLine, Brushes.DarkBlue, xce, yCo)

                yCo = yCo + 5

            End If

            ' imgpp picks the variant: 0 is the first table page under the key figures, any higher
            ' value is a continuation page listing the next window of rows.
            Select Case imgpp
                Case 0
                    ' The first page lists indexes 0 to min(19, upper bound), at most 20 rows; an
                    ' empty TestedPortfolio has upper bound -1, so the loop body never runs.
                    For jj = 0 To Math.Min(PagesNr - 1, PtfTest.TestedPortfolio.GetUpperBound(0))
                        Dim MyWhere As String
                        ' Only a sign of exactly 1 is labelled as long; every other value, 0
                        ' included, is labelled as short.
                        If PtfTest.TestedPortfolio(jj).WghSigns = 1 Then
                            MyWhere = "Al rialzo"
                        Else
                            MyWhere = "Al ribasso"
                        End If
                        ' Position text joins direction and leverage, for example "Al rialzo (2x
                        ' di leva)".
                        Dim ktr As String = MyWhere & " (" & PtfTest.TestedPortfolio(jj).Leverage & "x di leva)"

                        yCo = yCo + 20
                        Dim MytextParagraph As String = PtfTest.TestedPortfolio(jj).MktName
                        ' Names longer than 35 characters are cut to 35 and given "...", so a
                        ' 40-character name prints as 38 characters.
                        If Len(MytextParagraph) > 35 Then MytextParagraph = Mid(MytextParagraph, 1, 35) & "..."
                        e.Graphics.DrawString(MytextParagraph, MyFont2, Brushes.Black, xcm, yCo)

                        MytextParagraph = FormatPercent(PtfTest.TestedPortfolio(jj).WghValues, 2)
                        If Len(MytextParagraph) > 35 Then MytextParagraph = Mid(MytextParagraph, 1, 35) & "..."
                        ' Weight is right-aligned at xcc + 55 = 360 so that decimals line up.
                        e.Graphics.DrawString(MytextParagraph, MyFont2, Brushes.Black, xcc + 55, yCo, sf)

                        e.Graphics.DrawString(ktr, MyFont2, Brushes.Black, xcg, yCo)

                        ' Effective exposure is weight times leverage times sign: 10% weight, 2x
                        ' leverage, sign -1 prints as -20.00%, right-aligned at xce + 70 = 645.
                        MytextParagraph = FormatPercent(PtfTest.TestedPortfolio(jj).WghValues * PtfTest.TestedPortfolio(jj).Leverage * PtfTest.TestedPortfolio(jj).WghSigns, 2)
                        If Len(MytextParagraph) > 35 Then MytextParagraph = Mid(MytextParagraph, 1, 35) & "..."
                        e.Graphics.DrawString(MytextParagraph, MyFont2, Brushes.Black, xce + 70, yCo, sf)
                    Next
                ' Continuation pages restart at y 90 with a "continued" note and repeat the column
                ' headers.
                Case Is > 0
                    yCo = 90
                    e.Graphics.DrawString("... continua da pagina precedente", MyFont, Brushes.DarkBlue, xCo, yCo)

                    yCo = yCo + 45
                    e.Graphics.DrawString("MERCATO", MyFontUnderLine, Brushes.DarkBlue, xcm, yCo)
                    e.Graphics.DrawString("PESO", MyFontUnderLine, Brushes.DarkBlue, xcc, yCo)
                    e.Graphics.DrawString("POSIZIONE", MyFontUnderLine, Brushes.DarkBlue, xcg, yCo)
                    e.Graphics.DrawString("ESPOSIZIONE", MyFontUnderLine, Brushes.DarkBlue, xce, yCo)

                    yCo = yCo + 5

                    ' The window is imgpp × 20 to imgpp × 20 + 19, capped at the upper bound: with
                    ' imgpp = 1 and 27 entries (upper bound 26) it prints indexes 20 to 26.
                    For jj = imgpp * PagesNr To Math.Min(PagesNr - 1 + imgpp * PagesNr, PtfTest.TestedPortfolio.GetUpperBound(0))
                        Dim MyWhere As String
                        If PtfTest.TestedPortfolio(jj).WghSigns = 1 Then
                            MyWhere = "Al rialzo"
                        Else
                            MyWhere = "Al ribasso"
                        End If
                        Dim ktr As String = MyWhere & " (" & PtfTest.TestedPortfolio(jj).Leverage & "x di leva)"

                        yCo = yCo + 20
                        Dim MytextParagraph As String = PtfTest.TestedPortfolio(jj).MktName
                        If Len(MytextParagraph) > 35 Then MytextParagraph = Mid(MytextParagraph, 1, 35) & "..."
                        e.Graphics.DrawString(MytextParagraph, MyFont2, Brushes.Black, xcm, yCo)

                        MytextParagraph = FormatPercent(PtfTest.TestedPortfolio(jj).WghValues, 2)
                        If Len(MytextParagraph) > 35 Then MytextParagraph = Mid(MytextParagraph, 1, 35) & "..."
                        e.Graphics.DrawString(MytextParagraph, MyFont2, Brushes.Black, xcc + 55, yCo, sf)

                        e.Graphics.DrawString(ktr, MyFont2, Brushes.Black, xcg, yCo)

                        MytextParagraph = FormatPercent(PtfTest.TestedPortfolio(jj).WghValues * PtfTest.TestedPortfolio(jj).Leverage * PtfTest.TestedPortfolio(jj).WghSigns, 2)
                        If Len(MytextParagraph) > 35 Then MytextParagraph = Mid(MytextParagraph, 1, 35) & "..."
                        e.Graphics.DrawString(MytextParagraph, MyFont2, Brushes.Black, xce + 70, yCo, sf)

                    Next

            End Select

            Dim DisclaimerLine = "Rapporto previsionale basato su stime di andamento futuro di rendimenti, volatilità e correlazioni degli attivi finanziari. Queste previsioni"
            e.Graphics.DrawString(DisclaimerLine, MyFontTbl, Brushes.Black, xCo + 320, yCoordinate0, sfc)
            DisclaimerLine = "sono soggette a rischi e incertezze che potrebbero determinare risultati economici molto diversi da quanto qui anticipato. Sono stime, comunque,"
            e.Graphics.DrawString(DisclaimerLine, MyFontTbl, Brushes.Black, xCo + 320, yCoordinate0 + 14, sfc)
            DisclaimerLine = "si basano su ipotesi e dati disponibili presso fonti da noi ritenute affidabili."
            e.Graphics.DrawString(DisclaimerLine, MyFontTbl, Brushes.Black, xCo + 320, yCoordinate0 + 28, sfc)

            ' Incrementing imgpp after each table page moves the row window forward and, once it
            ' equals TotPage, lets the end of the handler advance iPage past the table.
            imgpp = imgpp + 1

        End If

        '####################################################
        '####################################################
        ' PAG 3 - Analisi allocation - esposizione per valuta

        If iPage = 2 Then
            ' Chart page: four sections, each with a near-white caption box on the left and a
            ' chart printed to its right.
            yCo = 90 : Dim trn As Integer

            ' table gray background

            trn = 120
            Dim colorTransparent As Color = Color.FromArgb(trn, Color.LightGray)
            Dim bbc As SolidBrush = New SolidBrush(colorTransparent)
            ' bbcWhite (RGB 244,244,244) fills the caption boxes; bbc fills the title band. Both
            ' are disposed at the end of this block.
            Dim bbcWhite As SolidBrush = New SolidBrush(Color.FromArgb(244, 244, 244))
            Dim rect2 As Rectangle = New Rectangle(xCo - 5, yCo, 640, 45)
            e.Graphics.FillRectangle(bbc, rect2)
            e.Graphics.DrawString("Analisi dell'asset allocation", MyFontTitle1, Brushes.DarkBlue, xCo + 10, yCo + 5)

            yCo = yCo + 47
            e.Graphics.DrawLine(MyPen, xCo - 5, yCo, 720, yCo)

            yCo = yCo + 25
            e.Graphics.DrawString("Analisi per valuta", MyFontHead, Brushes.DarkBlue, xCo - 2, yCo)

            yCo = yCo + 35
            Dim rtc As Rectangle = New Rectangle(xCo + 3, yCo, 230, 200)
            e.Graphics.FillRectangle(bbcWhite, rtc)

            Dim rect3 As Rectangle = New Rectangle(xCo + 240, yCo - 1, 320, 202)
            ' PrintPaint renders the form's chart control into rect3 on the printer Graphics, so
            ' the printout shows whatever series that chart holds when the page is drawn.
            CrncyChart.Printing.PrintPaint(e.Graphics, rect3)

            yCo = yCo + 15
            ' The reference currency is the text of cb_Crncy as displayed, the same value handed
            ' to Suitability.
            e.Graphics.DrawString("Valuta di riferimento: " & cb_Crncy.Text, MyFont, Brushes.DarkBlue, xCo + 10, yCo + 5)

            yCo = yCo + 25
            e.Graphics.DrawString("Grafico che mostra la composizione", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("del portafoglio in base alla reale", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("esposizione a diverse valute", MyFont, Brushes.Black, xCo + 10, yCo + 5)

            yCo = yCo + 130
            ' Each later section is placed by a fixed jump from the last caption line so that its
            ' box clears the 202-unit chart above.
            e.Graphics.DrawString("Analisi per asset classes", MyFontHead, Brushes.DarkBlue, xCo - 2, yCo)

            yCo = yCo + 35
            Dim rtc2 As Rectangle = New Rectangle(xCo + 3, yCo, 230, 190)
            e.Graphics.FillRectangle(bbcWhite, rtc2)

            Dim rect4 As Rectangle = New Rectangle(xCo + 240, yCo - 1, 320, 192)
            ' Asset class chart, drawn 320 × 192 like the geographic and market risk charts that
            ' follow.
            ClassChart.Printing.PrintPaint(e.Graphics, rect4)

            yCo = yCo + 15
            e.Graphics.DrawString("Grafico che mostra il peso di", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("ciascuna asset class nell'al-", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("locazione corrente in termini", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("di reale esposizione di mercato", MyFont, Brushes.Black, xCo + 10, yCo + 5)

            yCo = yCo + 125
            e.Graphics.DrawString("Analisi per esposizione geografica", MyFontHead, Brushes.DarkBlue, xCo - 2, yCo)

            yCo = yCo + 35
            Dim rtc3 As Rectangle = New Rectangle(xCo + 3, yCo, 230, 190)
            e.Graphics.FillRectangle(bbcWhite, rtc3)

            Dim rect5 As Rectangle = New Rectangle(xCo + 240, yCo - 1, 320, 192)
            GeoChart.Printing.PrintPaint(e.Graphics, rect5)

            yCo = yCo + 15
            e.Graphics.DrawString("Scomposizione per esposizione", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("alle diverse aree geografiche", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("dell'asset allocation corrente", MyFont, Brushes.Black, xCo + 10, yCo + 5)

            yCo = yCo + 145
            e.Graphics.DrawString("Scomposizione per rischi di mercato", MyFontHead, Brushes.DarkBlue, xCo - 2, yCo)

            yCo = yCo + 35
            Dim rtc4 As Rectangle = New Rectangle(xCo + 3, yCo, 230, 190)
            e.Graphics.FillRectangle(bbcWhite, rtc4)

            Dim rect6 As Rectangle = New Rectangle(xCo + 240, yCo - 1, 320, 192)
            MR_Chart.Printing.PrintPaint(e.Graphics, rect6)

            yCo = yCo + 15
            e.Graphics.DrawString("Ad ogni classe di attivi viene asso-", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("ciato uno dato livello di rischio.", MyFont, Brushes.Black, xCo + 10, yCo + 5)

            yCo = yCo + 25
            e.Graphics.DrawString("Il grafico che segue mostra la compo-", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("sizione per rischi di mercato dell'as-", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("set allocation corrente.", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            ' The brushes are released only after all four sections have been filled.
            bbc.Dispose()
            bbcWhite.Dispose()

        End If

        ' Risk and return page: VaR chart, volatility cone and risk/return scatter, each with a
        ' caption box 260 × 225 and a 330 × 210 chart offset 10 units down.
        If iPage = 3 Then
            yCo = 90 : Dim trn As Integer

            ' table gray background

            trn = 120
            Dim colorTransparent As Color = Color.FromArgb(trn, Color.LightGray)
            Dim bbc As SolidBrush = New SolidBrush(colorTransparent)
            Dim bbcWhite As SolidBrush = New SolidBrush(Color.FromArgb(244, 244, 244))
            Dim rect2 As Rectangle = New Rectangle(xCo - 5, yCo, 640, 45)
            e.Graphics.FillRectangle(bbc, rect2)
            e.Graphics.DrawString("Analisi di rischio e rendimento", MyFontTitle1, Brushes.DarkBlue, xCo + 10, yCo + 5)

            yCo = yCo + 47
            e.Graphics.DrawLine(MyPen, xCo - 5, yCo, 720, yCo)

            yCo = yCo + 35
            e.Graphics.DrawString("VaR (Value at Risk)", MyFontHead, Brushes.DarkBlue, xCo - 2, yCo)

            yCo = yCo + 35
            Dim rtc As Rectangle = New Rectangle(xCo + 3, yCo, 260, 225)
            e.Graphics.FillRectangle(bbcWhite, rtc)

            Dim rect3 As Rectangle = New Rectangle(xCo + 270, yCo + 10, 330, 210)
            ' VarChart is printed as currently displayed; the caption beside it is static text.
            VarChart.Printing.PrintPaint(e.Graphics, rect3)

            yCo = yCo + 15
            e.Graphics.DrawString("Il VAR è un'analisi di scenario avverso.", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("Stima la perdita massima che ci si può", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("attendere data una certa probabilità su", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("un dato orizzonte temporale.", MyFont, Brushes.Black, xCo + 10, yCo + 5)


            yCo = yCo + 25
            e.Graphics.DrawString("Esempio: un 2m VAR al 95% di confidenza", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("pari a -5% ci dice che abbiamo il 95% di", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("probabilità di non perdere più del 5% al", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("termine di un periodo di 2 mesi", MyFont, Brushes.Black, xCo + 10, yCo + 5)

            yCo = yCo + 100
            e.Graphics.DrawString("Cono di volatilità (Ibbotson)", MyFontHead, Brushes.DarkBlue, xCo - 2, yCo)

            yCo = yCo + 35
            Dim rtc2 As Rectangle = New Rectangle(xCo + 3, yCo, 260, 225)
            e.Graphics.FillRectangle(bbcWhite, rtc2)

            Dim rect4 As Rectangle = New Rectangle(xCo + 270, yCo + 10, 330, 210)
            ' ChartCone follows the same pattern; the caption describes its three lines by color.
            ChartCone.Printing.PrintPaint(e.Graphics, rect4)

            yCo = yCo + 15
            e.Graphics.DrawString("Questo grafico mostra 3 possibili", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("evoluzioni dell'asset allocation nel", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 25
            e.Graphics.DrawString("tempo.", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("La linea blu rappresenta la stima più", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 25
            e.Graphics.DrawString("probabile.'", MyFont, Brushes.Black, xCo + 10, yCo + 5)

            yCo = yCo + 18
            e.Graphics.DrawString("La verde è l'ipotesi più ottimistica.", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("Mentre la rossa è lo scenario peggiore.", MyFont, Brushes.Black, xCo + 10, yCo + 5)

            yCo = yCo + 100
            e.Graphics.DrawString("Analisi di rischio e rendimento", MyFontHead, Brushes.DarkBlue, xCo - 2, yCo)
            yCo = yCo + 35
            Dim rtc3 As Rectangle = New Rectangle(xCo + 3, yCo, 260, 225)
            e.Graphics.FillRectangle(bbcWhite, rtc3)

            ' Before ChartXY is printed, every point in every series is resized: points whose
            ' marker color is DarkGreen get the saved PointSelected size, all others PointGeneric,
            ' and every border is set to 1. These changes are made on the live chart and stay
            ' after printing.
            For jj = 0 To ChartXY.Series.Count - 1
                For Each pnt As DataPoint In ChartXY.Series(jj).Points
                    If pnt.MarkerColor = Color.DarkGreen Then
                        pnt.MarkerSize = MyMemberUserSettings.PointSelected
                    Else
                        pnt.MarkerSize = MyMemberUserSettings.PointGeneric
                    End If
                    pnt.MarkerBorderWidth = 1
                Next
            Next

            Dim rect5 As Rectangle = New Rectangle(xCo + 270, yCo + 10, 330, 210)
            ' The scatter is printed after the resizing loop, so the printout uses the sizes from
            ' the saved settings.
            ChartXY.Printing.PrintPaint(e.Graphics, rect5)

            yCo = yCo + 15
            e.Graphics.DrawString("Grafico del profilo di rischio/rendimento", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("dell'asset allocation (quadrato verde)", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("e dei suoi diversi costituenti.", MyFont, Brushes.Black, xCo + 10, yCo + 5)

            yCo = yCo + 25
            e.Graphics.DrawString("I cerchi rossi sono i mercati azionari,", MyFont, Brushes.Black, xCo + 10, yCo + 5)

            yCo = yCo + 25
            e.Graphics.DrawString("quelli blu gli obbligazionari, in arancio", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("le materie prime. I cerchi in grigio", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 25
            e.Graphics.DrawString("sono le altre classi di attivi.", MyFont, Brushes.Black, xCo + 10, yCo + 5)

            yCo = yCo + 120
            ' The confidence level is taken from ComboConf's text as shown, without reformatting.
            e.Graphics.DrawString("Nota: VaR e cono di volatilità sono calcolati con un livello di confidenza del " & ComboConf.Text, MyFont, Brushes.Black, xCo + 10, yCo + 5)
            bbc.Dispose()
            bbcWhite.Dispose()

        End If

        '####################################################
        '####################################################
        ' PAG 4 - BASI QUANTITATIVE
        '####################################################
        '####################################################

        If iPage = 4 Then
            ' Quantitative basis page: a list of markets with their 12-month expected return and
            ' volatility, followed by the diversification chart.
            yCo = 90 : Dim trn As Integer

            ' table gray background

            trn = 120
            Dim colorTransparent As Color = Color.FromArgb(trn, Color.LightGray)
            Dim bbc As SolidBrush = New SolidBrush(colorTransparent)
            Dim bbcWhite As SolidBrush = New SolidBrush(Color.FromArgb(244, 244, 244))
            Dim rect2 As Rectangle = New Rectangle(xCo - 5, yCo, 640, 45)
            e.Graphics.FillRectangle(bbc, rect2)
            e.Graphics.DrawString("Basi quantitative", MyFontTitle1, Brushes.DarkBlue, xCo + 10, yCo + 5)

            yCo = yCo + 47
            e.Graphics.DrawLine(MyPen, xCo - 5, yCo, 720, yCo)

            yCo = yCo + 35
            Dim Mytext As String = "Twelve months expected returns and volatilities for markets included in current asset allocations:"
            e.Graphics.DrawString(Mytext, MyFont, Brushes.DarkBlue, xCo, yCo + 5)

            'print the markets in the current allocation
            Dim xxMkt = xCo
            ' Column anchors: names at 85, returns at 315, volatilities at 395; the numbers are
            ' right-aligned 45 units past each anchor.
            Dim xxRet = xxMkt + 230
            Dim xxVol = xxRet + 80

            yCo = yCo + 25
            e.Graphics.DrawString("Market name / code", MyFont, Brushes.DarkBlue, xxMkt, yCo + 5)
            e.Graphics.DrawString("ExpRet", MyFont, Brushes.DarkBlue, xxRet, yCo + 5)
            e.Graphics.DrawString("ExpVol", MyFont, Brushes.DarkBlue, xxVol, yCo + 5)

            yCo = yCo + 10
            ' Rule under the header, from the left margin to x 480.
            e.Graphics.DrawLine(MyPen, xCo, yCo + 18, 480, yCo + 18)

            yCo = yCo + 25
            ' Indexes 0 to min(20, upper bound) are listed, up to 21 rows, all on this one page
            ' with no continuation; rows use the 8 pt font with 18 units between them.
            For jj = 0 To Math.Min(20, PtfTest.TestedPortfolio.GetUpperBound(0))
                ' Names under 35 characters print whole; longer ones keep their first 30 and get
                ' "...", so a 35-character name prints as 33 characters, then " / " and the market
                ' code follow.
                If Len(PtfTest.TestedPortfolio(jj).MktName) < 35 Then
                    Mytext = PtfTest.TestedPortfolio(jj).MktName
                Else
                    Mytext = Mid(PtfTest.TestedPortfolio(jj).MktName, 1, 30) & "..."
                End If
                Mytext = Mytext & " / " & PtfTest.TestedPortfolio(jj).MktCodes
                e.Graphics.DrawString(Mytext, MyFontFooter, Brushes.DarkBlue, xxMkt, yCo + 5)
                ' Expected return and volatility are right-aligned at 360 and 440 with two
                ' decimals.
                e.Graphics.DrawString(FormatPercent(PtfTest.TestedPortfolio(jj).ExpRet12m, 2), MyFontFooter, Brushes.DarkBlue, xxRet + 45, yCo + 5, sf)
                e.Graphics.DrawString(FormatPercent(PtfTest.TestedPortfolio(jj).ExpSigma12m, 2), MyFontFooter, Brushes.DarkBlue, xxVol + 45, yCo + 5, sf)
                yCo = yCo + 18
            Next

            yCo = yCo + 65
            ' lblDivPower's text is copied verbatim into this heading and into the footnote at the
            ' bottom of the page.
            e.Graphics.DrawString("Efficacia della diversificazione: " & lblDivPower.Text & "*", MyFontHead, Brushes.DarkBlue, xCo - 2, yCo)

            yCo = yCo + 35
            Dim rtc As Rectangle = New Rectangle(xCo + 3, yCo, 270, 235)
            e.Graphics.FillRectangle(bbcWhite, rtc)

            Dim rect3 As Rectangle = New Rectangle(xCo + 285, yCo + 10, 330, 225)
            ' DiversChart is printed 330 × 225 beside the caption box that explains its three
            ' columns.
            DiversChart.Printing.PrintPaint(e.Graphics, rect3)

            yCo = yCo + 7
            e.Graphics.DrawString("Questa misura serva a quantificare quanto", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("le correlazioni, basse o negative, contribu-", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("iscano a ridurre la volatilità dell'asset", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("allocation. La colonna rossa rappresenta il", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 25
            e.Graphics.DrawString("rischio massimo, senza contare l'effetto di", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("diversificazione.", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("La colonna in arancio rappresenta il rischio", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 25
            e.Graphics.DrawString("atteso dell'asset allocation corrente.", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 18
            e.Graphics.DrawString("La colonna in grigio è la porzione di", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 25
            e.Graphics.DrawString("rischio rimossa dalla diversificazione.", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            yCo = yCo + 35
            e.Graphics.DrawString("* Ciò significa che il " & lblDivPower.Text & " del rischio potenziale è stato rimosso dall'effetto correlazione", MyFont, Brushes.Black, xCo + 10, yCo + 5)
            bbc.Dispose()
            bbcWhite.Dispose()


        End If

        '####################################################
        '####################################################
        ' PAG Appropriateness
        '####################################################
        '####################################################
        If iPage = 5 Then
            ' Appropriateness page: one OK/not OK icon per risk profile, then the lowest suitable
            ' profile and its description.
            yCo = 90 : Dim trn As Integer

            ' table gray background

            trn = 120
            Dim colorTransparent As Color = Color.FromArgb(trn, Color.LightGray)
            Dim bbc As SolidBrush = New SolidBrush(colorTransparent)
            Dim bbcWhite As SolidBrush = New SolidBrush(Color.FromArgb(244, 244, 244))
            Dim rect2 As Rectangle = New Rectangle(xCo - 5, yCo, 640, 45)
            e.Graphics.FillRectangle(bbc, rect2)
            e.Graphics.DrawString("Appropriatezza", MyFontTitle1, Brushes.DarkBlue, xCo + 10, yCo + 5)
            bbc.Dispose()
            bbcWhite.Dispose()

            yCo = yCo + 47
            e.Graphics.DrawLine(MyPen, xCo - 5, yCo, 720, yCo)

            yCo = yCo + 65
            e.Graphics.DrawString("Analisi dei profili di rischio", MyFontHead, Brushes.DarkBlue, xCo + 10, yCo + 5)

            yCo = yCo + 50

            Dim xxMkt = xCo + 10
            ' Icons are drawn 16 × 16 at xxQF + 20 = 285, on the same line as the profile label.
            Dim xxQF = xxMkt + 170
            e.Graphics.DrawString("Tolleranza al rischio", MyFontUnderLine, Brushes.DarkBlue, xxMkt, yCo)
            e.Graphics.DrawString("Appropriato", MyFontUnderLine, Brushes.DarkBlue, xxQF, yCo)

            yCo = yCo + 30
            e.Graphics.DrawString("P1 - Very low", MyFont2, Brushes.DarkBlue, xxMkt, yCo)
            ' Each icon reflects only its own flag from PtfTest; the seven rows are 20 units
            ' apart.
            If PtfTest.P1_IsSuitable Then
                e.Graphics.DrawImage(ProfileOkImg, xxQF + 20, yCo, 16, 16)
            Else
                e.Graphics.DrawImage(ProfileNotOkImg, xxQF + 20, yCo, 16, 16)
            End If

            yCo = yCo + 20
            e.Graphics.DrawString("P2 - Low", MyFont2, Brushes.DarkBlue, xxMkt, yCo)
            If PtfTest.P2_IsSuitable Then
                e.Graphics.DrawImage(ProfileOkImg, xxQF + 20, yCo, 16, 16)
            Else
                e.Graphics.DrawImage(ProfileNotOkImg, xxQF + 20, yCo, 16, 16)
            End If

            yCo = yCo + 20
            e.Graphics.DrawString("P3 - Low to medium", MyFont2, Brushes.DarkBlue, xxMkt, yCo)
            If PtfTest.P3_IsSuitable Then
                e.Graphics.DrawImage(ProfileOkImg, xxQF + 20, yCo, 16, 16)
            Else
                e.Graphics.DrawImage(ProfileNotOkImg, xxQF + 20, yCo, 16, 16)
            End If

            yCo = yCo + 20
            e.Graphics.DrawString("P4 - Medium", MyFont2, Brushes.DarkBlue, xxMkt, yCo)
            If PtfTest.P4_IsSuitable Then
                e.Graphics.DrawImage(ProfileOkImg, xxQF + 20, yCo, 16, 16)
            Else
                e.Graphics.DrawImage(ProfileNotOkImg, xxQF + 20, yCo, 16, 16)
            End If

            yCo = yCo + 20
            e.Graphics.DrawString("P5 - Medium to high", MyFont2, Brushes.DarkBlue, xxMkt, yCo)
            If PtfTest.P5_IsSuitable Then
                e.Graphics.DrawImage(ProfileOkImg, xxQF + 20, yCo, 16, 16)
            Else
                e.Graphics.DrawImage(ProfileNotOkImg, xxQF + 20, yCo, 16, 16)
            End If

            yCo = yCo + 20
            e.Graphics.DrawString("P6 - High", MyFont2, Brushes.DarkBlue, xxMkt, yCo)
            If PtfTest.P6_IsSuitable Then
                e.Graphics.DrawImage(ProfileOkImg, xxQF + 20, yCo, 16, 16)
            Else
                e.Graphics.DrawImage(ProfileNotOkImg, xxQF + 20, yCo, 16, 16)
            End If

            yCo = yCo + 20
            e.Graphics.DrawString("P7 - Very high", MyFont2, Brushes.DarkBlue, xxMkt, yCo)
            If PtfTest.P7_IsSuitable Then
                e.Graphics.DrawImage(ProfileOkImg, xxQF + 20, yCo, 16, 16)
            Else
                e.Graphics.DrawImage(ProfileNotOkImg, xxQF + 20, yCo, 16, 16)
            End If

            ' ActualProfile is the lowest-numbered profile whose flag is true: with P1 and P2
            ' false and P3 true it is 3. If no flag is true it keeps its initial 1, so the heading
            ' then names P1.
            Dim ActualProfile As Integer = 1
            If PtfTest.P1_IsSuitable Then
                ActualProfile = 1
            Else
                If PtfTest.P2_IsSuitable Then
                    ActualProfile = 2
                Else
                    If PtfTest.P3_IsSuitable Then
                        ActualProfile = 3
                    Else
                        If PtfTest.P4_IsSuitable Then
                            ActualProfile = 4
                        Else
                            If PtfTest.P5_IsSuitable Then
                                ActualProfile = 5
                            Else
                                If PtfTest.P6_IsSuitable Then
                                    ActualProfile = 6
                                Else
                                    If PtfTest.P7_IsSuitable Then
                                        ActualProfile = 7
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            Dim MyText25 As String

            yCo = yCo + 5 + 60
            ' Heading such as "Appropriato al profilo P3 (o superiore)".
            MyText25 = "Appropriato al profilo P" & ActualProfile & " (o superiore)"
            e.Graphics.DrawString(MyText25, MyFontHead, Brushes.DarkBlue, xCo + 10, yCo)

            yCo = yCo + 50
            e.Graphics.DrawString("DESCRIZIONE DEL PROFILO", MyFont, Brushes.DarkBlue, xCo + 10, yCo)

            yCo = yCo + 30
            Select Case ActualProfile
                Case 1
                    e.Graphics.DrawString("Questo tipo di investitore ha, tipicamente, conoscenze minime in materia", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("finanziaria e non si mantiene aggiornato sulle tematiche di investimento.", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("Ha pochissima esperienza negli investimenti in quanto detiene le proprie", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("ricchezze, in prevalenza, su uno o più conti correnti.", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("Preferisce sapere che i suoi soldi sono custoditi al sicuro piuttosto che", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("cercare rendimenti interessanti. Rifugge dagli investimenti azionari e predi-", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("lige investimenti obbligazionari di alta qualità e basso rendimento.", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("Inoltre prova forte rammarico e frustrazione a seguito di decisioni di", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("investimento che producano perdite.", MyFont, Brushes.Black, xCo + 10, yCo)
                Case 2
                    e.Graphics.DrawString("Questo tipo di investitore ha, tipicamente, scarse conoscenze in materia", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("finanziaria e si mantiene poco aggiornato sulle tematiche di investimento.", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("Ha poca esperienza negli investimenti in quanto predilige il ricorso al conto", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("corrente bancario. Preferisce la liquidità ma non esclude anche altre forme", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("di investimento a più lungo termine. Infine tende a soffrire gli effetti di", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("scelte di investimento finite male.", MyFont, Brushes.Black, xCo + 10, yCo)
                Case 3
                    e.Graphics.DrawString("Si tratta di un investitore dotato di conoscenze finanziarie medio basse e", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("una scarsa propensione a mantenersi aggiornato in materie finanziarie.", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("Ha una certa esperienza in prodotti di investimenti a basso rischio e una ", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("preferenza per strumenti di mercato monetario. Generalmente evita il rischio", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("negli investimenti ma, in certi casi, assume rischi per conseguire rendimenti", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("di più lungo periodo. Tende a pentirsi delle scelte di investimento sbagliate.", MyFont, Brushes.Black, xCo + 10, yCo)

                Case 4
                    e.Graphics.DrawString("Profilo generalmente dotato di una moderata conoscenza in materia di", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("investimenti e una certa propensione a mantenersi aggiornato.", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("Ha esperienza di investimenti azionari e obbligazionari e, in generale, com-", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("prende la relazione inversa tra rischio e rendimento di un investimento.", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("E' propenso ad assumere rischi per una parte del proprio portafoglio in cerca", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("di risultati di più lungo periodo. Soffre moderatamente per eventuali scelte di", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("investimento conclusesi in perdite.", MyFont, Brushes.Black, xCo + 10, yCo)

                Case 5
                    e.Graphics.DrawString("Si tratta di un investitore dotato di conoscenze finanziarie medio alte che,", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("in genere, si tiene aggiornato in materia di investimenti. E' dotato, inoltre,", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("di una certa esperienza in diversi strumenti di investimento.", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("E' pienamente consapevole della necessità di assumere dei rischi per ottenere", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("dei rendimenti di lungo termine ed è disponibile ad investire una parte", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("considerevole dei propri risparmi. E' in grado di accettare perdite finanziarie", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("che, occasionalmente, possano derivare da investimenti infelici.", MyFont, Brushes.Black, xCo + 10, yCo)

                Case 6
                    e.Graphics.DrawString("Si tratta di un investitore dotato di considerevoli conoscenze finanziarie che", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("ama mantenersi sempre aggiornato. E' un investitore esperto che ha già", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("fatto uso di un ampio range di strumenti finanziari e che ama svolgere un", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("ruolo attivo nella gestione del proprio patrimonio. E' propenso ad", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("assumere rischi per raggiungere i propri obiettivi di lungo termine e tende", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("ad investire la gran parte delle proprie attività finanziarie. Infine, si tratta", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("di un investitore capace di accettare perdite temporanee nel valore dei", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("propri investimenti nel perseguimento di obiettivi di più lungo periodo.", MyFont, Brushes.Black, xCo + 10, yCo)
                Case 7
                    e.Graphics.DrawString("Si tratta di un investitore dotato di notevolissime conoscenze finanziarie che", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("nutre un forte interesse per gli strumenti di investimento. Ha maturato", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("molta esperienza in materia di investimenti e si è sempre occupato in prima", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("persona del proprio patrimonio. E' orientato alla massimizzazione del ritorno", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("finanziario e capace, a questo scopo, di sopportare alti livelli di rischio.", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("Mantiene sempre investito il proprio patrimonio ed è disposto ad accettare", MyFont, Brushes.Black, xCo + 10, yCo)
                    yCo = yCo + 18
                    e.Graphics.DrawString("qualsiasi risultato le sue scelte producano.", MyFont, Brushes.Black, xCo + 10, yCo)

            End Select

        End If

        ' Page advance: the cover is the only call that finds iPage at 0, so after it iPage
        ' becomes 1 and stays there while table pages are printed.
        If iPage < 1 Then iPage = iPage + 1
        ' Once imgpp equals TotPage, every later call advances iPage by one. For instance, with
        ' TotPage 2: cover (iPage 0 to 1), table page (imgpp to 1), table page (imgpp to 2, iPage
        ' to 2), then sections 2, 3, 4 and 5, seven pages in all.
        If imgpp = TotPage Then iPage = iPage + 1

        ' While the table is unfinished, iPage + imgpp stays below TotPage + 1 and more pages are
        ' requested. With TotPage 0 the cover call moves iPage straight to 2, so the table section
        ' is skipped and the next page is the chart page.
        If iPage + imgpp < 1 + TotPage Then
            e.HasMorePages = True
        Else
            ' Printing stops only after the appropriateness page has moved iPage to 6; every
            ' earlier section still requests another page.
            If iPage >= 6 Then
                e.HasMorePages = False
                ' All three counters are cleared only here, on the final page, so a job has to
                ' reach this page for the next one to start again from the cover.
                iPage = 0
                TotPage = 0
                imgpp = 0
            Else
                e.HasMorePages = True
            End If
        End If

        ' Releases the GDI objects created at the top of this call; the cover and chart images are
        ' not disposed here.
        MyFontTitle0.Dispose()
        MyFontTitle1.Dispose()
        MyFontHead.Dispose()
        MyFont.Dispose()
        MyFontUnderLine.Dispose()
        MyFont2.Dispose()
        MyFontFooter.Dispose()
        MyFontIntro.Dispose()
        MyFontTbl.Dispose()
        MyPen.Dispose()
        MyPenDashed.Dispose()
        sf.Dispose()
        sfc.Dispose()

    End Sub

End Class
