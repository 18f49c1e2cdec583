' Web-scraping helpers for fund and currency data: a fixed check of fund category labels, an
' exchange-rate read from an investing.com pair page, and a fund price lookup that combines two
' sources. Both scrapers fetch HTML with MorningstarGetHTTP, cut values out with ExtractString,
' and compare results with "no data" to choose a fallback. Numbers are then converted with
' FixDecimalPoint and CDbl.
Imports System.Web
Imports GALTELIN._0.PublicStructures

Partial Module WebFunctions
#Region "Functions"

    ''' <summary>
    ''' Matching is exact and case-sensitive, so "Bilanciati Altro " with a trailing space returns
    ''' False. Every test runs even after a match, and the result is True if any label equals the
    ''' input.
    ''' </summary>
    Public Function isEquityToBeReallocated(ByVal MornCategory As String) As Boolean

        Dim ris As Boolean = False

        If MornCategory = "Azionari Altro" Then ris = True
        If MornCategory = "Azionari ASEAN" Then ris = True
        If MornCategory = "Azionari Internazionali Flex Cap" Then ris = True
        If MornCategory = "Azionari Internazionali Large Cap Blend" Then ris = True
        If MornCategory = "Azionari Internazionali Large Cap Growth" Then ris = True
        If MornCategory = "Azionari Internazionali Large Cap Value" Then ris = True
        If MornCategory = "Azionari Internazionali Small Cap" Then ris = True
        If MornCategory = "Bilanciati Aggressivi EUR - Globali" Then ris = True
        If MornCategory = "Bilanciati Aggressivi USD" Then ris = True
        If MornCategory = "Bilanciati Altro" Then ris = True
        If MornCategory = "Bilanciati Asia" Then ris = True
        If MornCategory = "Bilanciati Moderati GBP" Then ris = True
        If MornCategory = "Bilanciati Moderati USD" Then ris = True
        If MornCategory = "Bilanciati Prudenti EUR" Then ris = True
        If MornCategory = "Bilanciati Prudenti EUR - Globali" Then ris = True
        If MornCategory = "Bilanciati Moderati EUR - Globali" Then ris = True
        If MornCategory = "Bilanciati Prudenti USD" Then ris = True
        If MornCategory = "Bilanciati Flessibili EUR" Then ris = True
        If MornCategory = "Bilanciati Flessibili EUR - Globali" Then ris = True
        If MornCategory = "Bilanciati Flessibili USD" Then ris = True
        If MornCategory = "Bilanciati Globali Mercati Emergenti" Then ris = True

        Return ris

    End Function


    Public Function FxRateInvestingDotCom(ByVal crncy1 As String, ByVal crncy2 As String) As Double

        Dim url As String
        Dim Webcontent As String
        Dim st As String


        ' Codes are lowercased and joined by a hyphen, so "EUR" and "USD" give
        ' .../currencies/eur-usd.
        url = "https://www.investing.com/currencies/" & LCase(crncy1) & "-" & LCase(crncy2)

        Webcontent = MorningstarGetHTTP(url)

        st = ExtractString(Webcontent, "instrument-price-last", "/span")
        Dim s1 As String
        Dim s2 As String
        s1 = ">"
        s2 = "<"
        ' The first cut keeps the text from the price marker up to "/span". This cut keeps what
        ' lies between the first ">" and the next "<", which is the inner text of the tag.
        st = ExtractString(st, s1, s2)

        If st = "no data" Then
            st = ExtractString(Webcontent, "<title>", "</title>")
            ' InStr gives the position of the first "<", and Left keeps the title up to and
            ' including it. If the title has no "<", the position is 0 and the result is an empty
            ' string.
            st = Left(st, InStr(st, s2))

        End If

        ' CDbl throws when the text is not numeric.
        Return CDbl(FixDecimalPoint(st))

    End Function


    Public Function SicavOnlinePriceInfo(ByVal isin As String, ByVal crncy As String) As MktPrices

        Dim url As String
        Dim Webcontent As String
        Dim st As String
        Dim fn As Fund
        Dim prc As MktPrices
        Dim t1 As String
        Dim t2 As String
        ' This is a double quote, used to build the id="VL" marker further down.
        Dim a_ As String = Chr(34)

        url = CStr(SicavOnlineURL(isin))
        ' For "no data" or "na" the empty branch skips scraping, so prc keeps its default field
        ' values unless the lookup below fills them.
        If url = "no data" Or url = "na" Then
        Else

            Webcontent = MorningstarGetHTTP(url)

            st = ExtractString(Webcontent, "<title>", "</title>")
            t1 = " - "
            t2 = " | "
            st = ExtractString(st, t1, t2)

            If st = "no data" Then
                st = ExtractString(Webcontent, "<title>", "</title>")
                st = Left(st, InStr(st, t2))

            End If

            prc.MktName = st

            st = ExtractString(Webcontent, "<title>", "</title>")
            t1 = " - "
            t2 = " | "
            ' The markers are reversed here, so this takes the text after " | " up to the next " -
            ' ".
            st = ExtractString(st, t2, t1)

            prc.MktCode = st

            t1 = "Devise de la part :</div>"
            t2 = "</div>"
            st = ExtractString(Webcontent, t1, t2)
            st = CleanedText(st)

            ' Only the last three characters of the cleaned text are kept as the currency.
            st = Right(st, 3)

            prc.MktCrncy = st

            t1 = "Valeur liquidative"
            t2 = "</div>"
            st = ExtractString(Webcontent, t1, t2)
            st = CleanedText(st)

            t1 = "au "
            t2 = " :"
            st = ExtractString(st, t1, t2)

            ' The date is the text between "au " and " :", read as day-month-year.
            prc.PriceDt = GetDateDMY(st)

            t1 = "<div id=" & a_ & "VL" & a_ & ">"
            t2 = " "
            ' The price runs from <div id="VL"> up to the first space.
            st = ExtractString(Webcontent, t1, t2)
            st = CleanedText(st)

            prc.PriceVal = CDbl(FixDecimalPoint(st))

        End If

        ' This runs whatever the first branch did. When a URL comes back, all five fields are
        ' overwritten with the values from MorningstarIT_basic.
        url = GetFundUrl(isin, crncy)

        If url <> "no data" Then
            fn = MorningstarIT_basic(url)

            prc.MktCode = fn.ISIN
            prc.MktName = fn.NAME
            prc.MktCrncy = fn.CRNCY
            prc.PriceDt = fn.PRICE_DT
            prc.PriceVal = fn.PRICE_VAL

        End If


        Return prc


    End Function

#End Region

End Module
