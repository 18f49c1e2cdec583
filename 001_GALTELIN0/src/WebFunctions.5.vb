' Looks up reference data for bond funds: it picks a EUR corporate bond benchmark code and name
' from an average rating and duration, scrapes a fund page into a FUND record, and reads a fund
' code and a cell value from two lookup pages. All scraping is plain text search with InStr, Mid
' and the shared ExtractString helper, so each field depends on fixed markers and fixed offsets in
' the page. The benchmark function stands alone. The scraping functions report trouble through the
' FUND's GenericError or a "no data" string.
Imports GALTELIN._0.Constants
Imports EvteRio.Windows.iGridLib
Imports System.Web.HttpUtility
Imports System.Data.SqlClient
Imports System.Xml.XPath


Partial Module WebFunctions

#Region "ENUMs"


    ''' <summary>
    ''' Chooses a benchmark by rating band and duration bucket. The three notches of A, AA and BBB
    ''' each share a band, and AAA stands alone. The buckets are 0-3, 3-5, 5-7 and above 7, with
    ''' inclusive upper bounds. Both fields start empty and each matching block overwrites them, so
    ''' a later block can replace an earlier choice.
    ''' </summary>
    Public Function GetRelevantEuCorpBenchmark(ByVal AvgRating As String, ByVal AvgDuration As Double) As ListOfBenchmarks
        Dim Benchs As ListOfBenchmarks
        Benchs.MktCode = ""
        Benchs.MktName = ""

        ' No rating and no positive duration returns the broad corporates benchmark. Past this
        ' point, an empty rating implies a duration above zero.
        If AvgRating = "" And AvgDuration <= 0 Then
            Benchs.MktName = "Bond EUR - Corporates"
            Benchs.MktCode = "OEU01"
            Return Benchs
        End If

        ' With a rating but no positive duration, each band gets a default bucket here. The band
        ' blocks below then match no duration bucket and keep it, so rating "A" with duration 0
        ' gives OEU11. An unrecognised rating sets nothing here and ends as High Yield below.
        If AvgRating <> "" And AvgDuration <= 0 Then
            If AvgRating = "BBB-" Or AvgRating = "BBB" Or AvgRating = "BBB+" Then
                Benchs.MktName = "Bond EUR - corporate BBB 3-5"
                Benchs.MktCode = "OEU23"
            ElseIf AvgRating = "A-" Or AvgRating = "A" Or AvgRating = "A+" Then
                Benchs.MktName = "Bond EUR - corporate A 3-5"
                Benchs.MktCode = "OEU11"
            ElseIf AvgRating = "AA-" Or AvgRating = "AA" Or AvgRating = "AA+" Then
                Benchs.MktName = "Bond EUR - corporate AA 3-5"
                Benchs.MktCode = "OEU15"
            ElseIf AvgRating = "AAA" Then
                Benchs.MktName = "Bond EUR - corporate AAA 5-7"
                Benchs.MktCode = "OEU20"
            End If
        End If

        ' Only reached with a positive duration, so the bucket branches decide. The A-band
        ' benchmarks serve when no rating is known; for example, duration 2.5 returns OEU10.
        If AvgRating = "" And AvgDuration <> 0 Then
            If AvgDuration = 0 Or IsNothing(AvgDuration) Then
                Benchs.MktName = "Bond EUR - Corporates"
                Benchs.MktCode = "OEU01"
                Return Benchs

            ElseIf AvgDuration > 0 And AvgDuration <= 3 Then
                Benchs.MktName = "Bond EUR - corporate A 1-3"
                Benchs.MktCode = "OEU10"
                Return Benchs

            ElseIf AvgDuration > 3 And AvgDuration <= 5 Then
                Benchs.MktName = "Bond EUR - corporate A 3-5"
                Benchs.MktCode = "OEU11"
                Return Benchs

            ElseIf AvgDuration > 5 And AvgDuration <= 7 Then
                Benchs.MktName = "Bond EUR - corporate A 5-7"
                Benchs.MktCode = "OEU12"
                Return Benchs

            ElseIf AvgDuration > 7 Then
                Benchs.MktName = "Bond EUR - corporate A 7-10"
                Benchs.MktCode = "OEU13"
                Return Benchs

            End If
        End If

        ' A known rating with a positive duration picks one bucket in its band; for example, "AA"
        ' with 6.0 falls in 5 < d <= 7 and gives OEU16. Any other non-empty rating, whatever the
        ' duration, lands in the High Yield branch.
        If AvgRating = "A-" Or AvgRating = "A" Or AvgRating = "A+" Then
            If AvgDuration > 0 And AvgDuration <= 3 Then
                Benchs.MktName = "Bond EUR - corporate A 1-3"
                Benchs.MktCode = "OEU10"
            End If

            If AvgDuration > 3 And AvgDuration <= 5 Then
                Benchs.MktName = "Bond EUR - corporate A 3-5"
                Benchs.MktCode = "OEU11"
            End If

            If AvgDuration > 5 And AvgDuration <= 7 Then
                Benchs.MktName = "Bond EUR - corporate A 5-7"
                Benchs.MktCode = "OEU12"
            End If

            If AvgDuration > 7 Then
                Benchs.MktName = "Bond EUR - corporate A 7-10"
                Benchs.MktCode = "OEU13"
            End If


        ElseIf AvgRating = "AA-" Or AvgRating = "AA" Or AvgRating = "AA+" Then
            If AvgDuration > 0 And AvgDuration <= 3 Then
                Benchs.MktName = "Bond EUR - corporate AA 1-3"
                Benchs.MktCode = "OEU14"
            End If

            If AvgDuration > 3 And AvgDuration <= 5 Then
                Benchs.MktName = "Bond EUR - corporate AA 3-5"
                Benchs.MktCode = "OEU15"
            End If

            If AvgDuration > 5 And AvgDuration <= 7 Then
                Benchs.MktName = "Bond EUR - corporate AA 5-7"
                Benchs.MktCode = "OEU16"
            End If

            If AvgDuration > 7 Then
                Benchs.MktName = "Bond EUR - corporate AA 7-10"
                Benchs.MktCode = "OEU17"
            End If

        ElseIf AvgRating = "AAA" Then
            If AvgDuration > 0 And AvgDuration <= 3 Then
                Benchs.MktName = "Bond EUR - corporate AAA 1-3"
                Benchs.MktCode = "OEU18"
            End If

            If AvgDuration > 3 And AvgDuration <= 5 Then
                Benchs.MktName = "Bond EUR - corporate AAA 3-5"
                Benchs.MktCode = "OEU19"
            End If

            If AvgDuration > 5 And AvgDuration <= 7 Then
                Benchs.MktName = "Bond EUR - corporate AAA 5-7"
                Benchs.MktCode = "OEU20"
            End If

            If AvgDuration > 7 Then
                Benchs.MktName = "Bond EUR - corporate AAA 7-10"
                Benchs.MktCode = "OEU21"
            End If

        ElseIf AvgRating = "BBB-" Or AvgRating = "BBB" Or AvgRating = "BBB+" Then
            If AvgDuration > 0 And AvgDuration <= 3 Then
                Benchs.MktName = "Bond EUR - corporate BBB 1-3"
                Benchs.MktCode = "OEU22"
            End If

            If AvgDuration > 3 And AvgDuration <= 5 Then
                Benchs.MktName = "Bond EUR - corporate BBB 3-5"
                Benchs.MktCode = "OEU23"
            End If

            If AvgDuration > 5 And AvgDuration <= 7 Then
                Benchs.MktName = "Bond EUR - corporate BBB 5-7"
                Benchs.MktCode = "OEU24"
            End If

            If AvgDuration > 7 Then
                Benchs.MktName = "Bond EUR - corporate BBB 7-10"
                Benchs.MktCode = "OEU25"
            End If

        Else
            Benchs.MktName = "Bond EUR - High Yield"
            Benchs.MktCode = "OEU26"
        End If


        Return Benchs
    End Function

