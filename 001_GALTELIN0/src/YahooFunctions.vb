''' <summary>
''' Queries the Yahoo Finance and Alpha Vantage web services for symbol searches, last prices, price
''' histories, currency cross rates and company profiles, and turns the raw response text into
''' arrays of the structures declared here. All parsing is done with string searches (InStr,
''' ExtractString, GetRightTxt) on the returned text, so each routine depends on the field names and
''' field order of the response. Alpha Vantage calls read the API key from the saved user settings
''' on every call. The history loaders reverse the response rows so the last array element is the
''' row that came first, and GetYLastPrice and GetAlphaVantageLastPrice read that element. The
''' lookup parsers call GetYStockCrncy and GetYLastPrice for every row, so each row costs two more
''' web requests. Failures are mostly reported by message boxes plus a one-element default array or
''' a zero value, not by exceptions.
''' </summary>
Module YahooFunctions
    ''' <summary>
    ''' One row of a symbol search result. Every field is a String, YLastPrice included, so numbers
    ''' assigned to it are stored as text (the integer 0 becomes "0").
    ''' </summary>
    Public Structure YahooLookupResult
        Dim YSymbol As String
        Dim YName As String
        Dim YExchangeCode As String
        Dim YExchangeName As String
        Dim YTypeName As String
        Dim YCrncy As String
        Dim YLastPrice As String
        Dim YSectorName As String
        Dim Y_ISIN As String
    End Structure


    ''' <summary>
    ''' One bar of price history. Yticker repeats the requested ticker on every row, and YAdjClose
    ''' is filled only by GetStockWeeklyData.
    ''' </summary>
    Public Structure YahooHistData
        Dim Yticker As String
        Dim YDate As Date
        Dim YOpen As Double
        Dim YHigh As Double
        Dim YLow As Double
        Dim YClose As Double
        Dim YVolume As Double
        Dim YAdjClose As Double
    End Structure

    ''' <summary>
    ''' One match from the Alpha Vantage symbol search, with the fields read in the order symbol,
    ''' name, type, region, currency.
    ''' </summary>
    Public Structure AlphaVantageResult
        Public AVsymbol As String
        Public AVname As String
        Public AVtype As String
        Public AVregion As String
        Public AVcrncy As String
    End Structure



    ''' <summary>
    ''' Fetches the Alpha Vantage symbol search for Keyword and walks the response text once. For
    ''' each match it reads the five fields in a fixed order, and after each field it cuts the text
    ''' at that value, so the next ExtractString finds the following key rather than an earlier one.
    ''' The keyword is escaped with Uri.EscapeDataString before it is put in the query.
    ''' </summary>
    Function AV_SymbolLookup(Keyword As String) As AlphaVantageResult()
        'https://www.alphavantage.co/query?function=SYMBOL_SEARCH&keywords=rte.de&apikey=YOUR_API_KEY
        Dim UserStg = DataBaseFunctions.GetSavedUserSettings
        Dim WebAddress As String = "https://www.alphavantage.co/query?function=SYMBOL_SEARCH&keywords="
        WebAddress += System.Uri.EscapeDataString(Keyword) + "&apikey=" + UserStg.AV_API
        Dim LookupResult As Object = WebFunctions.GetHtmlCode(WebAddress)
        ' A response without "bestMatches", such as an error or a rate-limit note, yields one
        ' element with all five fields set to empty strings instead of an empty array.
        If InStr(LookupResult, "bestMatches") <= 0 Then
            Dim MyArray(0) As AlphaVantageResult
            MyArray(0).AVcrncy = ""
            MyArray(0).AVname = ""
            MyArray(0).AVregion = ""
            MyArray(0).AVsymbol = ""
            MyArray(0).AVtype = ""
            Return MyArray
        End If

        ' The number of matches is taken as the number of times the text "symbol" occurs in the
        ' response, and the array is sized from that count.
        Dim N As Integer = CountOccurences("symbol", LookupResult)
        Dim AvArray(N - 1) As AlphaVantageResult
        Dim Qt As String = Chr(34)

        For p = 0 To N - 1
            AvArray(p).AVsymbol = Replace(DataBaseFunctions.ExtractString(LookupResult, "symbol" & Qt & ":", ","), Qt, "")
            AvArray(p).AVsymbol = Trim(AvArray(p).AVsymbol)
            ' The text is cut where the value just read first occurs. For a symbol value of ABC,
            ' the text after the colon is  "ABC" , which becomes ABC once the quotes are removed
            ' and the string is trimmed. Everything before the first ABC is then dropped. The
            ' parse therefore relies on each value not appearing earlier in the remaining text
            ' than its own field.
            LookupResult = DataBaseFunctions.GetRightTxt(LookupResult, InStr(LookupResult, AvArray(p).AVsymbol))
            AvArray(p).AVname = Replace(DataBaseFunctions.ExtractString(LookupResult, "name" & Qt & ":", ","), Qt, "")
            AvArray(p).AVname = Trim(AvArray(p).AVname)
            LookupResult = DataBaseFunctions.GetRightTxt(LookupResult, InStr(LookupResult, AvArray(p).AVname))
            AvArray(p).AVtype = Replace(DataBaseFunctions.ExtractString(LookupResult, "type" & Qt & ":", ","), Qt, "")
            AvArray(p).AVtype = Trim(AvArray(p).AVtype)
            LookupResult = DataBaseFunctions.GetRightTxt(LookupResult, InStr(LookupResult, AvArray(p).AVtype))
            AvArray(p).AVregion = Replace(DataBaseFunctions.ExtractString(LookupResult, "region" & Qt & ":", ","), Qt, "")
            AvArray(p).AVregion = Trim(AvArray(p).AVregion)
            LookupResult = DataBaseFunctions.GetRightTxt(LookupResult, InStr(LookupResult, AvArray(p).AVregion))
            AvArray(p).AVcrncy = Replace(DataBaseFunctions.ExtractString(LookupResult, "currency" & Qt & ":", ","), Qt, "")
            AvArray(p).AVcrncy = Trim(AvArray(p).AVcrncy)
            LookupResult = DataBaseFunctions.GetRightTxt(LookupResult, InStr(LookupResult, AvArray(p).AVcrncy))
        Next
        Return AvArray
    End Function

    ''' <summary>
    ''' Calls the Yahoo search endpoint and builds one YahooLookupResult for each quote block in the
    ''' response. Only spaces are escaped (to %20); other characters go into the query as typed. If
    ''' the text contains no "exchange", the single preallocated element is returned with all fields
    ''' Nothing.
    ''' </summary>
    Function YahooLookup(NameToSearch As String) As YahooLookupResult()
        NameToSearch = Replace(NameToSearch, " ", "%20")
        Dim WebAddress As String = "https://query2.finance.yahoo.com/v1/finance/search?q="
        WebAddress += NameToSearch
        Dim LookupResult As Object = WebFunctions.GetHtmlCode(WebAddress)
        Dim Qt As String = Chr(34)
        ' Keeping only the text between the quoted "explains" and "news" keys stops the loop below
        ' from picking up "exchange" in other parts of the response.
        LookupResult = DataBaseFunctions.ExtractString(LookupResult, Qt & "explains" & Qt, Qt & "news" & Qt)
        ' Replaces one specific two-character sequence that the response text can contain with the
        ' accented letter it is meant to show.
        LookupResult = Replace(LookupResult, "Ã³", "ó")

        ' Starts with one element; N = 0 marks that the first record fills this element, and each
        ' later record grows the array by one.
        Dim YahooArray(0) As YahooLookupResult
        Dim ind As Integer = 100
        Dim N As Integer = 0
        Dim TempTxt As String

        While InStr(LookupResult, "exchange") > 0
            ' Each record is the text from the next "exchange" up to the first "}" after it, and
            ' all its fields are read from that slice.
            TempTxt = DataBaseFunctions.ExtractString(LookupResult, "exchange", "}")
            If N = 0 Then
                YahooArray(0).YExchangeCode = ""
                ' The name ends at a quote followed by a comma, so commas inside a company name
                ' are kept. Industry, symbol and exchDisp end at the first comma.
                YahooArray(0).YName = Replace(DataBaseFunctions.ExtractString(TempTxt, Qt & "longname" & Qt & ":", Qt & ","), Qt, "")
                YahooArray(0).YSectorName = Replace(DataBaseFunctions.ExtractString(TempTxt, Qt & "industry" & Qt & ":", ","), Qt, "")
                YahooArray(0).YSymbol = Replace(DataBaseFunctions.ExtractString(TempTxt, Qt & "symbol" & Qt & ":", ","), Qt, "")
                ' Price and currency are placeholders here ("0" and "na"), and no further request
                ' is made to fill them.
                YahooArray(0).YLastPrice = 0
                YahooArray(0).YExchangeName = Replace(DataBaseFunctions.ExtractString(TempTxt, Qt & "exchDisp" & Qt & ":", ","), Qt, "")
                YahooArray(0).YCrncy = "na"
            Else
                ReDim Preserve YahooArray(YahooArray.GetUpperBound(0) + 1)
                YahooArray(YahooArray.GetUpperBound(0)).YExchangeCode = ""
                YahooArray(YahooArray.GetUpperBound(0)).YName = Replace(DataBaseFunctions.ExtractString(TempTxt, Qt & "longname" & Qt & ":", Qt & ","), Qt, "")
                YahooArray(YahooArray.GetUpperBound(0)).YSectorName = Replace(DataBaseFunctions.ExtractString(TempTxt, Qt & "industry" & Qt & ":", ","), Qt, "")
                YahooArray(YahooArray.GetUpperBound(0)).YSymbol = Replace(DataBaseFunctions.ExtractString(TempTxt, Qt & "symbol" & Qt & ":", ","), Qt, "")
                YahooArray(YahooArray.GetUpperBound(0)).YLastPrice = 0
                YahooArray(YahooArray.GetUpperBound(0)).YExchangeName = Replace(DataBaseFunctions.ExtractString(TempTxt, Qt & "exchDisp" & Qt & ":", ","), Qt, "")
                YahooArray(YahooArray.GetUpperBound(0)).YCrncy = "na"
            End If
            N += 1
            ' The block just read is the first one in LookupResult, so cutting after its end drops
            ' it together with its "exchange" key. Each pass of the loop therefore consumes one
            ' record.
            ind = InStr(LookupResult, TempTxt) + Len(TempTxt)
            LookupResult = DataBaseFunctions.GetRightTxt(LookupResult, ind)
        End While
        Return YahooArray
    End Function


    ''' <summary>
    ''' Fetches the Yahoo lookup HTML page for NameToSearch, which is used in the address without
    ''' escaping, and passes the page to ParseAllYahooResult.
    ''' </summary>
    Function YahooSymbolLookup(NameToSearch As String) As YahooLookupResult()
        Dim WebAddress As String = "http://finance.yahoo.com/lookup?bypass=true&debug=true&s=" & NameToSearch
        Dim LookupResult As Object = WebFunctions.GetHtmlCode(WebAddress)
        Dim YahooArray() As YahooLookupResult = ParseAllYahooResult(LookupResult)
        Return YahooArray
    End Function

    ''' <summary>
    ''' Parses an HTML results table. The first pass counts the row-start markers and the second
    ''' pass records the position just after each one. Every field is then found by slicing again
    ''' from its row start. If the page has no marker, both arrays are sized -1, which makes them
    ''' empty, and an empty array is returned. Currency and last price are filled at the end with
    ''' two requests per row.
    ''' </summary>
    Function ParseAllYahooResult(LookupResult As String) As YahooLookupResult()
        Dim YahooArray(0) As YahooLookupResult
        Dim Qt As String = Chr(34)
        'ricerca inizio record
        Dim TX As PublicStructures.ManagedText
        TX.Original = LookupResult
        TX.RestAtRight = TX.Original

        Dim Npartenze As Integer = 0
        Dim RecordBase As String = "tr class=" & Qt & "yui-dt-"

        For w = 1 To Len(TX.Original) - Len(RecordBase)
            If Mid(TX.Original, w, Len(RecordBase)) = RecordBase Then Npartenze += 1
        Next

        Dim Partenza(Npartenze - 1) As Integer
        ReDim YahooArray(Npartenze - 1)
        Npartenze = 0
        For w = 1 To Len(TX.Original) - Len(RecordBase)
            If Mid(TX.Original, w, Len(RecordBase)) = RecordBase Then
                ' A row start is the 1-based index just past the marker. The marker is 17
                ' characters long, so a marker found at 100 gives a row start of 117.
                Partenza(Npartenze) = w + Len(RecordBase)
                Npartenze += 1
            End If
        Next

        'ricerca elementii per singola partenza
        Dim HrefText As String = "href=" & Qt
        Dim tdText As String = "</td><td>"

        For w = 0 To YahooArray.GetUpperBound(0)
            Dim tmp1 As String

            'Symbol----------------------------------------------------------
            tmp1 = DataBaseFunctions.GetRightTxt(TX.Original, Partenza(w))
            ' The symbol is the text of the first link in the row, between the next ">" and "<".
            ' It is assigned only when that text is not empty, otherwise the field stays Nothing.
            tmp1 = DataBaseFunctions.GetRightTxt(tmp1, InStr(tmp1, HrefText))
            tmp1 = DataBaseFunctions.ExtractString(tmp1, ">", "<")
            If tmp1 <> "" Then YahooArray(w).YSymbol = tmp1
            'Name----------------------------------------------------------
            tmp1 = DataBaseFunctions.GetRightTxt(TX.Original, Partenza(w))
            tmp1 = DataBaseFunctions.GetRightTxt(tmp1, InStr(tmp1, HrefText)) 'salto il symbol
            ' The name is the cell after the one that holds the symbol link: the text after the
            ' first cell boundary that follows the link, up to the next "</td>".
            tmp1 = DataBaseFunctions.GetRightTxt(tmp1, InStr(tmp1, tdText) + Len(tdText))
            tmp1 = DataBaseFunctions.GetLeftTxt(tmp1, InStr(tmp1, "</td>"))
            YahooArray(w).YName = tmp1.ToString

            'Type----------------------------------------------------------
            tmp1 = DataBaseFunctions.GetRightTxt(TX.Original, Partenza(w))
            tmp1 = DataBaseFunctions.GetRightTxt(tmp1, InStr(tmp1, HrefText)) 'salto il symbol
            tmp1 = DataBaseFunctions.GetRightTxt(tmp1, InStr(tmp1, tdText) + Len(tdText)) 'salto il Name
            ' At this point the symbol, name and last-price cells have all been skipped.
            tmp1 = DataBaseFunctions.GetRightTxt(tmp1, InStr(tmp1, tdText) + Len(tdText)) 'salto il LastPrice

            Dim TickerColorRedText As String = "<td class=" & Qt & "ticker_up" & Qt & ">"
            ' A price-change cell with the class ticker_up or ticker_down may come within the next
            ' 40 characters. If so, the text is cut after that tag. If not, one more plain cell
            ' boundary is skipped. The type is the cell reached after that.
            If InStr(Mid(tmp1, 1, 40), TickerColorRedText) > 0 Then 'se è rosso (diminuzione)
                tmp1 = DataBaseFunctions.GetRightTxt(tmp1, InStr(tmp1, TickerColorRedText) + Len(TickerColorRedText)) 'salto il valore in Rosso del LastPrice
            Else 'se è verde (aumentoLastprice)
                TickerColorRedText = "<td class=" & Qt & "ticker_down" & Qt & ">"
                If InStr(Mid(tmp1, 1, 40), TickerColorRedText) > 0 Then
                    tmp1 = DataBaseFunctions.GetRightTxt(tmp1, InStr(tmp1, TickerColorRedText) + Len(TickerColorRedText)) 'salto il valore in Rosso del LastPrice
                Else
                    tmp1 = DataBaseFunctions.GetRightTxt(tmp1, InStr(tmp1, tdText) + Len(tdText)) 'salto il LastPrice
                End If
            End If

            tmp1 = DataBaseFunctions.GetLeftTxt(tmp1, InStr(tmp1, "</td>"))
            YahooArray(w).YTypeName = tmp1.ToString

            'SectorName----------------------------------------------------------
            tmp1 = DataBaseFunctions.GetRightTxt(TX.Original, Partenza(w))
            ' The sector is the first plain cell found after the first occurrence of the type
            ' text, counted from the row start.
            tmp1 = DataBaseFunctions.GetRightTxt(tmp1, InStr(tmp1, YahooArray(w).YTypeName))
            tmp1 = DataBaseFunctions.ExtractString(tmp1, "<td>", "</td>")
            YahooArray(w).YSectorName = tmp1.ToString

        Next

        ' Makes one currency-page request and one daily-history request for each row.
        For w = 0 To YahooArray.GetUpperBound(0)
            YahooArray(w).YCrncy = GetYStockCrncy(YahooArray(w).YSymbol)
            YahooArray(w).YLastPrice = GetYLastPrice(YahooArray(w).YSymbol)
        Next

        Return YahooArray
    End Function

    ''' <summary>
    ''' Parses text in which each record begins with the quoted "symbol" key. That key is 8
    ''' characters including its quotes, so p + 9 is the first character after its colon. Every
    ''' field is then read from that position forward, which assumes the keys symbol, name, exch,
    ''' type, exchDisp and typeDisp follow each other inside a record. Currency and last price are
    ''' then fetched per row.
    ''' </summary>
    Function ParseYahooLookupResult(LookupResult As String) As YahooLookupResult()
        Dim YahooArray() As YahooLookupResult
        Dim Qt As String = Chr(34)
        Dim SearchString As String = Qt & "symbol" & Qt

        Dim N As Integer = 0
        For p = 1 To Len(LookupResult) - 10
            If Mid(LookupResult, p, 8) = SearchString Then N += 1
        Next

        ReDim YahooArray(N - 1)
        Dim c As Integer = 0
        Dim index(N - 1) As Integer
        For p = 1 To Len(LookupResult) - 10
            If Mid(LookupResult, p, 8) = SearchString Then
                index(c) = p + 9
                c += 1
            End If
        Next
        'elimina eventuali caratteri strani a sinistra
        Dim ind As Integer
        For p = 0 To N - 1
            ' The symbol ends 2 characters before the quoted "name": key. For "ABC","name":...
            ' that key is found at 7, so ind = 5, Mid gives "ABC", and removing the quotes leaves
            ' ABC.
            YahooArray(p).YSymbol = Mid(LookupResult, index(p))
            ind = InStr(YahooArray(p).YSymbol, Qt & "name" & Qt & ":") - 2
            YahooArray(p).YSymbol = Mid(YahooArray(p).YSymbol, 1, ind)
            YahooArray(p).YSymbol = Replace(YahooArray(p).YSymbol, Qt, "")
        Next

        For p = 0 To N - 1
            ' The name is taken from the text before the quoted "exch": key, as the first value
            ' that starts with a colon and a quote. No colon comes before that value, so the first
            ' match is the name.
            YahooArray(p).YName = Mid(LookupResult, index(p))
            ind = InStr(YahooArray(p).YName, Qt & "exch" & Qt & ":") - 2
            YahooArray(p).YName = Mid(YahooArray(p).YName, 1, ind)
            YahooArray(p).YName = DataBaseFunctions.ExtractString(YahooArray(p).YName, ":" & Qt, Qt)
            YahooArray(p).YName = Replace(YahooArray(p).YName, Qt, "")
        Next

        For p = 0 To N - 1
            ' The test looks at the whole response. Either every row takes the text between
            ' exchDisp and ,"typeDisp", or every row gets "n.a.".
            If InStr(LookupResult, "exchDisp") > 0 Then
                YahooArray(p).YExchangeName = Mid(LookupResult, index(p))
                YahooArray(p).YExchangeName = DataBaseFunctions.ExtractString(YahooArray(p).YExchangeName, Qt & "exchDisp" & Qt & ":", "," & Qt & "typeDisp" & Qt)
                YahooArray(p).YExchangeName = Replace(YahooArray(p).YExchangeName, Qt, "")
            Else
                YahooArray(p).YExchangeName = "n.a."
            End If
        Next

        For p = 0 To N - 1
            YahooArray(p).YTypeName = Mid(LookupResult, index(p))
            ' The type display text runs from the typeDisp key to the closing brace of the record.
            YahooArray(p).YTypeName = DataBaseFunctions.ExtractString(YahooArray(p).YTypeName, Qt & "typeDisp" & Qt & ":", "}")
            YahooArray(p).YTypeName = Replace(YahooArray(p).YTypeName, Qt, "")
        Next

        For p = 0 To N - 1
            YahooArray(p).YExchangeCode = Mid(LookupResult, index(p))
            ' The exchange code lies between the quoted "exch": key and the ,"type" that follows
            ' it.
            YahooArray(p).YExchangeCode = DataBaseFunctions.ExtractString(YahooArray(p).YExchangeCode, Qt & "exch" & Qt & ":", "," & Qt & "type" & Qt)
            YahooArray(p).YExchangeCode = Replace(YahooArray(p).YExchangeCode, Qt, "")
        Next

        For w = 0 To YahooArray.GetUpperBound(0)
            YahooArray(w).YCrncy = GetYStockCrncy(YahooArray(w).YSymbol)
            YahooArray(w).YLastPrice = GetYLastPrice(YahooArray(w).YSymbol)
        Next

        Return YahooArray
    End Function


    ''' <summary>
    ''' Requests the quotes CSV for the ticker with a format parameter, strips the quotes and keeps
    ''' the first three characters as the currency code.
    ''' </summary>
    Function GetYStockCrncyOld(Yticker As String) As String
        Dim TempString As String
        Dim WebAddress As String
        Dim LookupResult As String

        Dim Qt As String = Chr(34)

        WebAddress = "http://download.finance.yahoo.com/d/quotes.csv?s="
        WebAddress += Yticker
        WebAddress += "&f=c4"

        LookupResult = GetYHtml(WebAddress)
        TempString = Replace(LookupResult, Qt, "")
        TempString = Mid(TempString, 1, 3)
        Return TempString

    End Function

    ''' <summary>
    ''' Reads the currency from the ticker's history page. "^" is encoded as %5E so index tickers
    ''' survive in the address.
    ''' </summary>
    Function GetYStockCrncy(ByVal Yticker As String) As String
        'https://finance.yahoo.com/quote/GUID-E.DE/history?p=GUID-E.DE
        Yticker = Replace(Yticker, "^", "%5E")
        Dim WebAddress As String = "https://finance.yahoo.com/quote/"
        WebAddress += Yticker & "/history?p=" & Yticker
        Dim LrsNews = GetYHtml(WebAddress)
        ' "Currency in" is 11 characters, so + 12 also skips the following space. The phrase at
        ' position 50 gives Mid(…, 62, 3), for example "USD". If the phrase is missing, InStr
        ' returns 0, and the three characters starting at position 12 of the page are returned.
        Dim Cry As String = Mid(LrsNews, InStr(LrsNews, "Currency in") + 12, 3)

        Return Cry

    End Function

    ''' <summary>
    ''' Same request-and-trim pattern as GetYStockCrncyOld, with a different format parameter,
    ''' keeping the first three characters.
    ''' </summary>
    Function GetYExchCode(ByVal Yticker As String) As String
        Dim TempString As String
        Dim WebAddress As String
        Dim LookupResult As String

        Dim Qt As String = Chr(34)

        WebAddress = "http://download.finance.yahoo.com/d/quotes.csv?s="
        WebAddress += Yticker
        WebAddress += "&f=x"

        LookupResult = GetYHtml(WebAddress)
        TempString = Replace(LookupResult, Qt, "")
        TempString = Mid(TempString, 1, 3)
        Return TempString
    End Function

    ''' <summary>
    ''' Returns the close of the last element of GetStockDailyData, which is the row that came first
    ''' in the response, as a string. When the loader returns its one-element default, the result is
    ''' "0".
    ''' </summary>
    Function GetYLastPrice(ByVal Yticker As String) As String


        Dim YData() As YahooHistData = YahooFunctions.GetStockDailyData(Yticker)
        Dim LastPrice As String = YData(YData.GetUpperBound(0)).YClose

        Return LastPrice
    End Function

    ''' <summary>
    ''' Encodes "^" as %5E and returns the Name field of WebFunctions.GetStockInfo.
    ''' </summary>
    Function GetYName(ByVal Yticker As String) As String
        Dim Qt As String = Chr(34)
        Yticker = Replace(Yticker, "^", "%5E")
        Dim StockData As PublicStructures.StockInfo = WebFunctions.GetStockInfo(Yticker)

        Return StockData.Name

    End Function

    ''' <summary>
    ''' Computes yy / xx from the saved FX list, where EUR counts as rate 1 and every other currency
    ''' takes the FxRate of the entry whose Fx2 matches it. For example, X = 1.10 and Y = 0.85 give
    ''' about 0.7727. An X that is neither EUR nor in the list leaves xx = 0, so 1 is returned. A
    ''' missing Y leaves yy = 0, so 0 is returned.
    ''' </summary>
    Function EUR_FX_CrossRate(CrncyX As String, CrncyY As String) As Double
        'Price[CrncyY] / Price[CrncyX]-----------------------
        If CrncyX = CrncyY Then Return 1#

        Dim xx As Double, yy As Double
        If CrncyX = "EUR" Then xx = 1
        If CrncyY = "EUR" Then yy = 1
        Dim TheFxList() As PublicStructures.FxRates = DataBaseFunctions.GetSavedFxList(True)
        For w = 0 To TheFxList.Length - 1
            If TheFxList(w).Fx2 = CrncyX Then xx = TheFxList(w).FxRate
            If TheFxList(w).Fx2 = CrncyY Then yy = TheFxList(w).FxRate
        Next
        If xx <> 0 Then Return yy / xx
        Return 1.0#
    End Function

    ''' <summary>
    ''' Downloads the text at WebAddress. A failed request is shown in an information message box
    ''' and returns "". The Finally block also runs after the Return inside Try, so the response is
    ''' closed on every path where one was obtained.
    ''' </summary>
    Function GetYHtml(ByVal WebAddress As String) As String

        Dim request As Net.HttpWebRequest
        Dim response As Net.HttpWebResponse = Nothing

        Try

            request = Net.HttpWebRequest.Create(WebAddress)
            Try
                response = request.GetResponse()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information)
            End Try

            If Not IsNothing(response) Then
                Dim reader As IO.StreamReader
                reader = New IO.StreamReader(response.GetResponseStream)
                Return reader.ReadToEnd()
            Else
                Return ""
            End If

        Finally
            If Not response Is Nothing Then response.Close()
        End Try

    End Function

    ''' <summary>
    ''' Ticker validity is decided by the Alpha Vantage check below.
    ''' </summary>
    Function YahooValidTicker(ByVal Yticker As String) As Boolean
        Return AlphaVantageValidTicker(Yticker)
    End Function

    ''' <summary>
    ''' Asks for the daily adjusted series as CSV. The ticker counts as valid unless the response is
    ''' empty or Nothing (VB's = treats Nothing as "") or contains "Error Message". Any other text,
    ''' such as a rate-limit note, returns True.
    ''' </summary>
    Function AlphaVantageValidTicker(ByVal ticker As String) As Boolean
        Dim Qt As String = Chr(34)
        Dim JunkString As String
        Dim UserStg = DataBaseFunctions.GetSavedUserSettings

        Dim APIkey As String = UserStg.AV_API
        Dim WebAddress As String = "https://www.alphavantage.co/query?function=TIME_SERIES_DAILY_ADJUSTED&symbol="
        WebAddress += ticker + "&apikey=" + APIkey + "&datatype=csv"
        JunkString = WebFunctions.GetHtmlCode(WebAddress)

        AlphaVantageValidTicker = True
        If JunkString = "" Then AlphaVantageValidTicker = False
        If InStr(JunkString, "Error Message") > 0 Then AlphaVantageValidTicker = False
    End Function

    Function GetYDailyData_old(ByVal YahooTicker As String, day1 As Integer, mon1 As Integer, yr1 As Integer,
                           day2 As Integer, mon2 As Integer, yr2 As Integer) As YahooHistData()

    End Function

    Function GetYDailyDataOld(ByVal YahooTicker As String, day1 As Integer, mon1 As Integer, yr1 As Integer,
                           day2 As Integer, mon2 As Integer, yr2 As Integer) As YahooHistData()


    End Function

    ''' <summary>
    ''' Returns the Fx1→Fx2 rate from Alpha Vantage. It returns 1 for equal codes, and 0 when the
    ''' service keeps answering with an "Information" note or the value is not numeric.
    ''' </summary>
    Function GetAVcrossRate(Fx1 As String, Fx2 As String) As Double
        'funzione di ritorno di crossrate
        If Fx1 = Fx2 Then Return 1.0#

        Dim Qt As String = Chr(34)
        Dim UserStg = DataBaseFunctions.GetSavedUserSettings
        Dim APIkey As String = UserStg.AV_API
        Dim WebAddress As String = "https://www.alphavantage.co/query?function=CURRENCY_EXCHANGE_RATE&from_currency="
        WebAddress += Fx1 + "&to_currency="
        WebAddress += Fx2
        WebAddress += "&apikey=" + APIkey
        ' Waits 4 seconds before every request. An "Information" answer gets one retry after a
        ' further 6 seconds, and a second such answer is shown to the user with 0 returned.
        System.Threading.Thread.Sleep(4000)
        Dim LookupResult = WebFunctions.GetHtmlCode(WebAddress)

        If InStr(LookupResult, "Information") <> 0 Then
            Dim msg As String = "Alpha Vantage Error" & vbCrLf & "Retring in 6 seconds..."
            MsgBox(msg, MsgBoxStyle.Information)
            System.Threading.Thread.Sleep(6000)
            LookupResult = WebFunctions.GetHtmlCode(WebAddress)
        End If

        If InStr(LookupResult, "Information") <> 0 Then 'se doma supera 5 chiamte
            Dim msg As String = "Message from Alpha Vantage Service:" & vbCrLf
            msg += LookupResult
            MsgBox(msg, MsgBoxStyle.Information)
            Return 0.0#
        End If

        ' The fifth comma-separated piece is expected to hold the rate. After the quotes are
        ' removed, "#" is appended as an end marker so ExtractString can take everything after
        ' "Exchange Rate:". A piece like 5. Exchange Rate: 1.0850 gives " 1.0850". With four or
        ' fewer pieces the whole response stays in LookupResult and normally fails the numeric
        ' test.
        Dim Arr() As Object = Split(LookupResult, ",")

        If Not IsNothing(Arr) AndAlso Arr.Length > 4 Then
            LookupResult = Replace(Arr(4), Qt, "") & "#"
            LookupResult = ExtractString(LookupResult, "Exchange Rate:", "#")
        End If

        If Not IsNumeric(LookupResult) Then Return 0.0#
        Return PublicFunctions.FixDecimalPoint(LookupResult)

    End Function

    ''' <summary>
    ''' Same as GetYLastPrice, but the close of the last daily element is returned as a Double.
    ''' </summary>
    Function GetAlphaVantageLastPrice(AV_ticker As Object) As Double
        Dim YData() As YahooHistData = GetStockDailyData(AV_ticker)
        Dim LastPrice As Double = CStr(YData(YData.GetUpperBound(0)).YClose)
        Return LastPrice
    End Function

    ''' <summary>
    ''' Returns the weekly adjusted series with the length limit on, so callers get weekly bars.
    ''' </summary>
    Function GetYDailyData(ByVal YahooTicker As String, day1 As Integer, mon1 As Integer, yr1 As Integer,
                           day2 As Integer, mon2 As Integer, yr2 As Integer) As YahooHistData()
        Return GetStockWeeklyData(YahooTicker, True)
    End Function

    ''' <summary>
    ''' Downloads the weekly adjusted CSV and turns each data line into a YahooHistData that
    ''' includes an adjusted close. The rows are then reversed so the first data line of the
    ''' response becomes the last element.
    ''' </summary>
    Function GetStockWeeklyData(Ticker As String, LimitTo82weeks As Boolean) As YahooHistData()
        ' url viene dettato pari pari dall'url inserito da utente che -> e leggibile su excel
        'https://www.alphavantage.co/query?function=TIME_SERIES_WEEKLY&symbol=V.MIL&apikey=YOUR_API_KEY&datatype=csv
        Dim UserStg = DataBaseFunctions.GetSavedUserSettings
        Dim APIkey As String = UserStg.AV_API
        Dim WebAddress As String = "https://www.alphavantage.co/query?function=TIME_SERIES_WEEKLY_ADJUSTED&symbol="
        WebAddress += Ticker
        WebAddress += "&apikey=" + APIkey + "&datatype=csv"

        'attento: in azione Cap space, in rIstrutturazione, con caratteri segni, asterisco simboli strani messi da yahoo

        Dim LookupResult = WebFunctions.GetHtmlCode(WebAddress)
        ' All spaces are removed, and CR and LF become "#" and "@", so every CRLF line end is "#@"
        ' and Split yields one element per CSV line. A response without CRLF gives a single
        ' element and returns one default bar.
        LookupResult = Replace(LookupResult, " ", "")
        LookupResult = Replace(LookupResult, Chr(13), "#")
        LookupResult = Replace(LookupResult, Chr(10), "@")
        Dim Arri() As Object = Split(LookupResult, "#@")
        If Arri.Length = 1 Then
            Dim YData() As YahooFunctions.YahooHistData
            ReDim YData(0)
            Return YData
        End If

        If LimitTo82weeks = True Then
            Dim CopyArri(81) As Object
            If Arri.GetUpperBound(0) > 82 Then
                For FF = 0 To 81
                    CopyArri(FF) = Arri(FF)
                Next
                Arri = CopyArri.Clone
            End If
        End If

        Dim YData2() As YahooFunctions.YahooHistData
        ReDim YData2(Arri.GetUpperBound(0) - 2)
        'forse l'ultima è vuota
        For w = 0 To YData2.GetUpperBound(0)
            ' The columns are read as date, open, high, low, close, adjusted close and volume. The
            ' date string is converted to Date implicitly.
            Dim Arr() As Object = Split(Arri(w + 1), ",")
            YData2(w).YDate = Arr(0)
            YData2(w).YOpen = PublicFunctions.FixDecimalPoint(Arr(1))
            YData2(w).YHigh = PublicFunctions.FixDecimalPoint(Arr(2))
            YData2(w).YLow = PublicFunctions.FixDecimalPoint(Arr(3))
            YData2(w).YClose = PublicFunctions.FixDecimalPoint(Arr(4))
            YData2(w).YAdjClose = PublicFunctions.FixDecimalPoint(Arr(5))
            YData2(w).YVolume = PublicFunctions.FixDecimalPoint(Arr(6))
            YData2(w).Yticker = Ticker
        Next

        'inversione dati------------------------------------------------------------------
        Dim NN As Double = YData2.GetUpperBound(0)
        ' Reverses the order, so the row that came first in the response is last, which is the
        ' element the last-price functions read.
        Dim ReverseYData(NN) As YahooHistData
        For w = 0 To NN
            ReverseYData(w) = YData2(NN - w)
        Next
        YData2 = ReverseYData
        '--------------------------------------------
        Return YData2
    End Function


    ''' <summary>
    ''' Downloads the daily CSV for Ticker and returns its rows in reverse order. Each failure case
    ''' (no response after one retry, "{}", the rate-limit note, an invalid key) returns a
    ''' one-element array whose bar has zero values.
    ''' </summary>
    Function GetStockDailyData(Ticker) As YahooHistData()
        ' url viene dettato pari pari dall'url inserito da utente che -> e leggibile su excel
        'https://www.alphavantage.co/query?function=TIME_SERIES_WEEKLY&symbol=V.MIL&apikey=YOUR_API_KEY&datatype=csv
        Dim UserStg = DataBaseFunctions.GetSavedUserSettings
        Dim APIkey As String = UserStg.AV_API
        Dim WebAddress As String = "https://www.alphavantage.co/query?function=TIME_SERIES_DAILY&symbol="
        WebAddress &= Ticker
        WebAddress += "&apikey=" + APIkey + "&datatype=csv"

        'attento: in azione Cap space, in rIstrutturazione, con caratteri segni, asterisco simboli strani messi da yahoo
        Dim DailyData() As YahooHistData
        Dim LookupResult = WebFunctions.GetHtmlCode(WebAddress)
        ' A Nothing response gets one retry after 3 seconds.
        If IsNothing(LookupResult) Then
            Threading.Thread.Sleep(3000)
            LookupResult = WebFunctions.GetHtmlCode(WebAddress)
        End If
        If IsNothing(LookupResult) Or LookupResult = "{}" Then
            MsgBox("Alpha Vantage error. Please retry later", MsgBoxStyle.Critical)
            ReDim DailyData(0)
            Return DailyData
        End If
        LookupResult = Replace(LookupResult, " ", "")
        LookupResult = Replace(LookupResult, Chr(13), "#")
        LookupResult = Replace(LookupResult, Chr(10), "@")
        'attenzione qui a splt
        If InStr(LookupResult, "ThankyouforusingAlphaVantage") > 0 Then
            MsgBox("Limite AlphaVantage Superato. Attendere 1 minuto e riprovare")
            ReDim DailyData(0)
            Return DailyData
        End If


        Dim Arri() As Object = Split(LookupResult, "#@")

        If IsNothing(Arri) Then
            ReDim DailyData(0)
            Return DailyData
        End If

        ' A first line that contains "InvalidAPI" (also without spaces) means the key was refused.
        If InStr(Arri(0), "InvalidAPI") > 0 Then
            ReDim DailyData(0)
            Return DailyData
        End If

        'forse l'ultima è vuota
        ReDim DailyData(Arri.GetUpperBound(0) - 2)
        For w = 0 To DailyData.GetUpperBound(0)
            Dim Arr() As Object = Split(Arri(w + 1), ",")
            DailyData(w).YDate = Arr(0)
            DailyData(w).YOpen = PublicFunctions.FixDecimalPoint(Arr(1))
            DailyData(w).YHigh = PublicFunctions.FixDecimalPoint(Arr(2))
            DailyData(w).YLow = PublicFunctions.FixDecimalPoint(Arr(3))
            DailyData(w).YClose = PublicFunctions.FixDecimalPoint(Arr(4))
            DailyData(w).YVolume = PublicFunctions.FixDecimalPoint(Arr(5))
            DailyData(w).Yticker = Ticker

        Next
        'inversione dati-----------------------------------------------
        Dim NN As Double = DailyData.GetUpperBound(0)
        ' Reversed so that GetYLastPrice and GetAlphaVantageLastPrice read the row that came first
        ' in the response.
        Dim ReverseYData(NN) As YahooHistData
        For w = 0 To NN
            ReverseYData(w) = DailyData(NN - w)
        Next
        DailyData = ReverseYData
        '--------------------------------------------

        Return DailyData

    End Function


    ''' <summary>
    ''' Fills a CompanyProfile from the Alpha Vantage overview response. Each field is read only if
    ''' its key name appears somewhere in the text.
    ''' </summary>
    Function GetAV_CompanyOverview(AVticker As String) As PublicStructures.CompanyProfile
        Dim UserStg = DataBaseFunctions.GetSavedUserSettings
        Dim APIkey As String = UserStg.AV_API
        Dim WebAddress As String = "https://www.alphavantage.co/query?function=OVERVIEW&symbol="
        'https://www.alphavantage.co/query?function=OVERVIEW&symbol=GOOGLE&apikey=YOUR_API_KEY&datatype=csv
        WebAddress += AVticker
        WebAddress += "&apikey=" & APIkey & "&datatype=csv"
        Dim LookupResult = WebFunctions.GetHtmlCode(WebAddress)
        Dim Q As String = Chr(34)
        Dim Cpro As New PublicStructures.CompanyProfile
        ' On Error Resume Next makes any field whose extraction or numeric conversion fails keep
        ' its default value, and the remaining fields are still read.
        On Error Resume Next
        ' Name, Exchange, Country and the numeric fields end at the first comma. Description,
        ' Sector and Industry end at a quote followed by a comma, so commas inside them are kept.
        ' Sector and Industry are lower-cased, and the numeric fields go through FixDecimalPoint.
        If InStr(LookupResult, "Name") > 0 Then Cpro.Name = Trim(Replace(ExtractString(LookupResult, "Name" & Q & ":", ","), Q, ""))
        If InStr(LookupResult, "Description") > 0 Then Cpro.Description = Trim(Replace(ExtractString(LookupResult, "Description" & Q & ":", Q & ","), Q, ""))
        If InStr(LookupResult, "Exchange") > 0 Then Cpro.Exchange = Trim(Replace(ExtractString(LookupResult, "Exchange" & Q & ":", ","), Q, ""))
        If InStr(LookupResult, "Country") > 0 Then Cpro.Country = Trim(Replace(ExtractString(LookupResult, "Country" & Q & ":", ","), Q, ""))
        If InStr(LookupResult, "Sector") > 0 Then Cpro.Sector = LCase(Trim(Replace(ExtractString(LookupResult, "Sector" & Q & ":", Q & ","), Q, "")))
        If InStr(LookupResult, "Industry") > 0 Then Cpro.Industry = LCase(Trim(Replace(ExtractString(LookupResult, "Industry" & Q & ":", Q & ","), Q, "")))
        If InStr(LookupResult, "DividendPerShare") > 0 Then Cpro.DvdPerShare = FixDecimalPoint(Trim(Replace(ExtractString(LookupResult, "DividendPerShare" & Q & ":", ","), Q, "")))
        If InStr(LookupResult, "DividendYield") > 0 Then Cpro.DvdYield = FixDecimalPoint(Trim(Replace(ExtractString(LookupResult, "DividendYield" & Q & ":", ","), Q, "")))
        If InStr(LookupResult, "PERatio") > 0 Then Cpro.PE_ratio = FixDecimalPoint(Trim(Replace(ExtractString(LookupResult, "PERatio" & Q & ":", ","), Q, "")))
        If InStr(LookupResult, "EPS") > 0 Then Cpro.EPS = FixDecimalPoint(Trim(Replace(ExtractString(LookupResult, "EPS" & Q & ":", ","), Q, "")))
        If InStr(LookupResult, "AnalystTargetPrice") > 0 Then Cpro.ConsensusTargetPrice = FixDecimalPoint(Trim(Replace(ExtractString(LookupResult, "AnalystTargetPrice" & Q & ":", ","), Q, "")))
        Return Cpro

    End Function

    ''' <summary>
    ''' Converts a seconds count since the Unix epoch to a Date, with no time-zone adjustment.
    ''' "86400" gives one day after the epoch. CDbl also accepts fractional seconds.
    ''' </summary>
    Function UnixToDateTime(ByVal strUnixTime As String) As Date
        Dim nTime As Double = CDbl(strUnixTime)
        Dim dteTime As New Date(1970, 1, 1, 0, 0, 0, 0)
        dteTime = dteTime.AddSeconds(nTime)
        Return dteTime
    End Function

End Module
