' Downloads pages from a market-data web service, builds the query addresses for its endpoints and
' turns the returned HTML tables into structures or arrays of records by plain string scanning. A
' caller normally builds an address with one of the URL functions, passes it to GetHtmlCode and
' hands the page text to the matching Parse function. GetFundUrl and GetFundName do all three
' steps themselves. GetHtmlCode tries a WebClient download first and falls back to an
' HttpWebRequest, and failures come back as an empty string rather than an exception. The parsers
' share DataBaseFunctions helpers to cut the text between tags and to step past what they have
' already read.
Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Imports System.Data.OleDb

Partial Module WebFunctions

    Private DB_Con As OleDbConnection
    Private DB_path As String
    Private DB_name As String
    Private DB_provider As String
    Private DB_source As String
    Private DB_dataset As New DataSet
    Private DB_dataAdapter As OleDbDataAdapter
    Private SqlString As String

    ''' <summary>
    ''' Returns the page body, or an empty string when both download paths fail. An empty page also
    ''' triggers the fallback, so a page that is really empty is fetched twice.
    ''' </summary>
    Public Function GetHtmlCode(ByVal WebAddress As String) As String
        Dim HtmlCode As String
        Try
            Dim wc As New WebClient
            HtmlCode = wc.DownloadString(WebAddress)
        Catch ex As Exception
            ' A failed download is turned into an empty string, so the check below sends it to the
            ' fallback path.
            HtmlCode = ""
        End Try
        If HtmlCode = "" Then
            HtmlCode = GetHtmlCodeBis(WebAddress)
        End If
        Return HtmlCode
    End Function
    ''' <summary>
    ''' Second download path, used by GetHtmlCode. It swallows every exception and returns
    ''' String.Empty, so callers cannot tell a network error from an empty response.
    ''' </summary>
    Public Function GetHtmlCodeBis(ByVal WebAddress As String) As String
        Dim myHttpWebRequest As HttpWebRequest
        Dim myHttpWebResponse As HttpWebResponse = Nothing
        Dim myStreamReader As StreamReader = Nothing
        Dim HtmlCode As String = String.Empty
        Try
            ' WebRequest.Create returns a WebRequest that is narrowed implicitly to
            ' HttpWebRequest. An address whose scheme does not give an HTTP request fails the cast
            ' inside the Try and ends as an empty result.
            myHttpWebRequest = WebRequest.Create(WebAddress)
            myHttpWebRequest.UserAgent = "Mozilla/5.0 (Windows NT 6.1; Trident/7.0; rv:11.0) like Gecko"
            myHttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)
            myStreamReader = New StreamReader(myHttpWebResponse.GetResponseStream())
            HtmlCode = myStreamReader.ReadToEnd()
        Catch e As Exception
        Finally
            ' The reader is closed before the response that owns its stream, and each is closed
            ' only if it was created. This runs on both success and failure.
            If myStreamReader IsNot Nothing Then myStreamReader.Close()
            If myHttpWebResponse IsNot Nothing Then myHttpWebResponse.Close()
        End Try
        Return HtmlCode
    End Function
    ''' <summary>
    ''' The address builders only concatenate text. Most paste their parameters in unescaped, so
    ''' characters such as "&amp;" or spaces in a code go to the server as typed. The exceptions are
    ''' noted where they occur.
    ''' </summary>
    Public Function URLRetSigma(MktCode As String) As String
        Dim urlAddress As String
        urlAddress = "http://marketdata.example/EF3_data/expretvol.aspx?code=" & MktCode
        Return urlAddress
    End Function
    Public Function URLCoveredFunds() As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/fundslist.aspx"
        Return urlAddress
    End Function
    Public Function URLisFundCovered(isin As String, crncy As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/fundslist.aspx?ISIN=" & isin & "&CRNCY=" &
            crncy
        Return urlAddress
    End Function
    Public Function URLAutoCorr(MktCode As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/autocorr.aspx?code=" & MktCode
        Return urlAddress
    End Function
    Public Function URLRhoEstimates() As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/allrhos.aspx"
        Return urlAddress
    End Function
    Public Function URLSingleRhoPair(mkt1 As String, mkt2 As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/singlerhopair.aspx?mkt1=" & mkt1 & "&mkt2=" & mkt2
        Return urlAddress
    End Function
    Public Function URLLogin(mailaddr As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/efsubscriber.aspx?emailaddress=" & mailaddr
        Return urlAddress
    End Function
    Public Function URLMktPrices(MktCode As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/singlemktprices.aspx?code="
        urlAddress = urlAddress & MktCode
        Return urlAddress
    End Function
    Public Function URLFxRates(FX2 As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/eurfxrates.aspx?FX2="
        urlAddress = urlAddress & FX2
        Return urlAddress
    End Function
    Public Function URLFndEtpPrices(ID As String, Crncy As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/instr_prices.aspx?isin=" & ID
        urlAddress = urlAddress & "&crncy=" & Crncy
        Return urlAddress
    End Function
    Public Function URLMkt2Fund(ISIN As String, Crncy As String) As String
        Dim urlAddress As String
        ' An empty currency is sent as a literal "%" rather than left blank. The parameter is
        ' ByVal, so the caller's variable keeps its empty value.
        If Crncy = "" Then
            Crncy = "%"
        End If
        urlAddress = "http://www.marketdata.example/EF3_data/mkt2fund.aspx?ISIN="
        urlAddress = urlAddress & ISIN & "&Crncy=" & Crncy
        Return urlAddress
    End Function
    Public Function URLFundSearch(PartOfName As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/ricercafondo.aspx?PartOfName="
        ' The free-text search term is percent-encoded, so spaces, "&" and similar characters
        ' cannot break the query string.
        urlAddress = urlAddress & System.Uri.EscapeDataString(PartOfName)
        Return urlAddress
    End Function
    Public Function URLStrumenti(MktCode As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/strumenti.aspx?MktCode="
        urlAddress = urlAddress & MktCode
        Return urlAddress
    End Function
    Public Function URL_EtpPrice(ISIN As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/etfurl.aspx?ISIN="
        ' Only spaces are encoded here. Any other reserved character in the code is passed through
        ' as is.
        ISIN = Replace(ISIN, " ", "%20")
        urlAddress = urlAddress & ISIN
        Return urlAddress
    End Function
    Public Function URL_EtpByIsinCrncy(Isin As String, Crncy As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/EF3_data/etfbyisin.aspx?isin=" & Isin
        urlAddress = urlAddress & "&crncy=" & Crncy
        Return urlAddress
    End Function
    Public Function URL_BorsaItalianaByIsin(ISIN As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/"
        urlAddress = urlAddress & "EF3_data/borsaitalianabyisin.aspx?"
        urlAddress = urlAddress & "ISIN=" & ISIN
        Return urlAddress
    End Function
    Public Function URL_BorsaItalianaSearch(parolachiave As String) As String
        Dim urlAddress As String
        ' The keyword is escaped before concatenation, as in URLFundSearch.
        parolachiave = System.Uri.EscapeDataString(parolachiave)
        urlAddress = "http://www.marketdata.example/"
        urlAddress = urlAddress & "EF3_data/borsaitalianaricerca.aspx?"
        urlAddress = urlAddress & "PartOfName=" & parolachiave
        Return urlAddress
    End Function
    Public Function URL_GetBenchmarkList(categoria As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/"
        urlAddress = urlAddress & "EF3_data/morningstar2nsf.aspx?"
        urlAddress = urlAddress & "category=" & categoria
        Return urlAddress
    End Function
    Public Function URL_GetBenchmarkList_ByArea(area As String) As String
        Dim urlAddress As String
        urlAddress = "http://www.marketdata.example/"
        urlAddress = urlAddress & "EF3_data/morn_region2nsf.aspx?"
        urlAddress = urlAddress & "area=" & area
        Return urlAddress
    End Function
    ''' <summary>
    ''' Reads each data row of the first table into an EtpRecord. Cells are taken in order as ID,
    ''' URL, Source, ISIN, Crncy, Name and RefMktCode.
    ''' </summary>
    Public Function ParseEtpData(HtmlCode As String) As EtpPrices.EtpRecord()
        ' The array starts with one default element. A page with no data rows therefore returns a
        ' one-element array of unset fields, not an empty array.
        Dim EtpList(0) As EtpPrices.EtpRecord
        Dim txt As String
        Dim i, n As Integer
        txt = DataBaseFunctions.ExtractString(HtmlCode, "<table", "</table")
        txt = Replace(txt, "&amp;", "&")
        ' The bound is evaluated once, from the starting length. Each pass consumes at least one
        ' row, so the rows run out well before the bound and later passes do nothing because n is
        ' 0.
        For i = 0 To txt.Length
            n = InStr(txt, "</tr><tr>")
            If n > 0 Then
                ' The text is cut at the row boundary. The first row before any "</tr><tr>" is
                ' never read, which skips the header row.
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                'ISIN
                If Not IsNothing(EtpList(0).ID) Then
                    ReDim Preserve EtpList(EtpList.GetUpperBound(0) + 1)
                Else
                    ReDim Preserve EtpList(0)
                End If
                EtpList(EtpList.GetUpperBound(0)).ID = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                ' The cut position is where the ID text first occurs plus its length, so the next
                ' ExtractString starts at the second cell.
                n = InStr(txt, EtpList(EtpList.GetUpperBound(0)).ID) + Len(EtpList(EtpList.GetUpperBound(0)).ID)
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                'URL
                EtpList(EtpList.GetUpperBound(0)).URL = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                'EX
                n = InStr(txt, DataBaseFunctions.ExtractString(txt, "<td>", "</td>"))
                ' Each later field uses the same step: find the first occurrence of the current
                ' first cell's value, cut there, then read the next cell. This relies on that
                ' value not appearing earlier in the remaining text.
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                EtpList(EtpList.GetUpperBound(0)).Source = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                'Code
                n = InStr(txt, DataBaseFunctions.ExtractString(txt, "<td>", "</td>"))
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                EtpList(EtpList.GetUpperBound(0)).ISIN = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                'Crncy
                n = InStr(txt, DataBaseFunctions.ExtractString(txt, "<td>", "</td>"))
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                EtpList(EtpList.GetUpperBound(0)).Crncy = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                'Name
                n = InStr(txt, DataBaseFunctions.ExtractString(txt, "<td>", "</td>"))
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                EtpList(EtpList.GetUpperBound(0)).Name = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                'RefMktCode
                n = InStr(txt, DataBaseFunctions.ExtractString(txt, "<td>", "</td>"))
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                EtpList(EtpList.GetUpperBound(0)).RefMktCode = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
            End If
        Next
        Return EtpList
    End Function
    ''' <summary>
    ''' Same row-walking scheme as ParseEtpData, but it reads only three cells per row, in the order
    ''' ISIN, Name and URL, into StockPrice entries.
    ''' </summary>
    Public Function ParseStockSearchData(HtmlCode As String) As PublicStructures.StockPrice()
        Dim StockPrices(0) As PublicStructures.StockPrice
        Dim txt As String
        Dim i, n As Integer
        txt = DataBaseFunctions.ExtractString(HtmlCode, "<table", "</table")
        txt = Replace(txt, "&amp;", "&")
        For i = 0 To txt.Length
            n = InStr(txt, "</tr><tr>")
            If n > 0 Then
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                'ISIN
                If Not IsNothing(StockPrices(0).ISIN) Then
                    ReDim Preserve StockPrices(StockPrices.GetUpperBound(0) + 1)
                Else
                    ReDim Preserve StockPrices(0)
                End If
                ' An empty table again yields one default element. After the URL cell the text is
                ' not cut, so the next pass searches for the row boundary from the URL cell
                ' onward.
                StockPrices(StockPrices.GetUpperBound(0)).ISIN = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                n = InStr(txt, StockPrices(StockPrices.GetUpperBound(0)).ISIN) + Len(StockPrices(StockPrices.GetUpperBound(0)).ISIN)
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                'NAME
                StockPrices(StockPrices.GetUpperBound(0)).Name = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                n = InStr(txt, DataBaseFunctions.ExtractString(txt, "<td>", "</td>"))
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                'URL
                StockPrices(StockPrices.GetUpperBound(0)).URL = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                n = InStr(txt, DataBaseFunctions.ExtractString(txt, "<td>", "</td>"))
            End If
        Next
        Return StockPrices
    End Function
    ''' <summary>
    ''' Fetches the fund page for the ISIN and currency and returns the fifth cell of the first data
    ''' row. The "no data" sentinel is passed back unchanged.
    ''' </summary>
    Public Function GetFundUrl(ISIN As String, CRNCY As String) As String
        Dim txt As String
        Dim urlAddress As String
        Dim htmlCode As String
        Dim n As Integer
        urlAddress = "http://www.marketdata.example/EF3_data/fundurl.aspx?ISIN=" & ISIN
        urlAddress = urlAddress & "&CRNCY=" & CRNCY
        htmlCode = GetHtmlCode(urlAddress)
        txt = DataBaseFunctions.ExtractString(htmlCode, "<table", "</table")
        txt = Replace(txt, "&amp;", "&")
        ' The table text is compared only after "&amp;" is decoded. Only an exact "no data" match
        ' is caught here.
        If txt = "no data" Then
            Return "no data"
        End If
        ' The cut at the first "</tr><tr>" drops the header row, so occurrence 5 counts cells
        ' within the first data row.
        n = InStr(txt, "</tr><tr>")
        txt = DataBaseFunctions.GetRightTxt(txt, n)
        Return DataBaseFunctions.ExtractStringOccurrence(txt, "<td>", 5, "</td>")
    End Function
    ''' <summary>
    ''' Uses the same page as GetFundUrl but returns the fourth cell of the first data row. Calling
    ''' both fetches the page twice.
    ''' </summary>
    Public Function GetFundName(ISIN As String, CRNCY As String) As String
        Dim txt As String
        Dim urlAddress As String
        Dim htmlCode As String
        Dim n As Integer
        urlAddress = "http://www.marketdata.example/EF3_data/fundurl.aspx?ISIN=" & ISIN
        urlAddress = urlAddress & "&CRNCY=" & CRNCY
        htmlCode = GetHtmlCode(urlAddress)
        txt = DataBaseFunctions.ExtractString(htmlCode, "<table", "</table")
        txt = Replace(txt, "&amp;", "&")
        If txt = "no data" Then
            Return "no data"
        End If
        n = InStr(txt, "</tr><tr>")
        txt = DataBaseFunctions.GetRightTxt(txt, n)
        Return DataBaseFunctions.ExtractStringOccurrence(txt, "<td>", 4, "</td>")
    End Function
    ''' <summary>
    ''' Reads the first data row's five cells into a RetsAndVols, in the order start date, code,
    ''' expected return, expected volatility and English name. When no row boundary is found, it
    ''' returns a marker structure with EngName set to "invalid market code".
    ''' </summary>
    Public Function ParseRetsAndVols(ByVal HtmlCode As String) As PublicStructures.RetsAndVols
        'input: HtmlCode
        'assume RetsAndVols structure:
        'code as string
        'ExpRet9m as double 9-months expected return
        'ExpVol1w as double expected 1-week volatility
        'Returned value: 
        '           EngName (English Name of the Market)   as string
        Dim Struct As New PublicStructures.RetsAndVols

        Dim n, m As Integer
        Dim txt As String
        Dim criteria As String()

        'skip first part
        criteria = Split("</tr><tr>")
        ' Split with no delimiter splits on spaces, and the pattern has none. So criteria(0) is
        ' the whole "</tr><tr>" string, and the same holds for the later Split calls.
        n = InStr(HtmlCode, criteria(0))
        ' This keeps everything after the first character of the match. For example, with a length
        ' of 100 and a match at 40, the 60 characters from position 41 are kept, starting at
        ' "/tr><tr>".
        txt = Microsoft.VisualBasic.Strings.Right(HtmlCode, Len(HtmlCode) - n)

        'keep first row only
        criteria = Split("</tr>")
        m = InStr(txt, criteria(0))
        ' The first "</tr>" left in the text closes the first data row. Left keeps up to and
        ' including its "<", which is enough because every cell ends with "</td>".
        txt = Microsoft.VisualBasic.Strings.Left(txt, m)

        ' The check runs only after the slicing, which is harmless: with n = 0, Right keeps the
        ' whole page and Left with 0 returns an empty string. StartDate is left at its default on
        ' this path.
        If n <= 0 Then  'found error
            Struct.Code = ""
            Struct.ExpRet9m = 0
            Struct.ExpVol1w = 0
            Struct.EngName = "invalid market code"
            Return Struct
        End If
        criteria = Split("<td>")

        '----------------------------------------------------------------------------------------------------------
        'START DATE
        m = InStr(txt, criteria(0))
        ' Len of an Integer is its storage size, 4, the same as the length of "<td>". So this
        ' drops everything through the tag. For example, with "ab<td>X</td>" and m = 3, 12 - 3 - 4
        ' + 1 = 6 characters remain: "X</td>".
        txt = Microsoft.VisualBasic.Strings.Right(txt, Len(txt) - m - Len(m) + 1)
        Dim st As String = Microsoft.VisualBasic.Strings.Mid(txt, 1, InStr(txt, "</td>") - 1)
        ' The cell is read as a fixed layout: day in characters 1-2, month in 4-5 and year in
        ' 7-10. The substrings are converted to numbers implicitly, so a different layout throws
        ' or builds the wrong date.
        Struct.StartDate = DateSerial(Microsoft.VisualBasic.Strings.Mid(st, 7, 4), Microsoft.VisualBasic.Strings.Mid(st, 4, 2), Microsoft.VisualBasic.Strings.Mid(st, 1, 2))
        '----------------------------------------------------------------------------------------------------------
        'CODE
        m = InStr(txt, criteria(0))
        ' The remaining text now starts inside the previous cell, so this InStr finds the next
        ' "<td>" and each repetition moves exactly one cell to the right.
        txt = Microsoft.VisualBasic.Strings.Right(txt, Len(txt) - m - Len(m) + 1)
        st = Microsoft.VisualBasic.Strings.Mid(txt, 1, InStr(txt, "</td>") - 1)
        Struct.Code = st
        '----------------------------------------------------------------------------------------------------------
        'ExpRet
        m = InStr(txt, criteria(0))
        txt = Microsoft.VisualBasic.Strings.Right(txt, Len(txt) - m - Len(m) + 1)
        st = Microsoft.VisualBasic.Strings.Mid(txt, 1, InStr(txt, "</td>") - 1)
        'Corrects for decimal points
        st = FixDecimalPoint(st)
        ' CDbl converts using the current culture and throws on text that is not a number, such as
        ' an empty cell.
        Struct.ExpRet9m = CDbl(st)
        '----------------------------------------------------------------------------------------------------------
        'ExpVol
        m = InStr(txt, criteria(0))
        txt = Microsoft.VisualBasic.Strings.Right(txt, Len(txt) - m - Len(m) + 1)
        st = Microsoft.VisualBasic.Strings.Mid(txt, 1, InStr(txt, "</td>") - 1)
        'Corrects for decimal points
        st = FixDecimalPoint(st)
        Struct.ExpVol1w = CDbl(st)
        '----------------------------------------------------------------------------------------------------------
        'ENGLISH NAME
        m = InStr(txt, criteria(0))
        txt = Microsoft.VisualBasic.Strings.Right(txt, Len(txt) - m - Len(m) + 1)
        st = Microsoft.VisualBasic.Strings.Mid(txt, 1, InStr(txt, "</td>") - 1)
        ' The fifth cell is read the same way. Its "</td>" must lie before the cut made at the
        ' row's "</tr>".
        Struct.EngName = st
        '----------------------------------------------------------------------------------------------------------

        Return Struct
    End Function
    ''' <summary>
    ''' Same row-walking scheme as ParseEtpData, reading ISIN, CRNCY, FundHouse, Name and Quantalys
    ''' from each data row into CorrelatedFund entries. A table without data rows yields one default
    ''' element.
    ''' </summary>
    Public Function ParseSrchFndResults(HtmlCode As String) As PublicStructures.CorrelatedFund()
        Dim FndList(0) As PublicStructures.CorrelatedFund
        Dim txt As String
        Dim i, n As Integer
        txt = DataBaseFunctions.ExtractString(HtmlCode, "<table", "</table")
        txt = Replace(txt, "&amp;", "&")
        For i = 0 To txt.Length
            n = InStr(txt, "</tr><tr>")
            If n > 0 Then
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                'ISIN
                If Not IsNothing(FndList(0).ISIN) Then
                    ReDim Preserve FndList(FndList.GetUpperBound(0) + 1)
                Else
                    ReDim Preserve FndList(0)
                End If
                ' The first cell is the ISIN, and its value plus its length sets the cut. Later
                ' cells are reached by finding each current value, as in ParseEtpData.
                FndList(FndList.GetUpperBound(0)).ISIN = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                n = InStr(txt, FndList(FndList.GetUpperBound(0)).ISIN) + Len(FndList(FndList.GetUpperBound(0)).ISIN)
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                'Crncy
                FndList(FndList.GetUpperBound(0)).CRNCY = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                n = InStr(txt, DataBaseFunctions.ExtractString(txt, "<td>", "</td>"))
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                'Fund House
                FndList(FndList.GetUpperBound(0)).FundHouse = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                n = InStr(txt, DataBaseFunctions.ExtractString(txt, "<td>", "</td>"))
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                'Name
                FndList(FndList.GetUpperBound(0)).Name = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
                n = InStr(txt, DataBaseFunctions.ExtractString(txt, "<td>", "</td>"))
                txt = DataBaseFunctions.GetRightTxt(txt, n)
                'Quantalys
                FndList(FndList.GetUpperBound(0)).Quantalys = DataBaseFunctions.ExtractString(txt, "<td>", "</td>")
            End If
        Next
        Return FndList
    End Function

End Module
