' Parses day-first and year-first date text, and scrapes HTML tables of market prices, adjusted
' prices, FX rates and fund prices from pages fetched through GetHtmlCode. It also reads bond
' prices and names from two exchange pages fetched through GetHtmlCodeBis. The table scrapers
' share one pattern: cut the page down to its first table, then repeatedly find a row boundary,
' grow the result array by one and read fixed-order cells into a structure. The login helpers read
' the main form's status label, and InternetConnection probes a fixed external address. No state
' is kept between calls, and each scraper fetches its page afresh.
Partial Module WebFunctions
    ''' <summary>
    ''' Splits day, month and year on the first separator found, trying slash, then hyphen, then
    ''' dot. Only that separator is searched for again, so it must also divide the month from the
    ''' year.
    ''' </summary>
    Public Function GetDateDMY(ByVal testo As String) As Date
        Dim dy, mth, yr As Integer
        Dim pos As Integer
        pos = InStr(testo, "/")
        If pos > 0 Then
            dy = CInt(Mid(testo, 1, pos - 1))
            ' Drops the day and its separator, so the month is the text before the next separator
            ' and the year is everything after it.
            testo = Mid(testo, pos + 1, Len(testo))
            mth = CInt(Mid(testo, 1, InStr(testo, "/") - 1))
            yr = CInt(Mid(testo, InStr(testo, "/") + 1))
            Return DateSerial(yr, mth, dy)
        Else
            pos = InStr(testo, "-")
            If pos > 0 Then
                dy = CInt(Mid(testo, 1, pos - 1))
                testo = Mid(testo, pos + 1, Len(testo))
                mth = CInt(Mid(testo, 1, InStr(testo, "-") - 1))
                yr = CInt(Mid(testo, InStr(testo, "-") + 1))
                Return DateSerial(yr, mth, dy)
            Else
                pos = InStr(testo, ".")
                If pos > 0 Then
                    dy = CInt(Mid(testo, 1, pos - 1))
                    testo = Mid(testo, pos + 1, Len(testo))
                    mth = CInt(Mid(testo, 1, InStr(testo, ".") - 1))
                    yr = CInt(Mid(testo, InStr(testo, ".") + 1))
                    Return DateSerial(yr, mth, dy)
                Else
                    ' Text with no separator gives DateSerial(1990, 30, 12). DateSerial rolls
                    ' month 30 forward by two years and six months, which gives the 12th of June
                    ' 1992.
                    Return DateSerial(1990, 30, 12)
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Mirror of GetDateDMY with the first field read as the year and the last as the day. It uses
    ''' the same separator order and the same fallback for text with no separator.
    ''' </summary>
    Public Function GetDateYMD(ByVal testo As String) As Date
        Dim dy, mth, yr As Integer
        Dim pos As Integer
        pos = InStr(testo, "/")
        If pos > 0 Then
            yr = CInt(Mid(testo, 1, pos - 1))
            testo = Mid(testo, pos + 1, Len(testo))
            mth = CInt(Mid(testo, 1, InStr(testo, "/") - 1))
            dy = CInt(Mid(testo, InStr(testo, "/") + 1))
            Return DateSerial(yr, mth, dy)
        Else
            pos = InStr(testo, "-")
            If pos > 0 Then
                yr = CInt(Mid(testo, 1, pos - 1))
                testo = Mid(testo, pos + 1, Len(testo))
                mth = CInt(Mid(testo, 1, InStr(testo, "-") - 1))
                dy = CInt(Mid(testo, InStr(testo, "-") + 1))
                Return DateSerial(yr, mth, dy)
            Else
                pos = InStr(testo, ".")
                If pos > 0 Then
                    yr = CInt(Mid(testo, 1, pos - 1))
                    testo = Mid(testo, pos + 1, Len(testo))
                    mth = CInt(Mid(testo, 1, InStr(testo, ".") - 1))
                    dy = CInt(Mid(testo, InStr(testo, ".") + 1))
                    Return DateSerial(yr, mth, dy)
                Else
                    Return DateSerial(1990, 30, 12)
                End If
            End If
        End If

    End Function


    ''' <summary>
    ''' Reads the rows of the first table on the page for MktCode. Each row after a boundary
    ''' supplies five cells in the order code, date, price, name, currency. If no boundary is found,
    ''' the result is a one-element array whose fields are unset.
    ''' </summary>
    Public Function GetMktPrices(ByVal MktCode As String) As PublicStructures.MktPrices()
        Dim TableMktPrices() As PublicStructures.MktPrices
        ReDim TableMktPrices(0)
        Dim html As String = GetHtmlCode(URLMktPrices(MktCode))
        html = ExtractString(html, "<table", "</table")
        Dim pos, i As Integer
        ' The loop bound only caps the number of passes. Each pass that finds a row boundary
        ' consumes one row, and passes after the last boundary do nothing.
        For i = 0 To html.Length
            pos = InStr(html, "</tr><tr>")
            If pos > 0 Then
                html = GetRightTxt(html, pos)
                ' While slot 0 still has no code, the first row is written into it. Later rows
                ' grow the array by one, and Preserve keeps the earlier entries.
                If IsNothing(TableMktPrices(0).MktCode) Then
                    ReDim Preserve TableMktPrices(0)
                Else
                    ReDim Preserve TableMktPrices(TableMktPrices.GetUpperBound(0) + 1)
                End If
                TableMktPrices(TableMktPrices.GetUpperBound(0)).MktCode = ExtractString(html, "<td>", "</td>")
                ' Finds where the text of the cell just read occurs and hands that position to
                ' GetRightTxt. The same ExtractString call, repeated below, then reads the
                ' following cell.
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)

                TableMktPrices(TableMktPrices.GetUpperBound(0)).PriceDt = CDate(ExtractString(html, "<td>", "</td>"))
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)
                ' Dots become commas before CDbl, so 12.5 becomes 12,5, which converts to twelve
                ' and a half under a culture that uses a comma as the decimal mark.
                TableMktPrices(TableMktPrices.GetUpperBound(0)).PriceVal = CDbl(Replace(ExtractString(html, "<td>", "</td>"), ".", ","))
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)
                TableMktPrices(TableMktPrices.GetUpperBound(0)).MktName = ExtractString(html, "<td>", "</td>")
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)
                TableMktPrices(TableMktPrices.GetUpperBound(0)).MktCrncy = ExtractString(html, "<td>", "</td>")
            End If
        Next
        Return TableMktPrices
    End Function

    ''' <summary>
    ''' Same row parsing as GetMktPrices, with the requested target currency copied into each row.
    ''' No currency conversion happens here.
    ''' </summary>
    Public Function GetAdjMktPrices(ByVal MktCode As String, ByVal TargetCrncy As String) As PublicStructures.MktPricesAdj()
        Dim TableAdjMktPrices() As PublicStructures.MktPricesAdj
        ReDim TableAdjMktPrices(0)
        Dim html As String = GetHtmlCode(URLMktPrices(MktCode))
        html = ExtractString(html, "<table", "</table")
        Dim pos, i As Integer
        For i = 0 To html.Length

            pos = InStr(html, "</tr><tr>")

            If pos > 0 Then
                html = GetRightTxt(html, pos)
                If IsNothing(TableAdjMktPrices(0).MktCode) Then
                    ReDim Preserve TableAdjMktPrices(0)
                Else
                    ReDim Preserve TableAdjMktPrices(TableAdjMktPrices.GetUpperBound(0) + 1)
                End If
                TableAdjMktPrices(TableAdjMktPrices.GetUpperBound(0)).MktCode = ExtractString(html, "<td>", "</td>")

                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)

                TableAdjMktPrices(TableAdjMktPrices.GetUpperBound(0)).PriceDt = CDate(ExtractString(html, "<td>", "</td>"))
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)
                TableAdjMktPrices(TableAdjMktPrices.GetUpperBound(0)).PriceVal = CDbl(Replace(ExtractString(html, "<td>", "</td>"), ".", ","))
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)
                TableAdjMktPrices(TableAdjMktPrices.GetUpperBound(0)).MktName = ExtractString(html, "<td>", "</td>")
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)
                TableAdjMktPrices(TableAdjMktPrices.GetUpperBound(0)).MktCrncy = ExtractString(html, "<td>", "</td>")
                TableAdjMktPrices(TableAdjMktPrices.GetUpperBound(0)).TargetCrncy = TargetCrncy

            End If
        Next
        Return TableAdjMktPrices
    End Function
    ''' <summary>
    ''' Parses FX rows of four cells in the order first currency, second currency, date, rate. The
    ''' rate uses the same dot-to-comma conversion as the price readers.
    ''' </summary>
    Public Function GetFxRates(ByVal FX2 As String) As PublicStructures.FxRates()
        Dim TableFxRates() As PublicStructures.FxRates
        ReDim TableFxRates(0)
        Dim html As String = GetHtmlCode(URLFxRates(FX2))
        html = ExtractString(html, "<table", "</table")
        Dim pos, i As Integer
        For i = 0 To html.Length
            pos = InStr(html, "</tr><tr>")
            If pos > 0 Then
                html = GetRightTxt(html, pos)
                ' Fx1 plays the role that MktCode has in the price readers: an unset Fx1 in slot 0
                ' means no row has been stored yet.
                If IsNothing(TableFxRates(0).Fx1) Then
                    ReDim Preserve TableFxRates(0)
                Else
                    ReDim Preserve TableFxRates(TableFxRates.GetUpperBound(0) + 1)
                End If
                TableFxRates(TableFxRates.GetUpperBound(0)).Fx1 = ExtractString(html, "<td>", "</td>")
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)
                TableFxRates(TableFxRates.GetUpperBound(0)).Fx2 = ExtractString(html, "<td>", "</td>")
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)
                TableFxRates(TableFxRates.GetUpperBound(0)).FxDate = CDate(ExtractString(html, "<td>", "</td>"))
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
                html = GetRightTxt(html, pos)
                TableFxRates(TableFxRates.GetUpperBound(0)).FxRate = CDbl(Replace(ExtractString(html, "<td>", "</td>"), ".", ","))
                pos = InStr(html, ExtractString(html, "<td>", "</td>"))
            End If
        Next
        Return TableFxRates
    End Function
    ''' <summary>
    ''' Unlike the other table readers, this returns Nothing when the fetched page has no table at
    ''' all. It reads cells through ExtractStringAdvanced, chaining each call on the RestAtRight of
    ''' the previous one instead of searching for the cell text. The cell order here is code,
    ''' currency, date, price, name.
    ''' </summary>
    Public Function GetFndEtpPrices(ByVal AssetID As String, ByVal Curr As String) As PublicStructures.MktPrices()
        Dim TablePrices() As PublicStructures.MktPrices
        ReDim TablePrices(0)
        ' If a table exists but has no row boundary, the caller gets this single entry with price
        ' 0.
        TablePrices(0).PriceVal = 0
        Dim html As PublicStructures.ManagedText
        html.Original = GetHtmlCode(URLFndEtpPrices(AssetID, Curr))
        If InStr(html.Original, "<table") <= 0 Then
            GetFndEtpPrices = Nothing
        Else
            html = ExtractStringAdvanced(html.Original, "<table", "</table")
            ' Only the table's inner text is kept for the row loop.
            html.Original = html.Extracted
            Dim pos, i As Integer
            For i = 0 To html.Original.Length
                pos = InStr(html.Original, "</tr><tr>")
                If pos > 0 Then
                    html.Original = GetRightTxt(html.Original, pos)

                    If IsNothing(TablePrices(0).MktCode) Then
                        ReDim Preserve TablePrices(0)
                    Else
                        ReDim Preserve TablePrices(TablePrices.GetUpperBound(0) + 1)
                    End If
                    Dim myTmpSt As PublicStructures.ManagedText
                    myTmpSt = ExtractStringAdvanced(html.Original, "<td>", "</td>")
                    TablePrices(TablePrices.GetUpperBound(0)).MktCode = myTmpSt.Extracted
                    myTmpSt = ExtractStringAdvanced(myTmpSt.RestAtRight, "<td>", "</td>")
                    TablePrices(TablePrices.GetUpperBound(0)).MktCrncy = myTmpSt.Extracted
                    myTmpSt = ExtractStringAdvanced(myTmpSt.RestAtRight, "<td>", "</td>")
                    TablePrices(TablePrices.GetUpperBound(0)).PriceDt = CDate(myTmpSt.Extracted)
                    myTmpSt = ExtractStringAdvanced(myTmpSt.RestAtRight, "<td>", "</td>")
                    ' The decimal mark is handled by PublicFunctions.FixDecimalPoint rather than
                    ' by the inline Replace the other readers use.
                    TablePrices(TablePrices.GetUpperBound(0)).PriceVal = CDbl(PublicFunctions.FixDecimalPoint(myTmpSt.Extracted))
                    myTmpSt = ExtractStringAdvanced(myTmpSt.RestAtRight, "<td>", "</td>")
                    TablePrices(TablePrices.GetUpperBound(0)).MktName = myTmpSt.Extracted
                    ' Continuing from the text after the last cell makes the next boundary search
                    ' start past this row.
                    html.Original = myTmpSt.RestAtRight
                End If

            Next
            Return TablePrices
        End If


    End Function

    ''' <summary>
    ''' The result depends only on whether the main form's status label reads exactly Connected.
    ''' </summary>
    Public Function CheckLogin(ByVal html As String) As Boolean

        Dim LoginStatus As Boolean = False

        If frmMain.Tools_Status.Text = "Connected" Then
            LoginStatus = True
        End If
        Return LoginStatus
    End Function

    ''' <summary>
    ''' Returns On or Off from the same status-label test as CheckLogin.
    ''' </summary>
    Public Function UserStatus() As String

        Dim LoginStatus As String = "Off"

        If frmMain.Tools_Status.Text = "Connected" Then
            LoginStatus = "On"
        End If
        Return LoginStatus
    End Function
    ''' <summary>
    ''' Returns True only if a request to a fixed external address completes. Any exception raised
    ''' while getting the response returns False.
    ''' </summary>
    Public Function InternetConnection() As Boolean

        Dim objWR As Net.WebRequest = Net.WebRequest.Create("http://www.google.com/")
        Dim objResp As Net.WebResponse

        Try
            objResp = objWR.GetResponse
            ' The response is closed at once, because only its arrival matters.
            objResp.Close()
            objWR = Nothing
            Dim result As Boolean = True

            Return result
        Catch ex As Exception
            objWR = Nothing
            Dim result As Boolean = False
            Return result
        End Try
    End Function

    ''' <summary>
    ''' Fetches the page that URLRetSigma builds for MktCode and returns the StartDate that
    ''' ParseRetsAndVols derives from it.
    ''' </summary>
    Public Function LastDate(ByVal MktCode As String) As Date
        Return ParseRetsAndVols(GetHtmlCode(URLRetSigma(MktCode))).StartDate
    End Function

    ''' <summary>
    ''' Reads the first data row of the page that URLSingleRhoPair builds for MM01 and MM01, and
    ''' parses its first cell as a day-first date. If the page has no row boundary, the default Date
    ''' value is returned.
    ''' </summary>
    Public Function LastRhoDate() As Date
        Dim curdate As Date
        Dim html As String
        html = GetHtmlCode(URLSingleRhoPair("MM01", "MM01"))

        Dim findTRindex, FindTableEnd, findFirstTD As Integer
        Dim fintTRstring, FindTableEndString, FirstTDdString, TableEndString As String

        fintTRstring = "</tr><tr>"
        FindTableEndString = "</tr>"
        FirstTDdString = "<td>"
        TableEndString = "</table>"

        findTRindex = InStr(html, fintTRstring)
        ' Keeps everything after the first character of the boundary. When there is no boundary,
        ' findTRindex is 0 and the whole page is kept, but the check below then skips parsing.
        fintTRstring = Right(html, (Len(html) - findTRindex))

        FindTableEnd = InStr(fintTRstring, TableEndString) + Len(TableEndString)

        ' Trims the row text so it ends just after the closing table tag.
        fintTRstring = Left(fintTRstring, FindTableEnd)

        If findTRindex > 0 Then
            findFirstTD = InStr(fintTRstring, FirstTDdString)

            ' Len of an Integer is 4, the same as the length of <td>, so this keeps only the text
            ' after the tag. With <td> at position 3 of a 20-character string, Right keeps 20 - 3
            ' - 4 + 1 = 14 characters, which start at position 7.
            fintTRstring = Right(fintTRstring, Len(fintTRstring) - findFirstTD - Len(findFirstTD) + 1)

            Dim DateRho As String
            DateRho = Mid(fintTRstring, 1, InStr(fintTRstring, "</td>") - 1)
            Dim tempdate As Date
            ' The cell is read by fixed positions: characters 1-2 as the day, 4-5 as the month and
            ' 7-10 as the year. The text therefore has to be zero-padded, with any one-character
            ' separator.
            tempdate = DateSerial(CInt(Mid(DateRho, 7, 4)), CInt(Mid(DateRho, 4, 2)), CInt(Mid(DateRho, 1, 2)))

            curdate = tempdate
        End If
        Return curdate
    End Function

    ''' <summary>
    ''' Fetches the bond page for the ISIN. The price is the text between the first &gt; and &lt;
    ''' after the marker, and the name comes from the first h1 heading.
    ''' </summary>
    Public Function GetBerlinPrice(ByVal isin As String) As PublicStructures.BondInfo
        Dim info As PublicStructures.BondInfo
        Dim LastTag As String
        Dim html As String
        ' tmpRnd holds one double-quote character, so the marker is _last followed by a quote.
        Dim tmpRnd As String = """"
        Dim HtmlRqst As String = "_last" & tmpRnd
        html = GetHtmlCodeBis("http://www.boerse-berlin.com/index.php/Bonds?isin=" & isin)


        LastTag = GetRightTxt(html, InStr(html, HtmlRqst))

        LastTag = ExtractString(LastTag, ">", "<")

        info.LastPrice = CDbl(FixDecimalPoint(LastTag))
        info.BondNAme = ExtractString(html, "<h1>", "</h1>")
        ' Each Replace turns a two-character sequence into one accented letter, the pattern seen
        ' when UTF-8 bytes are read as single-byte text.
        info.BondNAme = Replace(info.BondNAme, "Ã–", "Ö")
        info.BondNAme = Replace(info.BondNAme, "Ã¼", "ü")
        info.BondNAme = Replace(info.BondNAme, "Ã¤", "ä")
        info.BondNAme = Replace(info.BondNAme, "ÃŸ", "ß")
        info.BondNAme = Replace(info.BondNAme, "Ã¶", "ö")
        info.BondNAme = Replace(info.BondNAme, "Ã³", "ó")
        info.BondNAme = Replace(info.BondNAme, "Ã©", "é")
        info.BondNAme = Replace(info.BondNAme, "Ã¨", "è")
        ' A heading equal to this generic title is treated as no bond found, so the price is reset
        ' to 0 and the name to empty.
        If info.BondNAme = "B&ouml;rse Berlin Xontro Trading" Then
            info.LastPrice = 0
            info.BondNAme = ""
        End If


        Return info
    End Function
    ''' <summary>
    ''' Reads the closing price and the description from the detail page for the ISIN, each as the
    ''' first table cell after its Italian label. A page that comes back as Nothing gives price 0
    ''' and an empty name.
    ''' </summary>
    Public Function GetEtlxPrice(ByVal isin As String) As PublicStructures.BondInfo
        Dim info As PublicStructures.BondInfo
        Dim LastTag As String
        Dim html As String
        Dim tmpRnd As String = """"
        Dim HtmlRqst As String = "Prezzo di chiusura"
        html = GetHtmlCodeBis("http://www.eurotlx.com/it/strumenti/dettaglio/" & isin)

        If html Is Nothing Then
            info.LastPrice = 0
            info.BondNAme = ""
            Return info
        End If

        LastTag = GetRightTxt(html, InStr(html, HtmlRqst))

        LastTag = ExtractString(LastTag, "<td>", "</td>")

        info.LastPrice = CDbl(FixDecimalPoint(LastTag))
        HtmlRqst = "Descrizione"
        LastTag = GetRightTxt(html, InStr(html, HtmlRqst))

        info.BondNAme = ExtractString(LastTag, "<td>", "</td>")
        info.BondNAme = Replace(info.BondNAme, "Ã–", "Ö")
        info.BondNAme = Replace(info.BondNAme, "Ã¼", "ü")
        info.BondNAme = Replace(info.BondNAme, "Ã¤", "ä")
        info.BondNAme = Replace(info.BondNAme, "ÃŸ", "ß")
        info.BondNAme = Replace(info.BondNAme, "Ã¶", "ö")
        info.BondNAme = Replace(info.BondNAme, "Ã³", "ó")
        info.BondNAme = Replace(info.BondNAme, "Ã©", "é")
        info.BondNAme = Replace(info.BondNAme, "Ã¨", "è")
        ' Same reset check as GetBerlinPrice, against the same title text.
        If info.BondNAme = "B&ouml;rse Berlin Xontro Trading" Then
            info.LastPrice = 0
            info.BondNAme = ""
        End If

        Return info
    End Function
  
End Module
