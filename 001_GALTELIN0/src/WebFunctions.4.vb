' Scrapes market data from public web pages by finding fixed Italian labels in the raw HTML and
' cutting out the text around them with ExtractString, ExtractStringOccurrence and GetRightTxt. It
' covers bond prices from EuroTLX and the MOT market, ETP and share prices from Borsa Italiana,
' Morningstar fund pages with their allocations and a derived duration and average rating, and
' benchmark tables by category or area. The downloads differ in how they fail: GetHtmlCodeTer
' returns an empty string, MorningstarGetHTTP lets the exception rise to MorningstarIT's Catch,
' and the bond functions test GetHtmlCodeBis's result for Nothing. The parsing depends on each
' page's current markup, so a change to any page's layout changes what these functions return.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net


Partial Module WebFunctions


    ''' <summary>
    ''' Returns the EuroTLX closing price and description for an ISIN, or price 0 with an empty name
    ''' when the page can't be read.
    ''' </summary>
    Public Function GetEtlxPriceBis(isin As String) As PublicStructures.BondInfo
        Dim strDoppio = """"
        Dim page As String
        Dim URL As String = "https://www.eurotlx.com/it/strumenti/dettaglio/" & isin
        Dim res As PublicStructures.BondInfo
        ' A Nothing page means the download failed, so both fields get their empty values instead
        ' of being parsed.
        page = GetHtmlCodeBis(URL)
        If page Is Nothing Then
            res.LastPrice = 0.0
            res.BondNAme = ""
        Else
            Dim HintOne As String = "Prezzo di chiusura"
            Dim PriceText As String
            ' The price is the first <td> cell that follows the first "Prezzo di chiusura" label;
            ' the name is taken the same way after "Descrizione".
            PriceText = GetRightTxt(page, InStr(page, HintOne, CompareMethod.Binary))
            PriceText = ExtractString(PriceText, "<td>", "</td>")
            res.LastPrice = FixDecimalPoint(PriceText)
            HintOne = "Descrizione"
            PriceText = GetRightTxt(page, InStr(page, HintOne, CompareMethod.Binary))
            res.BondNAme = ExtractString(PriceText, "<td>", "</td>")

            ' Maps each listed two-character sequence in the name to a single accented letter;
            ' other sequences are left unchanged.
            res.BondNAme = Replace(res.BondNAme, "Ã–", "Ö")
            res.BondNAme = Replace(res.BondNAme, "Ã¼", "ü")
            res.BondNAme = Replace(res.BondNAme, "Ã¤", "ä")
            res.BondNAme = Replace(res.BondNAme, "ÃŸ", "ß")
            res.BondNAme = Replace(res.BondNAme, "Ã¶", "ö")
            res.BondNAme = Replace(res.BondNAme, "Ã³", "ó")
            res.BondNAme = Replace(res.BondNAme, "Ã©", "é")
            res.BondNAme = Replace(res.BondNAme, "Ã¨", "è")
            ' A description equal to this fixed label is treated as no listing, so the caller gets
            ' the same empty result as for a failed download.
            If res.BondNAme = "B&ouml;rse Berlin Xontro Trading" Then
                res.LastPrice = 0.0
                res.BondNAme = ""
            End If

        End If

        Return res
    End Function


    ''' <summary>
    ''' Same contract as GetEtlxPriceBis, but reads the official price from the Borsa Italiana MOT
    ''' page for the ISIN.
    ''' </summary>
    Public Function GetEuroMotPrice(isin As String) As PublicStructures.BondInfo
        Dim strDoppio = """"
        Dim page As String
        Dim URL As String = "http://www.borsaitaliana.it/borsa/obbligazioni/mot/euro-obbligazioni/scheda/" & isin & ".html"
        Dim res As PublicStructures.BondInfo
        page = GetHtmlCodeBis(URL)
        If page Is Nothing Then
            res.LastPrice = 0.0
            res.BondNAme = ""
        Else
            Dim HintOne As String = "Prezzo ufficiale"
            Dim FX As Integer
            Dim PriceText As String
            FX = InStr(page, HintOne, CompareMethod.Binary)
            ' With no "Prezzo ufficiale" label, res is returned without any field being set, so
            ' the name keeps its default value, not the "" used when the download fails.
            If FX <= 0 Then
                Return res
            End If
            PriceText = GetRightTxt(page, InStr(page, HintOne, CompareMethod.Binary))
            PriceText = ExtractString(PriceText, "<td>", "</td>")
            ' The price sits inside an inner tag of the cell, so the second cut keeps only the
            ' text between that tag's ">" and the next "<".
            PriceText = ExtractString(PriceText, ">", "<")


            res.LastPrice = FixDecimalPoint(PriceText)
            ' The name is the page title up to the "- Borsa Italiana" suffix, so any spaces before
            ' that suffix remain part of the name.
            res.BondNAme = ExtractString(page, "<title>", "- Borsa Italiana")
            If res.BondNAme = "B&ouml;rse Berlin Xontro Trading" Then
                res.LastPrice = 0.0
                res.BondNAme = ""
            End If
        End If
        Return res
    End Function


    ''' <summary>
    ''' Shows the local machine name from Dns.GetHostName in a message box and returns nothing to
    ''' the caller.
    ''' </summary>
    Public Sub GetHostName()

        'Can be used to get name
        Dim strHostName As String
        strHostName = System.Net.Dns.GetHostName()

        MessageBox.Show("Host Name: " & strHostName)

    End Sub


    ''' <summary>
    ''' Name, exchange and profile from the company overview of the ticker (GetYName reads the name).
    ''' </summary>
    Public Function GetStockInfo(ticker As String) As PublicStructures.StockInfo
        Dim Result As PublicStructures.StockInfo
        Dim Profile As PublicStructures.CompanyProfile = YahooFunctions.GetAV_CompanyOverview(ticker)
        Result.Name = Profile.Name
        Result.Exchange = Profile.Exchange
        Result.Profile = Profile.Description
        Return Result
    End Function
    Public Function ReutersSymbolLookup(testo As String) As PublicStructures.ReutersLookupResult()
        Dim Result As PublicStructures.ReutersLookupResult()
        Return Result
    End Function
    Public Function isReutSymbolValid(symbol As String) As Boolean
        Dim result As Boolean
        Return result
    End Function
    ''' <summary>
    ''' Gets the reference price and its date for an ETP with two downloads: a lookup by ISIN and
    ''' currency, then the detail page of the first record ParseEtpData returns.
    ''' </summary>
    Public Function EtpFromBorsaItaliana(ETP As EtpPrices.EtpRecord) As PublicStructures.MktPrices
        Dim htmlCode As String
        Dim PriceLine As String
        Dim ResOne As String
        Dim res As PublicStructures.MktPrices
        Dim PriceVal As Double
        Dim PriceDt As Date
        Dim ThirdURL As String
        Dim strDoppio As String = Chr(34)

        Dim myETPRecord = ParseEtpData(GetHtmlCode(URL_EtpByIsinCrncy(ETP.ISIN, ETP.Crncy)))

        ThirdURL = GetHtmlCodeTer(myETPRecord(0).URL)
        ResOne = "Prezzo di riferimento"
        ' Narrows the page in steps: the "Prezzo di riferimento" row up to "</tr>", then the span
        ' after the "-right" class marker, then CleanedText removes tabs and line breaks so the
        ' separators below match.
        PriceLine = [ExtractString](ThirdURL, ResOne, "</tr>")
        PriceLine = [ExtractString](PriceLine, "-right" & strDoppio, "/span>")
        PriceLine = [CleanedText](PriceLine)
        ' The cleaned span holds "price - date"; the price is the text before " -", parsed with
        ' "." as the decimal separator, so "12.34 - dd/mm/yyyy" gives 12.34.
        htmlCode = [ExtractString](PriceLine, ">" & strDoppio, " -")
        PriceVal = PriceValidation(htmlCode, ".")

        ' The date is the text after "- " up to the next "<", read as day-month-year by
        ' GetDateDMY.
        htmlCode = [ExtractString](PriceLine, "- ", "<")
        PriceDt = GetDateDMY(htmlCode)
        res.PriceVal = PriceVal
        res.PriceDt = PriceDt
        Return res
    End Function
    ''' <summary>
    ''' Fills a StockPrice for the ISIN from its Borsa Italiana detail page, whose address
    ''' GetStockURLbyISIN finds first; ISIN and Name are copied unchanged from the argument.
    ''' </summary>
    Public Function GetBorsaItalianaStockPrice(titolo As PublicStructures.StockPrice) As PublicStructures.StockPrice
        Dim Res As PublicStructures.StockPrice
        Res.ISIN = titolo.ISIN
        Res.Name = titolo.Name
        Res.URL = GetStockURLbyISIN(titolo.ISIN)

        Dim ThirdURL As String = GetHtmlCodeTer(Res.URL)

        ' The prices default to 0 and the date to today, so a price whose label is missing still
        ' comes back with today's date.
        Res.LastPrice = 0
        Res.PrezzoUfficiale = 0
        Res.PriceDate = Today
        Dim strDoppio As String = Chr(34)
        Dim htmlText As String
        Dim HtmlNumb As String

        htmlText = GetRightTxt(ThirdURL, InStr(ThirdURL, "Prezzo ufficiale", CompareMethod.Binary))
        ' The official price ends at the first space after the "-right" marker, while the last
        ' price below runs to "</span>"; both then have their spaces removed before
        ' FixDecimalPoint.
        HtmlNumb = [ExtractString](htmlText, "-right" & strDoppio & ">", " ")
        HtmlNumb = Replace(HtmlNumb, " ", "")
        Res.PrezzoUfficiale = FixDecimalPoint(HtmlNumb)

        htmlText = GetRightTxt(ThirdURL, InStr(ThirdURL, "Prezzo Ultimo Contratto", CompareMethod.Binary))
        HtmlNumb = [ExtractString](htmlText, "-right" & strDoppio & ">", "</span>")
        HtmlNumb = Replace(HtmlNumb, " ", "")
        Res.LastPrice = FixDecimalPoint(HtmlNumb)

        Return Res


    End Function

    ''' <summary>
    ''' The detail-page address is the third &lt;td&gt; cell of the ISIN search result page,
    ''' returned as found without any check.
    ''' </summary>
    Public Function GetStockURLbyISIN(isin As String) As String
        Dim URL As String = URL_BorsaItalianaByIsin(isin)
        Dim htmlCode As String = GetHtmlCode(URL)
        Dim scrittura As String = [ExtractStringOccurrence](htmlCode, "<td>", 3, "</td>")
        Return scrittura
    End Function

    ''' <summary>
    ''' Skips leading text such as a currency code up to the first digit or separator, then converts
    ''' the rest; any value CDbl rejects gives 0.0 instead of an error.
    ''' </summary>
    Public Function PriceValidation(testo As String, DecimalSep As String) As Double
        Dim StartZCH As Integer = 1

        ' Only "," and "." start a scan; with any other separator StartZCH stays 1 and the whole
        ' text is converted.
        If DecimalSep = "," Then
            ' The loop ends at Len - 1, so the last character is never tested; if only the last
            ' character is a digit, the scan keeps position 1. Example: "EUR 12,50" with "," stops
            ' at position 5, leaving "12,50".
            For i = 1 To Len(testo) - 1
                If IsNumeric(Mid(testo, i, 1)) Or Mid(testo, i, 1) = "," Then
                    StartZCH = i
                    Exit For
                End If
            Next
        End If

        If DecimalSep = "." Then

            For i = 1 To Len(testo) - 1
                If IsNumeric(Mid(testo, i, 1)) Or Mid(testo, i, 1) = "." Then
                    StartZCH = i
                    Exit For
                End If
            Next

        End If


        testo = Mid(testo, StartZCH)
        testo = FixDecimalPoint(testo)
        Try
            Return CDbl(testo)
        Catch ex As Exception
            Return 0.0
        End Try
    End Function


    ''' <summary>
    ''' Downloads a page and returns its text, or String.Empty on any exception, so callers get an
    ''' empty string to parse instead of an error.
    ''' </summary>
    Public Function GetHtmlCodeTer(WebAddress As String) As String
        Dim htmlCode As String

        Dim http As System.Net.HttpWebRequest
        Dim myResponse As System.Net.HttpWebResponse
        Dim reader As StreamReader

        htmlCode = String.Empty
        Try
            http = HttpWebRequest.Create(WebAddress)
            ' Sends a fixed browser User-Agent header with the request instead of the default
            ' empty one.
            http.UserAgent = "Mozilla/5.0 (Windows NT 6.1; Trident/7.0; rv:11.0) like Gecko"
            myResponse = http.GetResponse
            Using myResponse
                reader = New StreamReader(myResponse.GetResponseStream)
                Using reader
                    htmlCode = reader.ReadToEnd
                End Using
            End Using

        Catch ex As WebException
            ' An HTTP error response still holds a connection, so it is closed before the empty
            ' string is returned.
            If ex.Response IsNot Nothing Then ex.Response.Close()
        Catch ex As Exception

        End Try
        Return htmlCode
    End Function
    ''' <summary>
    ''' Removes only tab, line feed, vertical tab, form feed and carriage return; spaces stay, so
    ''' labels that span lines in the source can match once the breaks are gone.
    ''' </summary>
    Public Function CleanedText(text As String) As String
        text = Replace(text, Chr(9), "")
        text = Replace(text, Chr(10), "")
        text = Replace(text, Chr(11), "")
        text = Replace(text, Chr(12), "")
        text = Replace(text, Chr(13), "")
        Return text
    End Function

    ''' <summary>
    ''' Builds a Fund from a Morningstar fund page: name, ISIN, currency, NAV, NAV date and
    ''' Assogestioni category from the page itself, and allocations from helpers that each download
    ''' the same URL again. Any exception, including a failed download, ends parsing and its message
    ''' goes to GenericError.
    ''' </summary>
    Public Function MorningstarIT(URL As String) As Fund
        Dim strDoppio As String = """"
        Dim separatore As String = "|"
        Dim UnoticaryString As String = "NAV<span class"
        Dim DecimalSep As String = ","
        Dim PriceIntroducer As String = "=" & strDoppio & "heading" & strDoppio & "><br />"
        Dim AppCateg As String = "Categoria Assogestioni"
        Dim DateFormat As String = "DMY"


        Dim Res As Fund
        Try
            Dim PageText As String = MorningstarGetHTTP(URL)
            ' A reply without "DOCTYPE" is not treated as a fund page: only PRICE_DT is set, to a
            ' fixed date, before returning.
            If InStr(PageText, "DOCTYPE", CompareMethod.Binary) <= 0 Then
                Res.PRICE_DT = DateSerial(1990, 30, 12)
                Return Res
            End If
            Dim SearchHint As String
            Dim ProcessText As String
            Dim HtmlCurrency As String


            SearchHint = ExtractString(PageText, "<title>", "</title>")
            ' The title is split at "|": the text before it becomes NAME and the text after it
            ' ISIN. With no "|", Mid gets a length of -1 and raises, and the Catch records the
            ' error in GenericError.
            ProcessText = Mid(SearchHint, 1, InStr(SearchHint, separatore, CompareMethod.Binary) - Len(separatore))
            Res.NAME = CleanedText(ProcessText)
            ProcessText = Mid(SearchHint, InStr(SearchHint, separatore, CompareMethod.Binary) + Len(separatore))
            Res.ISIN = CleanedText(ProcessText)

            'Controllo Divisa
            ProcessText = Mid(PageText, InStr(PageText, UnoticaryString, CompareMethod.Binary) + Len(UnoticaryString), 500)
            Dim [friend] As String = "line text" & strDoppio & ">"
            ' The currency is the three characters after the first "line text" cell within 500
            ' characters of the NAV label, and the price is the text between that code and
            ' "</td>".
            HtmlCurrency = Mid(ProcessText, InStr(ProcessText, [friend], CompareMethod.Binary) + Len([friend]), 3)

            Dim PageCurrency As String = HtmlCurrency
            ' Pence codes are stored as GBP and the price is divided by 100 below, so a NAV of
            ' 1250 in GBX is saved as 12.5 GBP.
            If HtmlCurrency = "GBX" Or HtmlCurrency = "GBx" Or HtmlCurrency = "GBp" Then HtmlCurrency = "GBP"
            Res.CRNCY = HtmlCurrency
            ProcessText = ExtractString(ProcessText, PageCurrency, "</td>")

            Res.PRICE_VAL = PriceValidation(ProcessText, DecimalSep)
            If PageCurrency <> HtmlCurrency Then Res.PRICE_VAL = Res.PRICE_VAL / 100
            ProcessText = Mid(PageText, InStr(PageText, UnoticaryString, CompareMethod.Binary) + Len(UnoticaryString), 500)


            Dim Datavalue As String


            ' The NAV date is the ten characters after the heading cell's <br /> in the same
            ' 500-character window, which fits a dd/mm/yyyy date.
            Datavalue = Mid(ProcessText, InStr(ProcessText, PriceIntroducer, CompareMethod.Binary) + Len(PriceIntroducer), 10)


            ' DateFormat is always "DMY" here, so GetDateDMY is always the parser used.
            If DateFormat = "DMY" Then
                Res.PRICE_DT = GetDateDMY(Datavalue)
            End If

            Dim AppString As String = strDoppio & "line text" & strDoppio & ">"
            ' The Assogestioni category is the text after the first "line text" cell within 500
            ' characters of its label, cut at "</td>"; with no "</td>" in those 300 characters,
            ' Left gets -1 and raises into the Catch.
            ProcessText = Mid(PageText, InStr(PageText, AppCateg, CompareMethod.Binary) + Len(AppCateg), 500)
            Datavalue = Mid(ProcessText, InStr(ProcessText, AppString, CompareMethod.Binary) + Len(AppString), 300)
            Datavalue = Left(Datavalue, InStr(Datavalue, "</td>", CompareMethod.Binary) - 1)
            Res.ASSOGEST = Datavalue


            ' Each of these helpers calls MorningstarGetHTTP itself, so one fund costs six
            ' downloads of the same URL.
            Res.MORN_CATEGORY = MorningstarCategory(URL)
            Res.CLASS_ALLOCATION = MorningstarAstAlloc(URL)
            Res.RTG_ALLOCATION = MorningstarRatingAlloc(URL)
            Res.MATURITY_ALLOCATION = MorningstarMaturityAlloc(URL)
            Res.GEO_ALLOCATION = MorningstarGeoAlloc(URL)

            ' Estimates duration from the maturity fractions: each bucket counts at a point inside
            ' it times 0.9, and the over-30 bucket counts at 30 times 0.95. Example: half in 1–3
            ' and half in 7–10 gives 0.5·2·0.9 + 0.5·8.5·0.9 = 4.725.
            Res.AVG_DUR = 0
            Res.AVG_DUR += Res.MATURITY_ALLOCATION.PCT_1_3 * 2 * 0.9
            Res.AVG_DUR += Res.MATURITY_ALLOCATION.PCT_3_5 * 4 * 0.9
            Res.AVG_DUR += Res.MATURITY_ALLOCATION.PCT_5_7 * 6 * 0.9
            Res.AVG_DUR += Res.MATURITY_ALLOCATION.PCT_7_10 * 8.5 * 0.9
            Res.AVG_DUR += Res.MATURITY_ALLOCATION.PCT_10_15 * 12.5 * 0.9
            Res.AVG_DUR += Res.MATURITY_ALLOCATION.PCT_15_20 * 17.5 * 0.9
            Res.AVG_DUR += Res.MATURITY_ALLOCATION.PCT_20_30 * 25 * 0.9
            Res.AVG_DUR += Res.MATURITY_ALLOCATION.PCT_oltre30 * 30 * 0.95

            Dim nScore As Double = 0
            Dim HigherGradeAlloc As Double = 0
            Dim BelowInvestGradeAlloc As Double = 0

            ' Despite its name, HigherGradeAlloc adds up every rated bucket from AAA down to B, so
            ' what stays below 1 is the share with no listed rating, and that share is scored at
            ' 21.
            HigherGradeAlloc = Res.RTG_ALLOCATION.AAA + Res.RTG_ALLOCATION.AA + Res.RTG_ALLOCATION.A
            HigherGradeAlloc += Res.RTG_ALLOCATION.BBB + Res.RTG_ALLOCATION.BB + Res.RTG_ALLOCATION.B

            BelowInvestGradeAlloc = 1 - HigherGradeAlloc
            nScore += Res.RTG_ALLOCATION.AAA * 1
            nScore += Res.RTG_ALLOCATION.AA * 3
            nScore += Res.RTG_ALLOCATION.A * 6
            nScore += Res.RTG_ALLOCATION.BBB * 9
            nScore += Res.RTG_ALLOCATION.BB * 12
            nScore += Res.RTG_ALLOCATION.B * 15
            nScore += BelowInvestGradeAlloc * 21

            ' Math.Round rounds halves to even: half AAA and half A scores 0.5·1 + 0.5·6 = 3.5,
            ' which rounds to 4 and maps to "AA-".
            nScore = Math.Round(nScore, 0)


            ' Only scores 1 to 16 set AVG_RTG. A page with no rating rows scores 21, and AVG_RTG
            ' is then left unset.
            Select Case nScore
                Case 1
                    Res.AVG_RTG = "AAA"
                Case 2
                    Res.AVG_RTG = "AA+"
                Case 3
                    Res.AVG_RTG = "AA"
                Case 4
                    Res.AVG_RTG = "AA-"
                Case 5
                    Res.AVG_RTG = "A+"
                Case 6
                    Res.AVG_RTG = "A"
                Case 7
                    Res.AVG_RTG = "A-"
                Case 8
                    Res.AVG_RTG = "BBB+"
                Case 9
                    Res.AVG_RTG = "BBB"
                Case 10
                    Res.AVG_RTG = "BBB-"
                Case 11
                    Res.AVG_RTG = "BB+"
                Case 12
                    Res.AVG_RTG = "BB"
                Case 13
                    Res.AVG_RTG = "BB-"
                Case 14
                    Res.AVG_RTG = "B+"
                Case 15
                    Res.AVG_RTG = "B"
                Case 16
                    Res.AVG_RTG = "B-"

            End Select

        Catch ex As Exception
            ' The message is only stored when it is not empty; the partly filled Res is returned
            ' in both cases.
            If ex.Message <> "" Then
                Res.GenericError = ex.Message.ToString
            End If

        End Try
        Return Res
    End Function
    ''' <summary>
    ''' Area weights of the equity part, in percent as the page shows them: FromAreaToBenchmark
    ''' scales its benchmark weights by them, and Morningstar keeps those on a 0–100 scale.
    ''' </summary>
    Public Function MorningstarGeoAlloc(url As String) As GeoAlloc
        Dim result As GeoAlloc
        ' Downloads the page again instead of sharing the one from MorningstarIT; a missing area
        ' row gives 0 for that area.
        Dim PageText As String = MorningstarGetHTTP(url)
        result.AFRICA_WGH = MorningstarLineNumber(PageText, "Africa")
        result.ASIA_DM_WGH = MorningstarLineNumber(PageText, "Asia Sviluppata")
        result.ASIA_EM_WGH = MorningstarLineNumber(PageText, "Asia Emergente")
        result.AUSTRALASIA_WGH = MorningstarLineNumber(PageText, "Australasia")
        result.CANADA_WGH = MorningstarLineNumber(PageText, "Canada")
        result.EUROZONA_WGH = MorningstarLineNumber(PageText, "Eurozona")
        result.EU_EM_WGH = MorningstarLineNumber(PageText, "Europa Emergente")
        result.EU_ExEUR_WGH = MorningstarLineNumber(PageText, "Europa ex Euro")
        result.JAPAN_WGH = MorningstarLineNumber(PageText, "Giappone")
        result.LATAM_WGH = MorningstarLineNumber(PageText, "America Latina")
        result.MIDDLE_EAST_WGH = MorningstarLineNumber(PageText, "Medio Oriente")
        result.UK_WGH = MorningstarLineNumber(PageText, "Regno Unito")
        result.USA_WGH = MorningstarLineNumber(PageText, "Stati Uniti")
        Return result
    End Function
    ''' <summary>
    ''' Asset class weights of the fund page, in percent as the page shows them (Morningstar
    ''' divides them by 100 for its chart).
    ''' </summary>
    Public Function MorningstarAstAlloc(url As String) As ClassAlloc
        Dim result As ClassAlloc
        Dim PageText As String = MorningstarGetHTTP(url)
        result.EquityWgh = MorningstarLineNumber(PageText, "Azioni")
        result.BondWgh = MorningstarLineNumber(PageText, "Obbligazioni")
        result.CashWgh = MorningstarLineNumber(PageText, "Liquidità")
        result.OtherWgh = MorningstarLineNumber(PageText, "Altro")
        Return result
    End Function

    ''' <summary>
    ''' The Morningstar category, read like the Assogestioni one; "" when the page has none.
    ''' </summary>
    Public Function MorningstarCategory(url As String) As String
        Dim result As String
        result = MorningstarLineText(MorningstarGetHTTP(url), "Categoria Morningstar")
        Return result
    End Function
    ''' <summary>
    ''' Maturity buckets of the bond part: page percentages returned as fractions of 1.
    ''' </summary>
    Public Function MorningstarMaturityAlloc(url As String) As MaturityAlloc
        Dim result As MaturityAlloc
        Dim PageText As String = MorningstarGetHTTP(url)
        result.PCT_1_3 = MorningstarLineNumber(PageText, "Da 1 a 3 anni") / 100
        result.PCT_3_5 = MorningstarLineNumber(PageText, "Da 3 a 5 anni") / 100
        result.PCT_5_7 = MorningstarLineNumber(PageText, "Da 5 a 7 anni") / 100
        result.PCT_7_10 = MorningstarLineNumber(PageText, "Da 7 a 10 anni") / 100
        result.PCT_10_15 = MorningstarLineNumber(PageText, "Da 10 a 15 anni") / 100
        result.PCT_15_20 = MorningstarLineNumber(PageText, "Da 15 a 20 anni") / 100
        result.PCT_20_30 = MorningstarLineNumber(PageText, "Da 20 a 30 anni") / 100
        result.PCT_oltre30 = MorningstarLineNumber(PageText, "Oltre 30 anni") / 100
        Return result
    End Function
    ''' <summary>
    ''' Credit quality of the bond part: page percentages returned as fractions of 1.
    ''' </summary>
    Public Function MorningstarRatingAlloc(url As String) As RatingAlloc
        Dim result As RatingAlloc
        Dim PageText As String = MorningstarGetHTTP(url)
        result.AAA = MorningstarLineNumber(PageText, "AAA") / 100
        ' Labels are matched as ">AA</td>", so the AAA row, which reads ">AAA</td>", is not taken
        ' for AA; the same holds for "A", "BB" and "B".
        result.AA = MorningstarLineNumber(PageText, "AA") / 100
        result.A = MorningstarLineNumber(PageText, "A") / 100
        result.BBB = MorningstarLineNumber(PageText, "BBB") / 100
        result.BB = MorningstarLineNumber(PageText, "BB") / 100
        result.B = MorningstarLineNumber(PageText, "B") / 100
        Return result
    End Function
    ''' <summary>
    ''' Text of the "line text" cell in the row whose heading cell reads label
    ''' (`>label</td><td class="line text">value</td>`); "" when the page has no such row.
    ''' </summary>
    Private Function MorningstarLineText(PageText As String, label As String) As String
        Dim strDoppio As String = """"
        ' Returns "" before any slicing when the exact heading cell is absent, so the
        ' ExtractString calls below only run on pages that have the row.
        If InStr(PageText, ">" & label & "</td>", CompareMethod.Binary) <= 0 Then Return ""
        ' Cutting at "</tr>" keeps the search inside the label's own row, so a "line text" cell of
        ' a later row can't be read by mistake.
        Dim RowText As String = ExtractString(PageText, ">" & label & "</td>", "</tr>")
        Return CleanedText(ExtractString(RowText, "line text" & strDoppio & ">", "</td>"))
    End Function
    ''' <summary>
    ''' The number in that cell ("12,5" or "12.5"); 0 when the row is missing or not a number.
    ''' </summary>
    Private Function MorningstarLineNumber(PageText As String, label As String) As Double
        ' The "%" sign is removed before FixDecimalPoint, so a cell such as "7,25%" becomes a
        ' plain number; a missing row or any text IsNumeric rejects gives 0.
        Dim value As String = FixDecimalPoint(Replace(MorningstarLineText(PageText, label), "%", ""))
        If Not IsNumeric(value) Then Return 0
        Return CDbl(value)
    End Function

    Public Function MorningstarGetHTTP(url As String) As String
        ' SecurityProtocol is a static setting of ServicePointManager, so setting it to TLS 1.2
        ' here also applies to every later request the process makes.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
        Dim request As Net.WebRequest = System.Net.WebRequest.Create([url])
        ' No Try here: a failed request raises to the caller, which MorningstarIT's Catch turns
        ' into GenericError.
        Dim response As Net.WebResponse = request.GetResponse()
        Dim MyText As String
        Using dataStream As IO.Stream = response.GetResponseStream()
            Dim reader As IO.StreamReader = New IO.StreamReader(dataStream)
            MyText = reader.ReadToEnd()
        End Using
        Return MyText
    End Function

    ''' <summary>
    ''' Turns a Morningstar category into its rows of benchmark indices, each with category, market
    ''' name, index code and weight as text from the single &lt;table&gt; on the list page.
    ''' </summary>
    Public Function FromCategoryToBenchmark(categoria As String) As ListOfBenchmarks()
        Dim url As String = URL_GetBenchmarkList(categoria)

        Dim htmlCode As String = GetHtmlCode(url)
        htmlCode = CleanedText(htmlCode)
        htmlCode = [ExtractString](htmlCode, "<table", "</table")
        Dim text As String
        ' When the extracted table text is "no data", the result is one placeholder row of that
        ' name with weight 0 instead of an empty array.
        If htmlCode = "no data" Then
            Dim res(0) As ListOfBenchmarks
            res(0).MktName = "no data"
            res(0).MktWgh = 0
            Return res
        End If

        ' The first <tr> is the header row, so data rows are one fewer than the <tr> count, and
        ' row i is read from occurrence i + 2.
        Dim NumbTotOccur As Integer = CountOccurences("<tr>", htmlCode) - 1
        Dim Result(NumbTotOccur - 1) As ListOfBenchmarks

        For i = 0 To NumbTotOccur - 1
            ' An empty row ends the loop, and any array slots after it keep their default values.
            text = [ExtractStringOccurrence](htmlCode, "<tr>", i + 2, "</tr>")
            If text <> "" Then
                '<td>Mercati Azionari / Area Globale / Blend Large-Cap</td>
                '                        </tr>
                '                        
                '                        	    <td>:</td>
                '                        	    <td>Pan-Europa Da $ 3-5 Mld</td>
                '                        	    <td>MSCI Europe</td>
                '                        	    
                '                        	    <td>0,47 %</td>
                '                        </tr>
                '                        
                Result(i).MornCat = [ExtractStringOccurrence](text, "<td>", 1, "</td>")
                ' The four cells come in page order: category, market name, index code, weight;
                ' here the weight is kept as the page text.
                Result(i).MktName = [ExtractStringOccurrence](text, "<td>", 2, "</td>")
                Result(i).MktCode = [ExtractStringOccurrence](text, "<td>", 3, "</td>")
                Result(i).MktWgh = [ExtractStringOccurrence](text, "<td>", 4, "</td>")
            Else
                Exit For
            End If

        Next
        Return Result

    End Function
    ''' <summary>
    ''' Same table walk as FromCategoryToBenchmark for a geographic area, but without the "no data"
    ''' case, and each weight cell is multiplied by AreaWgh.
    ''' </summary>
    Public Function FromAreaToBenchmark(area As String, AreaWgh As Double) As ListOfBenchmarks()
        Dim url As String = URL_GetBenchmarkList_ByArea(area)

        Dim htmlCode As String = GetHtmlCode(url)
        htmlCode = CleanedText(htmlCode)
        htmlCode = [ExtractString](htmlCode, "<table", "</table")
        Dim text As String

        Dim NumbTotOccur As Integer = CountOccurences("<tr>", htmlCode) - 1
        Dim Result(NumbTotOccur - 1) As ListOfBenchmarks

        For i = 0 To NumbTotOccur - 1
            text = [ExtractStringOccurrence](htmlCode, "<tr>", i + 2, "</tr>")
            If text <> "" Then
                '<td>Mercati Azionari / Area Globale / Blend Large-Cap</td>
                '                        </tr>
                '                        
                '                        	    <td>:</td>
                '                        	    <td>Pan-Europa Da $ 3-5 Mld</td>
                '                        	    <td>MSCI Europe</td>
                '                        	    
                '                        	    <td>0,47 %</td>
                '                        </tr>
                '                        
                Result(i).MornCat = [ExtractStringOccurrence](text, "<td>", 1, "</td>")
                Result(i).MktName = [ExtractStringOccurrence](text, "<td>", 2, "</td>")
                Result(i).MktCode = [ExtractStringOccurrence](text, "<td>", 3, "</td>")
                ' The weight is AreaWgh times the fourth cell as a number: an area weight of 40
                ' and a cell of 0.5 give 20. A cell that CDbl cannot convert raises an exception.
                Result(i).MktWgh = AreaWgh * CDbl([ExtractStringOccurrence](text, "<td>", 4, "</td>"))
            Else
                Exit For
            End If

        Next
        Return Result

    End Function

    ''' <summary>
    ''' Counts occurrences of DaCercare in Testo; each hit adds one and cuts Testo with GetRightTxt
    ''' from just past the hit, and the first failed search ends the count.
    ''' </summary>
    Public Function CountOccurences(DaCercare As String, Testo As String) As Integer
        Dim num As Integer = 0
        Dim ricerca As String
        Dim FX As Integer = 1
        ' The loop bound uses Testo's starting length even though Testo gets shorter inside the
        ' loop, so it is the first failed search that ends the loop.
        For i = 1 To Len(Testo)
            ricerca = Mid(Testo, i)
            FX = InStr(ricerca, DaCercare, CompareMethod.Binary)
            If FX > 0 Then
                num += 1
                Testo = GetRightTxt(Testo, FX + Len(DaCercare))

            Else
                Exit For
            End If

        Next
        Return num

    End Function
End Module
