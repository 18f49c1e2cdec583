' Draws a multi-page portfolio report onto the print document, one page per PrintPage event, using
' the form's holdings grid, composition grid, charts and result labels. A static page counter
' picks what each call draws: holdings pages first, then composition and risk, then the
' recommended portfolio with buy and sell gap lists, then the backtest. Every call first shrinks
' the efficient-frontier chart markers for print and then sets them back to their screen sizes
' before returning. The recommendation page rebuilds the recommended allocation from the
' composition grid and compares it with the client allocation from GetAAfromGrid to derive target
' weights, buy or sell percentages and amounts.
Imports System.IO.Directory
Imports System.Security.Cryptography
Imports EvteRio.Windows.iGridLib
Imports System.Math

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles one page per call. The page number comes from a static counter, so pages 1 to
    ''' MaxPages list the holdings, 40 a page, page MaxPages+1 shows composition and risk,
    ''' MaxPages+2 shows the recommended portfolio and gap lists, and MaxPages+3 shows the backtest.
    ''' </summary>
    Private Sub document_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles docToPrint.PrintPage

        ' Markers are shrunk before anything is drawn so the frontier chart stays legible when it
        ' is printed much smaller than on screen. OrangeRed points keep a slightly bigger marker
        ' so they still stand out. This runs on every page call, not only on the page that prints
        ' the chart, and the block at the end of the method undoes it each time.
        If EFChart.Series.Count > 0 AndAlso EFChart.Series(0).Name = "BaseEF" Then
            For Each p As DataVisualization.Charting.DataPoint In EFChart.Series("BaseEF").Points
                If p.MarkerColor = Color.OrangeRed Then
                    p.MarkerSize = 3
                Else
                    p.MarkerSize = 1
                End If
                p.MarkerBorderWidth = 1
            Next
        End If

        ' A second series is taken to mean that both the enhanced frontier and the client
        ' portfolio series exist. They are fetched by name, so those names must match the ones
        ' used when the chart was filled.
        If EFChart.Series.Count > 1 Then
            For Each p As DataVisualization.Charting.DataPoint In EFChart.Series("EnhancedEF").Points

                If p.MarkerColor = Color.OrangeRed Then
                    p.MarkerSize = 3
                Else
                    p.MarkerSize = 1
                End If
                p.MarkerBorderWidth = 1
            Next
            For Each p As DataVisualization.Charting.DataPoint In EFChart.Series("ClientPtf").Points
                ' Client portfolio points print at size 2 whatever their colour; only the restore
                ' block at the end tells highlighted points apart.
                p.MarkerSize = 2
                p.MarkerBorderWidth = 1
            Next
        End If

        ' Fonts and pens are created anew on every page call.
        Dim myfontTitle As New Font("Arial", 16, FontStyle.Bold)
        Dim myFontSubTitle As New Font("Arial", 12, FontStyle.Regular)
        Dim myFontstitle As New Font("Arial", 10, FontStyle.Bold)
        Dim myFontsText As New Font("Arial", 10, FontStyle.Regular)
        Dim myFontsText2 As New Font("Arial Narrow", 10, FontStyle.Regular)

        Dim myfontst As New Font("Arial", 10, FontStyle.Underline)
        Dim myfontBD As New Font("Arial", 10, FontStyle.Bold)
        Dim myFontTable As New Font("Calibri", 7, FontStyle.Regular)

        Dim myPen As New Pen(Brushes.DarkBlue)
        myPen.Width = 2
        myPen.DashStyle = Drawing2D.DashStyle.Solid

        Dim myPen2 As New Pen(Brushes.DarkBlue)
        myPen2.Width = 1
        myPen2.DashStyle = Drawing2D.DashStyle.Dot


        ' With Far alignment the x passed to DrawString is the right edge of the text, so numeric
        ' columns line up on their last digit.
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Far

        ' Static keeps the counter alive between PrintPage events, and it is the only record of
        ' which page is being drawn. It goes back to 0 only when the last page is produced, so a
        ' print run has to reach the end for the next run to start on the holdings again.
        Static PageNum As Integer = 0
        PageNum += 1

        Dim MaxPages As Integer
        ' Holdings take 40 rows a page, rounded up. For example, 85 rows give 1 + Int(84/40) = 3
        ' pages, and 40 rows give 1 + Int(39/40) = 1 page. With no rows, Int(-1/40) floors to -1,
        ' so MaxPages is 0 and the first page printed is the composition page.
        MaxPages = 1 + Int((iGholdings.Rows.Count - 1) / 40)

        Dim RefY As Integer = 50
        Dim RefX As Integer = 60

        ' Each holdings page repeats the title block, the section heading and the column headers
        ' before its own share of rows.
        If PageNum <= MaxPages Then

            RefY = RefY + 60
            e.Graphics.DrawString("PORTFOLIO ANALYSIS AND OPTIMIZATION REPORT", myfontTitle, Brushes.DarkBlue, RefX, RefY)
            RefY = RefY + 35
            e.Graphics.DrawString("Reference currency: " & PtfCrncy.Text, myFontsText, Brushes.Black, RefX + 2, RefY)
            RefY = RefY + 20
            e.Graphics.DrawString("Report date: " & FormatDateTime(Today, DateFormat.ShortDate), myFontsText, Brushes.Black, RefX + 2, RefY)

            RefY = RefY + 40

            e.Graphics.DrawLine(myPen, RefX, RefY - 3, RefX + 140, RefY - 3)
            e.Graphics.DrawString("Analyzed Portfolio", myFontSubTitle, Brushes.Black, RefX, RefY)
            e.Graphics.DrawLine(myPen, RefX, RefY + 22, RefX + 140, RefY + 22)


            RefY = RefY + 40

            e.Graphics.DrawString("SECTION 1 - List of holdings", myFontstitle, Brushes.Black, RefX, RefY)

            RefY = RefY + 30
            e.Graphics.DrawString("ASSET NAME", myFontTable, Brushes.Black, RefX + 10, RefY)

            e.Graphics.DrawString("QUANTITY", myFontTable, Brushes.Black, RefX + 215, RefY)
            e.Graphics.DrawString("LAST PRICE", myFontTable, Brushes.Black, RefX + 295, RefY)
            e.Graphics.DrawString("ADJ PRICE", myFontTable, Brushes.Black, RefX + 380, RefY)
            e.Graphics.DrawString("REFERENCE MARKET", myFontTable, Brushes.Black, RefX + 450, RefY)

            e.Graphics.DrawString("MKT EXPOSURE", myFontTable, Brushes.Black, RefX + 610, RefY)
            e.Graphics.DrawLine(myPen, RefX + 10, RefY + 15, RefX + 615 + 70, RefY + 15)


            ' Page p covers grid rows (p-1)*40 through min(p*40, count)-1. For example, page 3 of
            ' 85 rows draws rows 80 to 84.
            For i As Integer = (PageNum - 1) * 40 To Math.Min(PageNum * 40, iGholdings.Rows.Count) - 1
                ' Hidden rows are skipped without moving RefY, but they still use one of the
                ' page's 40 index slots, so a filtered grid can give pages with fewer printed
                ' lines.
                If iGholdings.Rows(i).Visible = False Then Continue For
                RefY = RefY + 19
                Dim TextValue As String


                TextValue = iGholdings.Cells(i, "AssetName").Value
                ' Text is cut to a fixed number of characters plus "..." so it cannot run into the
                ' next column. A 40-character name prints as its first 35 characters followed by
                ' the ellipsis.
                If Len(TextValue) > 35 Then TextValue = Mid(TextValue, 1, 35) & "..."
                e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + 10, RefY)

                ' The quantity cell goes through CDbl, so it must hold something convertible to a
                ' number. It is then formatted with FormatNumber's default settings before being
                ' cut to 10 characters.
                TextValue = FormatNumber(CDbl(iGholdings.Cells(i, "Qty").Value), , , , )
                If Len(TextValue) > 10 Then TextValue = Mid(TextValue, 1, 10) & "..."
                ' The +45 offset puts the column's right edge here, because sf right-aligns the
                ' text against x.
                e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + 215 + 45, RefY, sf)


                TextValue = iGholdings.Cells(i, "LastPrice").Value
                If Len(TextValue) > 14 Then TextValue = Mid(TextValue, 1, 14) & "..."
                e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + 295 + 50, RefY, sf)

                TextValue = iGholdings.Cells(i, "AdjPrice").Value
                If Len(TextValue) > 14 Then TextValue = Mid(TextValue, 1, 14) & "..."
                e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + 380 + 50, RefY, sf)


                TextValue = iGholdings.Cells(i, "RefMkt").Value
                If Len(TextValue) > 35 Then TextValue = Mid(TextValue, 1, 35) & "..."
                e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + 450, RefY)

                TextValue = iGholdings.Cells(i, "Exposure").Value
                If Len(TextValue) > 20 Then TextValue = Mid(TextValue, 1, 20) & "..."
                e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + 610 + 70, RefY, sf)

                ' A dotted separator is drawn under every printed row, using the same span as the
                ' header underline.
                e.Graphics.DrawLine(myPen2, RefX + 10, RefY + 15, RefX + 615 + 70, RefY + 15)
            Next

        End If

        ' The page right after the last holdings page carries sections 2 and 3. Its margins (RefX
        ' 40, RefY 100) are reset here and do not depend on the holdings pages.
        If PageNum = MaxPages + 1 Then
            RefY = 100
            RefX = 40

            e.Graphics.DrawLine(myPen, RefX, RefY, RefX + 705, RefY)
            RefY = RefY + 5
            e.Graphics.DrawString("SECTION 2 - Portfolio composition", myFontstitle, Brushes.Black, RefX, RefY)

            RefY = RefY + 30
            e.Graphics.DrawString("Split by asset class", myFontstitle, Brushes.Black, RefX + 20, RefY)
            e.Graphics.DrawString("Split by currency", myFontstitle, Brushes.Black, RefX + 20 + 295, RefY)
            e.Graphics.DrawString("Split by region", myFontstitle, Brushes.Black, RefX + 20 + 550, RefY)

            RefY = RefY + 30
            ' Three 235x215 boxes side by side with 10-point gaps span 725 points across the page,
            ' one for each pie chart.
            Dim rec1 As New Rectangle(RefX, RefY, 235, 215)
            Dim rec2 As New Rectangle(RefX + 245, RefY, 235, 215)
            Dim rec3 As New Rectangle(RefX + 490, RefY, 235, 215)


            ' PrintPaint renders each chart straight into the page graphics, scaled to fit its
            ' rectangle, so the printed charts match their current on-screen state.
            ClassChart.Printing.PrintPaint(e.Graphics, rec1)
            CrncyChart.Printing.PrintPaint(e.Graphics, rec2)
            GeoChart.Printing.PrintPaint(e.Graphics, rec3)


            RefY = RefY + 265


            e.Graphics.DrawLine(myPen, RefX, RefY, RefX + 705, RefY)
            RefY = RefY + 5
            e.Graphics.DrawString("SECTION 3 - Risk/Return & portfolio statistics", myFontstitle, Brushes.Black, RefX, RefY)


            RefY = RefY + 35
            e.Graphics.DrawString("Expected return (12m): " & lblPtfRet.Text, myFontsText, Brushes.Black, RefX, RefY)

            RefY = RefY + 25
            e.Graphics.DrawString("Expected volatility (12m): " & lblPtfVol.Text, myFontsText, Brushes.Black, RefX, RefY)

            RefY = RefY + 25
            e.Graphics.DrawString("Actual portfolio value: " & lblPtfActual.Text, myFontsText, Brushes.Black, RefX, RefY)

            RefY = RefY + 25
            e.Graphics.DrawString("Beta adjusted portfolio value*: " & lblPtfVal.Text, myFontsText, Brushes.Black, RefX, RefY)


            RefY = RefY + 35


            e.Graphics.DrawString("VAR Chart Analysis (95%)", myFontsText, Brushes.Black, RefX, RefY)

            RefY = RefY + 20

            Dim rec4 As New Rectangle(RefX, RefY, 285, 215)
            VarChart.Printing.PrintPaint(e.Graphics, rec4)
            ' The explanation box starts 285 points to the right of the VaR chart's left edge and
            ' 10 points lower. The text lines below are drawn at RefX + 290, inside the box.
            Dim dimbox As Rectangle = New Rectangle(RefX + 285, RefY + 10, 400, 150)
            e.Graphics.DrawRectangle(Pens.Coral, dimbox)
            e.Graphics.FillRectangle(Brushes.Beige, dimbox)

            RefY = RefY + 15

            Dim Comment As String = ""

            Comment = "VAR 95% = Value At Risk with 95% confidence level"
            e.Graphics.DrawString(Comment, myFontsText2, Brushes.Black, RefX + 290, RefY)
            RefY = RefY + 20
            Comment = "This is a worst scenario analysis showing the maximum loss you could incur."
            e.Graphics.DrawString(Comment, myFontsText2, Brushes.Black, RefX + 290, RefY)
            RefY = RefY + 20
            Comment = "The longer the time horizon, the higher the possible loss."
            e.Graphics.DrawString(Comment, myFontsText2, Brushes.Black, RefX + 290, RefY)
            RefY = RefY + 20
            Comment = "EXAMPLE"
            e.Graphics.DrawString(Comment, myFontsText2, Brushes.Black, RefX + 290, RefY)

            RefY = RefY + 20
            Comment = "A -10% VAR95% over a 2 month time horizon tells you that there are 95%"
            e.Graphics.DrawString(Comment, myFontsText2, Brushes.Black, RefX + 290, RefY)
            RefY = RefY + 20
            Comment = "probabilities that you'll never loose more than 10% after 2 months"
            e.Graphics.DrawString(Comment, myFontsText2, Brushes.Black, RefX + 290, RefY)

            RefY = RefY + 20

            ' COMMENT
            RefY = RefY + 200
            Comment = "* Every single portfolio holding is converted into portfolio reference currency and proxied by the most correlated benchmark index."
            e.Graphics.DrawString(Comment, myFontsText2, Brushes.Black, RefX, RefY)
            RefY = RefY + 20

            Comment = "In order to minimize distortions due to proxy effect, all holding's values are adjusted by their beta against benchmark index. This allows to"
            e.Graphics.DrawString(Comment, myFontsText2, Brushes.Black, RefX, RefY)
            RefY = RefY + 20

            Comment = "better quantify real exposure to that particular market"
            e.Graphics.DrawString(Comment, myFontsText2, Brushes.Black, RefX, RefY)

        End If

        ' The recommended-portfolio page recomputes all its data from the composition grid and
        ' labels every time it is printed.
        If PageNum = MaxPages + 2 Then

            RefY = 100
            RefX = 40

            e.Graphics.DrawLine(myPen, RefX, RefY - 3, RefX + 180, RefY - 3)
            e.Graphics.DrawString("Reccomended Portfolio", myFontSubTitle, Brushes.Black, RefX, RefY)
            e.Graphics.DrawLine(myPen, RefX, RefY + 22, RefX + 180, RefY + 22)

            RefY = RefY + 40

            e.Graphics.DrawString("SECTION 1 - Portfolio composition (benchmark markets)", myFontstitle, Brushes.Black, RefX, RefY)

            ' EF PORTFOLIO

            Dim EFReccPtf(0) As PublicStructures.AssetAllocation

            ' EFind is the next slot to fill, which equals the number of composition rows taken so
            ' far.
            Dim EFind As Integer = 0

            For i As Integer = 0 To PtfCompo.Rows.Count - 1
                ' Rows whose weight cell contains "[" are left out of the recommended list.
                If InStr(PtfCompo.Cells(i, 1).Value, "[") > 0 Then Continue For
                ' Slot 0 exists from the declaration, so the first usable row fills it and only
                ' later rows grow the array by one. Slot 0 counts as unfilled until it receives a
                ' market name.
                If EFReccPtf(0).MktName = "" Then
                    ' The weight text loses its "%" and is divided by 100 through implicit
                    ' conversion, so "12.5%" becomes 0.125. Text that is still not numeric after
                    ' stripping would fail the conversion.
                    EFReccPtf(0).WghValues = Replace(PtfCompo.Cells(i, 1).Value, "%", "") / 100
                    EFReccPtf(0).MktName = PtfCompo.Cells(i, 2).Value
                    ' The market code and currency are looked up from the market name; of the two,
                    ' only the currency is printed in the table below.
                    EFReccPtf(0).MktCodes = GetMktCode(EFReccPtf(0).MktName)
                    EFReccPtf(0).Curncy = GetMktCrncy(EFReccPtf(0).MktName)
                    ' Every recommended position is recorded as long and unlevered.
                    EFReccPtf(0).WghSigns = 1
                    EFReccPtf(0).Leverage = 1
                    EFind = EFind + 1
                Else
                    ReDim Preserve EFReccPtf(EFReccPtf.GetUpperBound(0) + 1)
                    EFReccPtf(EFind).WghValues = Replace(PtfCompo.Cells(i, 1).Value, "%", "") / 100
                    EFReccPtf(EFind).MktName = PtfCompo.Cells(i, 2).Value
                    EFReccPtf(EFind).MktCodes = GetMktCode(EFReccPtf(EFind).MktName)
                    EFReccPtf(EFind).Curncy = GetMktCrncy(EFReccPtf(EFind).MktName)
                    EFReccPtf(EFind).WghSigns = 1
                    EFReccPtf(EFind).Leverage = 1
                    EFind = EFind + 1
                End If
            Next


            RefY = RefY + 30

            ' The frontier chart fills a 480x470 area to the right of the composition table, which
            ' uses the first 220 points of width.
            Dim recpic As New Rectangle(RefX + 240, RefY, 480, 470)

            EFChart.Printing.PrintPaint(e.Graphics, recpic)

            e.Graphics.DrawString("MARKET NAME", myFontTable, Brushes.Black, RefX, RefY)
            e.Graphics.DrawString("WEIGHT", myFontTable, Brushes.Black, RefX + 125, RefY)
            e.Graphics.DrawString("CRNCY", myFontTable, Brushes.Black, RefX + 175, RefY)


            e.Graphics.DrawLine(myPen, RefX, RefY + 13, RefX + 220, RefY + 13)


            ' One row is drawn per recommended market with no cap, so a long list keeps running
            ' down the page.
            For i As Integer = 0 To EFReccPtf.GetUpperBound(0)
                RefY = RefY + 19
                Dim TextValue As String
                TextValue = EFReccPtf(i).MktName
                e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX, RefY)
                TextValue = EFReccPtf(i).WghValues
                ' The weight was stored as text in TextValue, and FormatPercent converts it back,
                ' so 0.125 prints as "12.50%".
                e.Graphics.DrawString(FormatPercent(TextValue, 2, , , ), myFontTable, Brushes.Black, RefX + 160, RefY, sf)
                TextValue = EFReccPtf(i).Curncy
                e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + 185, RefY)
            Next

            'gap analysis

            Dim OldClientPtf() As PublicStructures.PortfolioHolding = GetAssetAllocation()
            ' NewClientPtf holds the client's allocation by market and is what the recommended
            ' weights are compared against in the gap analysis.
            Dim NewClientPtf() As PublicStructures.AssetAllocation = GetAAfromGrid()

            ' ReDim without Preserve resets the array to one empty slot, so the rebuild follows
            ' the same first-slot rule. This pass keeps only the name and weight, which is all the
            ' gap analysis reads.
            ReDim EFReccPtf(0)

            EFind = 0

            For i As Integer = 0 To PtfCompo.Rows.Count - 1
                If InStr(PtfCompo.Cells(i, 1).Value, "[") > 0 Then Continue For
                If EFReccPtf(0).MktName = "" Then
                    EFReccPtf(0).WghValues = Replace(PtfCompo.Cells(i, 1).Value, "%", "") / 100
                    EFReccPtf(0).MktName = PtfCompo.Cells(i, 2).Value
                    EFind = EFind + 1
                Else
                    ReDim Preserve EFReccPtf(EFReccPtf.GetUpperBound(0) + 1)
                    EFReccPtf(EFind).WghValues = Replace(PtfCompo.Cells(i, 1).Value, "%", "") / 100
                    EFReccPtf(EFind).MktName = PtfCompo.Cells(i, 2).Value
                    EFind = EFind + 1
                End If
            Next

            ' Both values are taken from the label text minus its last four characters and
            ' converted to Double. Only PtfValue is used to turn weight gaps into amounts.
            Dim PtfValue As Double = Mid(lblPtfActual.Text, 1, Len(lblPtfActual.Text) - 4)
            Dim PtfAdjValue As Double = Mid(lblPtfVal.Text, 1, Len(lblPtfVal.Text) - 4)

            Dim NewPtfRows As Integer = NewClientPtf.GetUpperBound(0)
            Dim EFPtfRows As Integer = EFReccPtf.GetUpperBound(0)


            Dim MktName As String
            Dim MktFound As Boolean
            Dim MktEFWgh As Double = 0
            Dim Reccomendations() As Reccomendation
            Dim NoRec As Integer = 0


            ' First pass: each market the client holds gets exactly one recommendation, matched to
            ' the recommended list by exact market name.
            For g As Integer = 0 To NewClientPtf.GetUpperBound(0)
                MktName = NewClientPtf(g).MktName
                MktFound = False
                For gg As Integer = 0 To EFReccPtf.GetUpperBound(0)
                    If MktName = EFReccPtf(gg).MktName Then
                        MktFound = True
                        MktEFWgh = EFReccPtf(gg).WghValues
                        Exit For
                    End If
                Next

                ' For a matched market the gap is target minus actual. For example, a target of
                ' 0.30 against an actual 0.20 gives +0.10, which is a BUY of 10,000 on a 100,000
                ' portfolio.
                If MktFound = True Then
                    If IsNothing(Reccomendations) Then
                        ReDim Reccomendations(0)
                    Else : ReDim Preserve Reccomendations(Reccomendations.GetUpperBound(0) + 1)
                    End If

                    Reccomendations(Reccomendations.GetUpperBound(0)).MktName = MktName
                    Reccomendations(Reccomendations.GetUpperBound(0)).TargetWgh = MktEFWgh
                    Reccomendations(Reccomendations.GetUpperBound(0)).ActualWgh = NewClientPtf(g).WghValues
                    Reccomendations(Reccomendations.GetUpperBound(0)).TreeLevel = 0
                    Reccomendations(Reccomendations.GetUpperBound(0)).BuySellPct = MktEFWgh - NewClientPtf(g).WghValues
                    Reccomendations(Reccomendations.GetUpperBound(0)).BuySellValue = Reccomendations(Reccomendations.GetUpperBound(0)).BuySellPct * PtfValue
                    ' When target and actual weights are equal, Action is never set, so the market
                    ' appears in neither the buy list nor the sell list.
                    If Reccomendations(Reccomendations.GetUpperBound(0)).BuySellPct > 0 Then Reccomendations(Reccomendations.GetUpperBound(0)).Action = "BUY"
                    If Reccomendations(Reccomendations.GetUpperBound(0)).BuySellPct < 0 Then Reccomendations(Reccomendations.GetUpperBound(0)).Action = "SELL"
                Else
                    ' Reccomendations starts as Nothing, so its first entry is created with ReDim
                    ' (0) and later entries grow the array by one.
                    If IsNothing(Reccomendations) Then
                        ReDim Reccomendations(0)
                    Else : ReDim Preserve Reccomendations(Reccomendations.GetUpperBound(0) + 1)
                    End If
                    Reccomendations(Reccomendations.GetUpperBound(0)).MktName = MktName
                    Reccomendations(Reccomendations.GetUpperBound(0)).TargetWgh = 0
                    Reccomendations(Reccomendations.GetUpperBound(0)).ActualWgh = NewClientPtf(g).WghValues
                    Reccomendations(Reccomendations.GetUpperBound(0)).TreeLevel = 0
                    ' A held market missing from the recommended list gets a target of 0 and is
                    ' sold in full. For example, an actual weight of 0.08 gives -0.08, or -8,000
                    ' on a 100,000 portfolio.
                    Reccomendations(Reccomendations.GetUpperBound(0)).BuySellPct = -NewClientPtf(g).WghValues
                    Reccomendations(Reccomendations.GetUpperBound(0)).BuySellValue = Reccomendations(Reccomendations.GetUpperBound(0)).BuySellPct * PtfValue
                    Reccomendations(Reccomendations.GetUpperBound(0)).Action = "SELL"
                End If
            Next

            For mg As Integer = 0 To OldClientPtf.GetUpperBound(0)
                Dim MktRef As String = OldClientPtf(mg).RefMarket
            Next

            ' Second pass: recommended markets the client does not hold become a BUY of their full
            ' target weight. ActualWgh is left at its default for these entries.
            For x As Integer = 0 To EFReccPtf.GetUpperBound(0)
                MktName = EFReccPtf(x).MktName
                MktFound = False

                For xx As Integer = 0 To NewClientPtf.GetUpperBound(0)
                    If MktName = NewClientPtf(xx).MktName Then
                        MktFound = True
                        Exit For
                    End If
                Next

                If MktFound = False Then
                    ReDim Preserve Reccomendations(Reccomendations.GetUpperBound(0) + 1)
                    Reccomendations(Reccomendations.GetUpperBound(0)).MktName = MktName
                    Reccomendations(Reccomendations.GetUpperBound(0)).TargetWgh = EFReccPtf(x).WghValues
                    Reccomendations(Reccomendations.GetUpperBound(0)).BuySellPct = EFReccPtf(x).WghValues
                    Reccomendations(Reccomendations.GetUpperBound(0)).BuySellValue = Reccomendations(Reccomendations.GetUpperBound(0)).BuySellPct * PtfValue
                    Reccomendations(Reccomendations.GetUpperBound(0)).Action = "BUY"
                    Reccomendations(Reccomendations.GetUpperBound(0)).TreeLevel = 0
                End If

            Next


            ' RefY already moved 19 points for each recommended row, so section 2 starts 445
            ' points below the last table row, and a longer list pushes it further down.
            RefY = RefY + 445

            e.Graphics.DrawString("SECTION 2 - Gap Analysis (buy/sell lists)", myFontstitle, Brushes.Black, RefX, RefY)
            RefY = RefY + 30


            ' ShiftX places the sell list 350 points to the right of the buy list, so the two
            ' lists share the same rows.
            Dim ShiftX As Integer = 350
            Dim ListOfSell As Integer
            e.Graphics.DrawString("List of BUY", myFontstitle, Brushes.Green, RefX, RefY)
            e.Graphics.DrawString("List of SELL", myFontstitle, Brushes.Red, RefX + ShiftX, RefY)


            Dim opacity As Integer = 25
            Dim myColor As Color
            myColor = Color.FromArgb(193, 255, 193)

            Dim myBrush1 As New SolidBrush(myColor)
            ' The brush's starting colour is replaced by the same hue at alpha 25.
            myBrush1.Color = Color.FromArgb(opacity, Color.Green)
            ' Each list box is 300x360 and is only outlined, starting just under the list titles.
            Dim dimbig1 As Rectangle = New Rectangle(RefX - 5, RefY + 25, 300, 360)
            e.Graphics.DrawRectangle(Pens.Green, dimbig1)

            myColor = Color.FromArgb(255, 36, 0)

            Dim myBrush2 As New SolidBrush(myColor)
            myBrush2.Color = Color.FromArgb(opacity, Color.Red)
            Dim dimbig2 As Rectangle = New Rectangle(RefX - 5 + ShiftX, RefY + 25, 300, 360)
            e.Graphics.DrawRectangle(Pens.Red, dimbig2)

            RefY = RefY + 25

            e.Graphics.DrawString("MARKET NAME", myFontTable, Brushes.Black, RefX, RefY)
            e.Graphics.DrawString("MARKET NAME", myFontTable, Brushes.Black, RefX + ShiftX, RefY)
            e.Graphics.DrawString("Target Wgh", myFontTable, Brushes.Black, RefX + 125, RefY)
            e.Graphics.DrawString("Target Wgh", myFontTable, Brushes.Black, RefX + ShiftX + 125, RefY)
            e.Graphics.DrawString("Buy %", myFontTable, Brushes.Black, RefX + 180, RefY)
            e.Graphics.DrawString("Sell %", myFontTable, Brushes.Black, RefX + ShiftX + 180, RefY)
            e.Graphics.DrawString("Buy Value", myFontTable, Brushes.Black, RefX + 235, RefY)
            e.Graphics.DrawString("Sell Value", myFontTable, Brushes.Black, RefX + ShiftX + 235, RefY)

            e.Graphics.DrawLine(myPen, RefX, RefY + 13, RefX + 290, RefY + 13)
            e.Graphics.DrawLine(myPen, RefX + ShiftX, RefY + 13, RefX + ShiftX + 290, RefY + ListOfSell + 13)

            Dim BuyRows As Integer = 0


            ' The buy list stops after 14 rows. A note is then written one row lower and the loop
            ' exits, so later BUY entries are not shown.
            For i As Integer = 0 To Reccomendations.GetUpperBound(0)
                If Reccomendations(i).Action = "BUY" Then

                    BuyRows = BuyRows + 1
                    RefY = RefY + 19
                    Dim TextValue As String
                    TextValue = Reccomendations(i).MktName
                    e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX, RefY)
                    TextValue = FormatPercent(Reccomendations(i).TargetWgh, 2, , , )
                    e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + 145 + 20, RefY, sf)
                    TextValue = FormatPercent(Reccomendations(i).BuySellPct, 2, , , )
                    e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + 180 + 30, RefY, sf)
                    TextValue = FormatNumber(Reccomendations(i).BuySellValue, 0, , , )
                    e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + 235 + 55, RefY, sf)

                    If BuyRows >= 14 Then
                        TextValue = "more buy not listed here..."
                        RefY = RefY + 19
                        e.Graphics.DrawString(TextValue, myFontTable, Brushes.Green, RefX + 235 + 55, RefY, sf)
                        Exit For
                    End If

                End If
            Next

            ' RefY kept growing through the buy list, so subtracting BuyRows*19 brings the first
            ' sell row back level with the first buy row. For example, 5 buy rows raise RefY by 95
            ' and ListOfSell is 95, so the first sell row lands at the header plus 19.
            ListOfSell = BuyRows * 19
            Dim SellRows As Integer = 0

            For i As Integer = 0 To Reccomendations.GetUpperBound(0)
                If Reccomendations(i).Action = "SELL" Then

                    SellRows = SellRows + 1
                    RefY = RefY + 19
                    Dim TextValue As String
                    TextValue = Reccomendations(i).MktName
                    e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + ShiftX, RefY - ListOfSell)
                    TextValue = FormatPercent(Reccomendations(i).TargetWgh, 2, , , )
                    e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + ShiftX + 145 + 20, RefY - ListOfSell, sf)
                    TextValue = FormatPercent(Reccomendations(i).BuySellPct, 2, , , )
                    e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + ShiftX + 180 + 30, RefY - ListOfSell, sf)
                    TextValue = FormatNumber(Reccomendations(i).BuySellValue, 0, , , )
                    e.Graphics.DrawString(TextValue, myFontTable, Brushes.Black, RefX + ShiftX + 235 + 55, RefY - ListOfSell, sf)

                    ' The sell list has the same 14-row cap and note as the buy list, with offsets
                    ' shifted by ShiftX and the rows lifted by ListOfSell.
                    If SellRows >= 14 Then
                        TextValue = "more sales not listed here..."
                        RefY = RefY + 19
                        e.Graphics.DrawString(TextValue, myFontTable, Brushes.Red, RefX + ShiftX + 235 + 55, RefY - ListOfSell, sf)
                        Exit For
                    End If

                End If
            Next

        End If


        ' The last page prints the backtest settings on the left and the return and volatility
        ' comparison on the right, followed by the backtest chart.
        If PageNum = MaxPages + 3 Then
            RefY = 100
            RefX = 40
            e.Graphics.DrawLine(myPen, RefX, RefY - 3, RefX + 410, RefY - 3)
            e.Graphics.DrawString("Backtest and future evolution (Monte Carlo simulation)", myFontSubTitle, Brushes.Black, RefX, RefY)
            e.Graphics.DrawLine(myPen, RefX, RefY + 22, RefX + 410, RefY + 22)
            RefY = RefY + 60

            e.Graphics.DrawString("Backtest settings", myFontstitle, Brushes.Black, RefX, RefY)
            e.Graphics.DrawString("Monte Carlo simulation settings", myFontstitle, Brushes.Black, RefX + 380, RefY)
            RefY = RefY + 30


            'TIME span
            Dim TextValue As String
            TextValue = "Time span: " & BackTime.Text
            e.Graphics.DrawString(TextValue, myFontsText, Brushes.Black, RefX, RefY)
            ' The two column headers sit 8 points above the settings line and are underlined by
            ' the dotted line drawn beneath them.
            e.Graphics.DrawString("Analysed ptf", myFontsText, Brushes.Black, RefX + 500, RefY - 8)
            e.Graphics.DrawLine(myPen2, RefX + 385, RefY + 14, RefX + 710, RefY + 14)

            e.Graphics.DrawString("Reccomended ptf", myFontsText, Brushes.Black, RefX + 600, RefY - 8)
            RefY = RefY + 20

            'rebalancing
            TextValue = "Rebalanced every: " & ComboRebalance.Text
            e.Graphics.DrawString(TextValue, myFontsText, Brushes.Black, RefX, RefY)
            e.Graphics.DrawString("Expected return", myFontsText, Brushes.Black, RefX + 380, RefY)
            ' The analysed-portfolio column reads lblPtfRet and lblPtfVol, while the recommended
            ' column reads lblExpRet and lblExpVol, 110 points further right.
            e.Graphics.DrawString(lblPtfRet.Text, myFontsText, Brushes.Black, RefX + 380 + 140, RefY)
            e.Graphics.DrawString(lblExpRet.Text, myFontsText, Brushes.Black, RefX + 380 + 250, RefY)
            RefY = RefY + 20

            'ref crncy
            TextValue = "Reference crncy: " & PtfCrncy.Text
            e.Graphics.DrawString(TextValue, myFontsText, Brushes.Black, RefX, RefY)
            e.Graphics.DrawString("Expected volatility", myFontsText, Brushes.Black, RefX + 380, RefY)
            e.Graphics.DrawString(lblPtfVol.Text, myFontsText, Brushes.Black, RefX + 380 + 140, RefY)
            e.Graphics.DrawString(lblExpVol.Text, myFontsText, Brushes.Black, RefX + 380 + 250, RefY)

            RefY = RefY + 35

            ' The backtest chart starts 25 points left of the margin and is 755 wide, so it is
            ' wider than the text blocks above it.
            Dim Img As New Rectangle(RefX - 25, RefY, 755, 513)
            BTChart.Printing.PrintPaint(e.Graphics, Img)
        End If

        ' The run always has MaxPages + 3 pages. For example, 85 holdings give 3 + 3 = 6 pages.
        ' Resetting the counter on the last page lets the next print start again at the holdings.
        If PageNum < 3 + MaxPages Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            PageNum = 0
        End If

        '************************************************************

        If EFChart.Series.Count > 0 AndAlso EFChart.Series(0).Name = "BaseEF" Then
            ' Screen sizes are restored after every page. Base frontier points that are not
            ' OrangeRed also get a DarkBlue border and AliceBlue fill, so any other colour they
            ' had before printing is replaced.
            For Each p As DataVisualization.Charting.DataPoint In EFChart.Series("BaseEF").Points

                If p.MarkerColor = Color.OrangeRed Then
                    p.MarkerSize = 8
                    p.MarkerBorderWidth = 2
                Else
                    p.MarkerSize = 7
                    p.MarkerBorderWidth = 1
                    p.MarkerBorderColor = Color.DarkBlue
                    p.MarkerColor = Color.AliceBlue
                End If

            Next
        End If

        If EFChart.Series.Count > 1 Then
            ' Enhanced frontier points are restored the same way but with DarkRed borders and
            ' Linen fill, which keeps the two frontiers visually distinct on screen.
            For Each p As DataVisualization.Charting.DataPoint In EFChart.Series("EnhancedEF").Points

                If p.MarkerColor = Color.OrangeRed Then
                    p.MarkerSize = 8
                    p.MarkerBorderWidth = 2
                Else
                    p.MarkerSize = 7
                    p.MarkerBorderWidth = 1
                    p.MarkerBorderColor = Color.DarkRed
                    p.MarkerColor = Color.Linen
                End If
            Next
            ' Client portfolio points come back larger than frontier points (12 if highlighted,
            ' otherwise 10) so they stay visible on top of both frontier series.
            For Each p As DataVisualization.Charting.DataPoint In EFChart.Series("ClientPtf").Points
                If p.MarkerColor = Color.OrangeRed Then
                    p.MarkerSize = 12
                    p.MarkerBorderWidth = 3
                Else
                    p.MarkerSize = 10
                    p.MarkerBorderWidth = 2
                    p.MarkerBorderColor = Color.DarkBlue
                    p.MarkerColor = Color.AliceBlue
                End If
            Next
        End If

    End Sub

End Class