#End Region

#Region "MORNINGSTAR"
    ''' <summary>
    ''' Fetches a fund page and fills a FUND by searching for text markers in order. When a marker
    ''' is missing, InStr returns 0, so Mid-based reads start near the page start instead of
    ''' failing. Left and length-based cuts throw instead; the catch then keeps the fields set so
    ''' far and stores the message in GenericError.
    ''' </summary>
    Public Function MorningstarIT_basic(ByVal URL As String) As FUND


        Dim AllPage, Myr_URL, InnerPage As String
        Dim ASCIICode As String = Chr(34)
        Dim PipeCode As String = Chr(124)
        Dim NAVString As String = "NAV<span class"
        Dim CommaCode As String = Chr(44)
        Dim Datesubstring As String = Chr(61) & ASCIICode & "heading" & ASCIICode & ">" & Chr(60) & "br" & Chr(32) & Chr(47) & Chr(62)
        Dim Assogest As String = "Categoria Assogestioni"
        Dim Ordine As String = "DMY"


        Dim TMP, Mystr, detail As String
        Dim _Fund As New FUND

        Try

            Myr_URL = URL

            AllPage = MorningstarGetHTTP(Myr_URL)

            ' A response without DOCTYPE is treated as no page. Only PRICE_DT is set, and all
            ' scraping, including the category lookup, is skipped.
            If Not InStr(AllPage, "DOCTYPE") > 0 Then
                _Fund.PRICE_DT = DateSerial(1990, 30, 12)
                GoTo afterCAP
            End If

            'NAME and ISIN
            detail = DataBaseFunctions.ExtractString(AllPage, "<title>", "</title>")
            ' The title holds the name and the ISIN separated by a pipe; with the pipe at position
            ' 8, the name is the first 7 characters. A title without a pipe gives Mid a negative
            ' length, so it throws into the catch.
            TMP = Mid(detail, 1, InStr(detail, PipeCode) - Len(PipeCode))
            _Fund.NAME = CleanedText(TMP)

            TMP = Mid(detail, InStr(detail, PipeCode) + Len(PipeCode))
            _Fund.ISIN = CleanedText(TMP)

            'GET INNER PAGE
            InnerPage = Mid(AllPage, InStr(AllPage, NAVString) + Len(NAVString), 500)

            'CRNCY
            Mystr = "line text" & ASCIICode & ">"
            ' The currency is the three characters after the line-text marker, inside the
            ' 500-character window that follows the NAV label. If the label is missing, the window
            ' starts at character 14 of the page.
            TMP = Mid(InnerPage, InStr(InnerPage, Mystr) + Len(Mystr), 3)
            ' Pence spellings are reported as GBP; only the currency code changes here.
            If TMP = "GBX" Or TMP = "GBx" Or TMP = "GBp" Then
                _Fund.CRNCY = "GBP"
            Else
                _Fund.CRNCY = TMP
            End If

            'PRICE
            InnerPage = DataBaseFunctions.ExtractString(InnerPage, TMP, "</td>")
            ' InnerPage now holds only the text between the currency code as shown on the page and
            ' the next </td>, so the currency must be read first.
            _Fund.PRICE_VAL = PriceValidation(InnerPage, CommaCode)

            'PRICE DT
            InnerPage = Mid(AllPage, InStr(AllPage, NAVString) + Len(NAVString), 500) 'rileggo tutto dall'inizio
            ' The window is rebuilt from the full page because InnerPage was narrowed to the price
            ' text. The date is the ten characters after the heading marker.
            TMP = Mid(InnerPage, InStr(InnerPage, Datesubstring) + Len(Datesubstring), 10)
            ' Ordine is fixed to DMY, so the day-month-year parse always runs.
            If Ordine = "DMY" Then
                _Fund.PRICE_DT = GetDateDMY(TMP)
            End If

            'CATEGORY
            Mystr = ASCIICode & "line text" & ASCIICode & ">"
            InnerPage = Mid(AllPage, InStr(AllPage, Assogest) + Len(Assogest), 500) 'rileggo tutto dall'inizio
            ' The category is the text after the line-text marker, taken up to 300 characters and
            ' then cut at the first </td>. Without a </td>, Left gets length -1 and throws into
            ' the catch.
            TMP = Mid(InnerPage, InStr(InnerPage, Mystr) + Len(Mystr), 300)
            TMP = Left(TMP, InStr(TMP, "</td>") - 1)
            _Fund.ASSOGEST = TMP

            'market code and name in GENERAL CATEGORY
            _Fund.MORN_CATEGORY = MorningstarCategory(URL)


        Catch ex As Exception
            ' An empty exception message leaves GenericError unset.
            If ex.Message <> "" Then _Fund.GenericError = ex.Message.ToString
        End Try
