''' <summary>
''' Scrapes a closing or reference price for an exchange-traded product from a web page and returns
''' it with validity and error information. Each GetEtp function handles one page layout. It
''' downloads ETP.URL and takes a 200-character window after a label specific to that layout. It
''' then strips thousands separators and spaces and passes the remaining text to PriceValidation
''' with that layout's decimal separator. A result is valid only when the parsed price is positive,
''' and any exception is caught so that its message comes back in ErrMsg instead of propagating.
''' </summary>
Module EtpPrices

    Public Structure EtpRecord
        Dim ID As String
        Dim ISIN As String
        Dim Crncy As String
        Dim Symbol As String
        Dim Name As String
        Dim Country As String
        Dim [Type] As String
        Dim Source As String
        Dim Exchange As String
        Dim URL As String
        Dim RefMktCode As String
    End Structure

    Public Structure EtpPriceData
        Dim ID As String
        Dim ISIN As String
        Dim Crncy As String
        Dim Name As String
        Dim PriceDt As Date
        Dim PriceVal As Double
        Dim IsValid As Boolean
        Dim ErrMsg As String
        Dim Remark As String
    End Structure


    Public Function GetEtpIM(ETP As EtpRecord) As EtpPriceData
        Dim Res As EtpPriceData
        Res.ErrMsg = ""
        Res.IsValid = False


        Dim htmlCode As String, SearchFor As String, Content As String, Price As Double
        Dim Dt As Date
        Dim Qt As String = Chr(34)
        Try
            htmlCode = GetHtmlCodeBis(ETP.URL)

            SearchFor = "Prezzo di riferimento"

            ' Keeps the 200 characters that follow the label, so the price must appear within that
            ' distance of it.
            Content = Mid(htmlCode, InStr(htmlCode, SearchFor) + Len(SearchFor), 200)

            Content = ExtractString(Content, "<td>", " - ")
            ' On this page the comma is the decimal separator, so dots are thousands separators,
            ' e.g. '1.234,56' becomes '1234,56'.
            Content = Replace(Content, ".", "")
            ' Drops everything up to and including the first '>', e.g. '<b>1234,56' becomes
            ' '1234,56'.
            Content = Right(Content, Len(Content) - InStr(Content, ">"))
            Content = Replace(Content, " ", "")

            Price = PriceValidation(Content, ",")
            Res.PriceVal = Price
            ' PriceValidation returns 0 for text it cannot convert, so only a positive value marks
            ' success.
            If Price > 0 Then
                Res.IsValid = True
            End If


            If Dt <> Date.MinValue AndAlso Math.Abs(DateDiff(DateInterval.Day, Today, Dt)) > 8 Then
                Res.Remark = "Price older than 8 days"
                Res.IsValid = False
            End If


        Catch ex As Exception
            ' IsValid stays False on failure, and the exception text reaches the caller through
            ' ErrMsg.
            If ex.Message <> "" Then
                Res.ErrMsg = ex.Message.ToString
            End If
        End Try

        Return Res

    End Function

    Public Function GetEtpLN(ETP As EtpRecord) As EtpPriceData
        Dim Res As EtpPriceData
        Res.ErrMsg = ""
        Res.IsValid = False

        Dim htmlCode As String, SearchFor As String, Content As String, Price As Double
        Dim Qt As String = Chr(34)
        Try
            htmlCode = GetHtmlCodeBis(ETP.URL)

            SearchFor = "Last close<"
            Content = Mid(htmlCode, InStr(htmlCode, SearchFor) + Len(SearchFor), 200)

            SearchFor = " on "
            ' A second narrowing step continues after the first ' on ' that follows the label.
            Content = Mid(Content, InStr(Content, SearchFor) + Len(SearchFor))

            Content = ExtractString(Content, "<td>", "on")
            ' Here the dot is the decimal separator, so commas are thousands separators, e.g.
            ' '1,234.5' becomes '1234.5'.
            Content = Replace(Content, ",", "")
            Content = Replace(Content, " ", "")

            Price = PriceValidation(Content, ".")
            Res.PriceVal = Price
            If Price > 0 Then
                Res.IsValid = True
            End If

        Catch ex As Exception
            If ex.Message <> "" Then
                Res.ErrMsg = ex.Message.ToString
            End If
        End Try

        Return Res

    End Function


    Public Function GetEtpSE(ETP As EtpRecord) As EtpPriceData
        Dim Res As EtpPriceData
        Res.ErrMsg = ""
        Res.IsValid = False

        Dim htmlCode As String, SearchFor As String, Content As String, Price As Double
        Dim Qt As String = Chr(34)
        Try
            htmlCode = GetHtmlCodeBis(ETP.URL)

            SearchFor = "mop_ClosingPrice"
            Content = Mid(htmlCode, InStr(htmlCode, SearchFor) + Len(SearchFor), 200)

            Content = ExtractString(Content, ">", "<")
            Content = Replace(Content, ",", "")

            Price = PriceValidation(Content, ".")
            Res.PriceVal = Price
            If Price > 0 Then
                Res.IsValid = True
            End If

        Catch ex As Exception
            If ex.Message <> "" Then
                Res.ErrMsg = ex.Message.ToString
            End If
        End Try

        Return Res

    End Function

    ''' <summary>
    ''' Skips leading characters up to the first digit or decimal separator, then converts the rest
    ''' to a Double. Only ',' and '.' start the scan, and any other separator leaves the text as is
    ''' from position 1. Example: 'EUR12,34' with ',' stops at k=4, leaving '12,34'. A failed
    ''' conversion returns 0.
    ''' </summary>
    Public Function PriceValidation(testo As String, DecimalSep As String) As Double
        Dim PriceVal As Double
        Dim i As Integer = 1

        If DecimalSep = "," Then
            For k = 1 To Len(testo) - 1
                If IsNumeric(Mid(testo, k, 1)) Or Mid(testo, k, 1) = "," Then
                    i = k
                    Exit For
                End If
            Next
        End If

        If DecimalSep = "." Then
            For k = 1 To Len(testo) - 1
                If IsNumeric(Mid(testo, k, 1)) Or Mid(testo, k, 1) = "." Then
                    i = k
                    Exit For
                End If
            Next
        End If

        testo = Mid(testo, i)
        testo = FixDecimalPoint(testo)
        Try
            PriceVal = CDbl(testo)
        Catch ex As Exception
            PriceVal = 0
        End Try

        Return PriceVal

    End Function

End Module
