' Turns HTML table pages into records: correlated funds, correlated ETFs, an autocorrelation
' figure, instrument lists and user account data. Every parser works on the page text alone and
' shares no state with the others. Each one finds a row marker, then walks forward cell by cell
' with InStr, Right and Mid, keeping only the text between "<td>" and "</td>". Numeric cells pass
' through FixDecimalPoint before they are stored. When the expected table or row is missing, a
' parser returns a marker value, such as an empty ISIN or Code or an AssetName of "no data found",
' so callers can test for it.
Partial Module WebFunctions
    '**********************************************************************************************************
    '************************************* MODULE TO LOAD AND PARSE *******************************************
    '************************************* DATA FROM WEB ******************************************************
    '**********************************************************************************************************


    Public Function ParseCorrelatedFund(ByVal HtmlCode As String) As CorrelatedFund


        ' Reads only the first data row, the one after the first "</tr><tr>", into a single
        ' CorrelatedFund. The cells are taken in a fixed order of 13 columns.
        Dim iStart As Integer, iEnd As Integer, iindex As Integer
        Dim iTemp As String
        Dim sTRSearch As String = "</tr><tr>"
        Dim sTREnd As String = "</tr>"
        Dim sTDSearch As String = "<td>"
        'Extract Search Results
        '----------------------
        iStart = InStr(HtmlCode, sTRSearch)
        ' InStr is 1-based, so dropping iStart characters also drops the "<" of the marker, and
        ' iTemp starts with "/tr><tr>". The following Left cuts iTemp at that row's own "</tr>".
        iTemp = Right(HtmlCode, Len(HtmlCode) - iStart)
        iEnd = InStr(iTemp, sTREnd)
        iTemp = Left(iTemp, iEnd)
        ' When no marker is found, the empty ISIN is the not-found signal and no other field is
        ' set.
        If iStart <= 0 Then
            ParseCorrelatedFund.ISIN = ""
            Exit Function
        End If
        iindex = InStr(iTemp, sTDSearch)
        ' Len of an Integer variable is 4, the same as Len("<td>"). Right therefore drops iindex+3
        ' characters, leaving the cell text. Example: in "ab<td>X</td>", iindex = 3 and 12-3-4+1 =
        ' 6, which keeps "X</td>".
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)


        Dim sstring As String
        ' Takes the text up to the closing tag. iTemp is not moved past "</td>", but the next
        ' "<td>" search still lands on the following cell because "</td>" does not contain "<td>".
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        ParseCorrelatedFund.ISIN = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        ParseCorrelatedFund.CRNCY = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        ParseCorrelatedFund.Name = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        ParseCorrelatedFund.Type = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        ParseCorrelatedFund.MktName = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        ParseCorrelatedFund.MktCode = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        ParseCorrelatedFund.MktCrncy = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        ' Numeric cells go through FixDecimalPoint as strings, and the assignment then converts
        ' them to the field's type.
        sstring = FixDecimalPoint(sstring)
        ParseCorrelatedFund.Rho = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        sstring = FixDecimalPoint(sstring)
        ParseCorrelatedFund.RhoFxAdj = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        sstring = FixDecimalPoint(sstring)
        ParseCorrelatedFund.Alpha = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        sstring = FixDecimalPoint(sstring)
        ParseCorrelatedFund.AlphaFxAdj = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        sstring = FixDecimalPoint(sstring)
        ParseCorrelatedFund.Beta = sstring

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        sstring = FixDecimalPoint(sstring)
        ParseCorrelatedFund.BetaFxAdj = sstring

        ' 0.65*Beta + 0.35 pulls beta toward 1, and a beta of exactly 1 is unchanged. Example:
        ' Beta 1.2 gives 0.78 + 0.35 = 1.13, and Beta 0 gives 0.35.
        ParseCorrelatedFund.AdjBeta = 0.65 * ParseCorrelatedFund.Beta + 0.35
        ParseCorrelatedFund.AdjBetaFxAdj = 0.65 * ParseCorrelatedFund.BetaFxAdj + 0.35

    End Function


    ''' <summary>
    ''' Returns one CorrelatedFund per data row of the first table after the header row. Each row
    ''' holds the same 13 cells as ParseCorrelatedFund plus a 14th cell for AsOfDate.
    ''' </summary>
    Public Function ParseCorrelatedEtf(ByVal HtmlCode As String) As CorrelatedFund()
        Dim correlatedEtf() As CorrelatedFund


        Dim iStart As Integer, iEnd As Integer, iindex As Integer
        Dim iTemp As String
        Dim sTRSearch As String = "</tr><tr>"
        Dim sTREnd As String = "</tr>"
        Dim sTDSearch As String = "<td>"
        'Extract Search Results
        '----------------------
        iStart = InStr(HtmlCode, sTRSearch)
        iTemp = Right(HtmlCode, Len(HtmlCode) - iStart)
        ' Keeps everything up to the "<" of "</table>". If "</table>" is missing, iTemp becomes
        ' empty, the loop finds no rows, and the array is returned still Nothing.
        iEnd = InStr(iTemp, "</table>")
        iTemp = Left(iTemp, iEnd)
        ' When no row marker is found, the result is a one-element array whose empty ISIN marks
        ' "no results".
        If iStart <= 0 Then
            Dim noResult(0) As CorrelatedFund
            noResult(0).ISIN = ""
            correlatedEtf = noResult
            Return correlatedEtf
        End If
        Dim iposition As Integer
        ' The bound is fixed when the loop starts, from the length before any trimming. Iterations
        ' after the last row find no marker and do nothing.
        For i = 0 To iTemp.Length
            ' The search leaves out the leading "<" because the cut above removed it from the
            ' first row's marker. Later markers still match, since "/tr><tr>" is inside
            ' "</tr><tr>".
            iposition = InStr(iTemp, "/tr><tr>")
            If iposition > 0 Then
                ' iposition + 8 is the index just past the eight-character marker, so the walk
                ' moves on to the new row.
                iTemp = GetRightTxt(iTemp, iposition + 8)

                ' The array starts as Nothing. The first row creates element 0, and each later row
                ' adds one element at the upper bound, which the assignments below then fill.
                If Not IsNothing(correlatedEtf) Then
                    ReDim Preserve correlatedEtf(correlatedEtf.GetUpperBound(0) + 1)
                Else
                    ReDim Preserve correlatedEtf(0)
                End If
                Dim sstring As String
                iindex = InStr(iTemp, sTDSearch)
                ' Cells are read in order with no check against "</tr>". Each row must therefore
                ' hold all 14 cells, or later fields take their text from the next row.
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)


                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)

                correlatedEtf(correlatedEtf.GetUpperBound(0)).ISIN = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).CRNCY = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).Name = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).Type = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).MktName = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).MktCode = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).MktCrncy = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                sstring = FixDecimalPoint(sstring)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).Rho = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                sstring = FixDecimalPoint(sstring)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).RhoFxAdj = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                sstring = FixDecimalPoint(sstring)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).Alpha = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                sstring = FixDecimalPoint(sstring)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).AlphaFxAdj = sstring


                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                sstring = FixDecimalPoint(sstring)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).Beta = sstring

                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                sstring = FixDecimalPoint(sstring)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).BetaFxAdj = sstring

                ' Uses the same 0.65/0.35 adjustment as ParseCorrelatedFund, computed after Beta
                ' and BetaFxAdj are stored.
                correlatedEtf(correlatedEtf.GetUpperBound(0)).AdjBeta = 0.65 * correlatedEtf(correlatedEtf.GetUpperBound(0)).Beta + 0.35
                correlatedEtf(correlatedEtf.GetUpperBound(0)).AdjBetaFxAdj = 0.65 * correlatedEtf(correlatedEtf.GetUpperBound(0)).BetaFxAdj + 0.35

                ' A 14th cell, which ParseCorrelatedFund does not read, fills AsOfDate. It goes
                ' through the same FixDecimalPoint step as the numeric cells.
                iindex = InStr(iTemp, sTDSearch)
                iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
                sstring = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
                sstring = FixDecimalPoint(sstring)
                correlatedEtf(correlatedEtf.GetUpperBound(0)).AsOfDate = sstring

            End If
        Next i

        Return correlatedEtf
    End Function

    ''' <summary>
    ''' Reads the first data row as three cells: start date, code and autocorrelation value.
    ''' </summary>
    Public Function ParseAutoCorr(ByVal HtmlCode As String) As AutoCorrelation


        Dim iStart As Integer, iEnd As Integer, iindex As Integer
        Dim iTemp As String
        Dim sTRSearch As String = "</tr><tr>"
        Dim sTREnd As String = "</tr>"
        Dim sTDSearch As String = "<td>"
        'Extract Search Results
        '----------------------
        iStart = InStr(HtmlCode, sTRSearch)
        iTemp = Right(HtmlCode, Len(HtmlCode) - iStart)
        iEnd = InStr(iTemp, sTREnd)
        iTemp = Left(iTemp, iEnd)
        ' When no row is found, Code "" and AutoCorr 0 signal the fact, and StartDate keeps its
        ' default.
        If iStart <= 0 Then
            ParseAutoCorr.Code = ""
            ParseAutoCorr.AutoCorr = 0
            Exit Function
        End If
        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)


        Dim sStringOcc As String
        sStringOcc = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        ' Reads the cell as two-digit day, month and year at positions 1, 4 and 7, so a cell such
        ' as "05.03.21" gives day 5, month 3, year 21. DateSerial then settles the century. CInt
        ' raises an error if those positions are not digits, since this function has no error
        ' handler.
        ParseAutoCorr.StartDate = DateSerial(CInt(Mid(sStringOcc, 7, 2)), CInt(Mid(sStringOcc, 4, 2)), CInt(Mid(sStringOcc, 1, 2)))

        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sStringOcc = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        ParseAutoCorr.Code = sStringOcc


        iindex = InStr(iTemp, sTDSearch)
        iTemp = Right(iTemp, Len(iTemp) - (iindex) - Len(iindex) + 1)
        sStringOcc = Mid(iTemp, 1, InStr(iTemp, "</td>") - 1)
        sStringOcc = FixDecimalPoint(sStringOcc)
        ' The value is normalized by FixDecimalPoint and then converted on assignment to AutoCorr.
        ParseAutoCorr.AutoCorr = sStringOcc


    End Function

    ''' <summary>
    ''' Collects the rows of the first "&lt;table" … "&lt;/table" block into Instrument records.
    ''' "&amp;amp;" is decoded before the cells are read.
    ''' </summary>
    Public Function ParseInstrument(ByVal HtmlCode As String) As Instrument()
        Dim instruments() As Instrument

        Dim iindex As Integer
        Dim iTemp As String = ExtractString(HtmlCode, "<table", "</table")
        Dim sstring As String

        ' The array always starts with one element. A no-data result, or a table with no data
        ' rows, comes back as that single element.
        ReDim instruments(0)

        If IsNothing(iTemp) Then
            instruments(0).AssetName = "no data found"
            Return instruments
        End If
        ' ExtractString's result of Nothing or "no data" becomes a single element named "no data
        ' found".
        If iTemp = "no data" Then
            instruments(0).AssetName = "no data found"
            Return instruments
        End If

        ' Entities are decoded before the cells are cut, so names show "&" rather than "&amp;".
        iTemp = Replace(iTemp, "&amp;", "&")

        ' Unlike ParseCorrelatedEtf, the marker here keeps its "<", because this text was never
        ' cut one character into a marker. Adding 9, the length of "</tr><tr>", moves past it.
        For i = 0 To iTemp.Length
            iindex = InStr(iTemp, "</tr><tr>")
            If iindex > 0 Then
                iTemp = GetRightTxt(iTemp, iindex + 9)
                ' Element 0 is filled first, while its AssetID is still Nothing. After that, each
                ' row enlarges the array by one.
                If Not IsNothing(instruments(0).AssetID) Then
                    ReDim Preserve instruments(instruments.GetUpperBound(0) + 1)
                Else
                    ReDim Preserve instruments(0)
                End If
                ' Cells are picked by position counted from the start of the current row:
                ' positions 1, 2, 4 and 5 give ID, currency, name and type.
                instruments(instruments.GetUpperBound(0)).AssetID = ExtractStringOccurrence(iTemp, "<td>", 1, "</td>")
                instruments(instruments.GetUpperBound(0)).AssetCrncy = ExtractStringOccurrence(iTemp, "<td>", 2, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 3, "</td>")
                instruments(instruments.GetUpperBound(0)).AssetName = ExtractStringOccurrence(iTemp, "<td>", 4, "</td>")
                instruments(instruments.GetUpperBound(0)).AssetType = ExtractStringOccurrence(iTemp, "<td>", 5, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 10, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 11, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 12, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 13, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 14, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 15, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 16, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 17, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 18, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 19, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 20, "</td>")
                sstring = ExtractStringOccurrence(iTemp, "<td>", 21, "</td>")
            End If
        Next i

        Return instruments
    End Function

    ''' <summary>
    ''' Pulls three values from a user page. Each value is found by searching the whole page for its
    ''' label and taking the first "&lt;td&gt;…&lt;/td&gt;" cell after it.
    ''' </summary>
    Public Function ParseUserData(ByVal HtmlCode As String) As EfUser
        Dim iTemp As String
        Dim startTD As Integer
        Dim endTD As Integer
        Dim sTD As String = "<td>"
        Dim eTD As String = "</td>"
        Dim sstart As String

        ' With Resume Next, any failing step is skipped, so a field whose lookup fails keeps its
        ' default value instead of raising an error.
        On Error Resume Next
        sstart = "mailaddress<div>"
        ' startTD points just past the label, and Right keeps the text from there. Example: a
        ' label at 10 of length 16 gives 26, and the text starts at character 26. If the label is
        ' missing, InStr gives 0, so the text starts at character Len(label) of the page.
        startTD = InStr(HtmlCode, sstart) + Len(sstart)
        iTemp = Right(HtmlCode, Len(HtmlCode) - startTD + 1)
        startTD = InStr(iTemp, sTD) + Len(sTD)
        endTD = InStr(iTemp, eTD)
        ' The value is the text from just after the first "<td>" up to the first "</td>" in the
        ' cut text. Both positions count from the same start, so endTD - startTD is the cell's
        ' length.
        iTemp = Mid(iTemp, startTD, endTD - startTD)
        ParseUserData.UserMail = iTemp

        sstart = "password"
        ' Each label search restarts on the full HtmlCode, so the three lookups do not depend on
        ' their order. Each one matches the first occurrence of its label anywhere on the page.
        startTD = InStr(HtmlCode, sstart) + Len(sstart)
        iTemp = Right(HtmlCode, Len(HtmlCode) - startTD + 1)
        startTD = InStr(iTemp, sTD) + Len(sTD)
        endTD = InStr(iTemp, eTD)
        iTemp = Mid(iTemp, startTD, endTD - startTD)
        ParseUserData.UserPwd = iTemp

        sstart = "expiry"
        startTD = InStr(HtmlCode, sstart) + Len(sstart)
        iTemp = Right(HtmlCode, Len(HtmlCode) - startTD + 1)
        startTD = InStr(iTemp, sTD) + Len(sTD)
        endTD = InStr(iTemp, eTD)
        iTemp = Mid(iTemp, startTD, endTD - startTD)

        ' The expiry cell is read as day-month-year text and converted by GetDateDMY.
        ParseUserData.UserExpiry = GetDateDMY(iTemp)


    End Function

End Module