afterCAP:

        Return _Fund
    End Function


    ''' <summary>
    ''' Returns the text between the first fiche-code link prefix and the next double quote, reusing
    ''' StartKey to hold the result.
    ''' </summary>
    Public Function SicavOnlineSearchResult(ByVal URL As String) As String
        Dim StartKey As String = "/index.cfm?action=fiche&code="
        Dim EndKey As String = Chr(34)

        Dim AllPage As String = MorningstarGetHTTP(URL)
        StartKey = DataBaseFunctions.ExtractString(AllPage, StartKey, EndKey)
        Return StartKey
    End Function

    ''' <summary>
    ''' Queries a lookup page by ISIN and returns the fifth &lt;td&gt; cell found after the first
    ''' row boundary of the first table, or "no data". No return type is declared, so the result is
    ''' typed as Object.
    ''' </summary>
    Public Function SicavOnlineURL(ByVal ISIN As String)
        Dim Url_SicavOnline As String = "http://www.funddata.example/EF3_data/sicavonlineurl.aspx?ISIN=" + ISIN


        Dim HtmlCode As String
        HtmlCode = GetHtmlCode(Url_SicavOnline)

        HtmlCode = DataBaseFunctions.ExtractString(HtmlCode, "<table", "</table")
        ' Escaped ampersands are restored so the returned text carries plain ones.
        HtmlCode = Replace(HtmlCode, "&amp;", "&")

        Dim Result As String

        ' The whole table text is compared, so any of these markers on its own means no result.
        If HtmlCode = "no data" Or HtmlCode = "na" Or HtmlCode = "" Then
            Result = "no data"
            Return Result
        End If

        Dim Startpoint As Integer = InStr(HtmlCode, "</tr><tr>")
        HtmlCode = DataBaseFunctions.GetRightTxt(HtmlCode, Startpoint)
        Result = DataBaseFunctions.ExtractStringOccurrence(HtmlCode, "<td>", 5, "</td>")

        Return Result
    End Function
#End Region

End Module
