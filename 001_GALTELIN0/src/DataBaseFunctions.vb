Imports System.IO

''' <summary>
''' Converts the application's records (markets, risk settings, customers, allocations, portfolios,
''' questionnaires, benchmarks, FX rates and user settings) to and from single-line tagged text, and
''' reads or rewrites the flat files that hold those lines. Each Encode function writes every field
''' as an opening tag, the value and the shared closing marker "&lt;/&gt;". Each Parse function
''' pulls fields back out with ExtractString, which looks for the first occurrence of a tag, so the
''' order of fields inside a line does not matter. Every file path except settings.stgs itself is
''' built from the settings returned by GetSavedUserSettings, which rereads that file beside the
''' executable on each call. Customer fields are also passed through EncodeText and DecodeText with
''' the key from those settings, and the questionnaire and FX savers append by copying the old file
''' into a temporary one, adding lines, then swapping the files.
''' </summary>
Module DataBaseFunctions

#Region "MARKETS FUNCTIONS"

    ''' <summary>
    ''' Builds a Market from one line of the market database by extracting each tagged field with
    ''' ExtractString; GetMarketList calls it once per line. It reads the same seven tags that
    ''' EncodeMarketRecord writes, so adding a field means changing both functions in step.
    ''' </summary>
    Function ParseMarketData(testo As String) As Market
        Dim NewMkt As New Market
        Dim StartCodeTxt As String = "<Code>"
        Dim StartAssetClassTxt As String = "<AssetClass>"
        Dim StartIsGlobalTxt As String = "<IsGlobal>"
        Dim StartRankTxt As String = "<Rank>"
        Dim StartDesTxt As String = "<Name>"
        Dim StartAreaTxt As String = "<Area>"
        Dim StartCrncyTxt As String = "<Crncy>"
        Dim StartDurTxt As String = "<Dur>"
        Dim StartRatingTxt As String = "<Rating>"
        Dim StartMktTypeTxt As String = "<MktType>"
        Dim EndTxt As String = "</>"

        NewMkt.MktCode = ExtractString(testo, StartCodeTxt, EndTxt)
        NewMkt.AssetClass = ExtractString(testo, StartAssetClassTxt, EndTxt)
        ' CType raises an InvalidCastException when the extracted text cannot be converted to
        ' Boolean, for example the "no data" text ExtractString returns when the closing marker is
        ' absent. Nothing here catches it, so one malformed line ends the caller's read loop.
        NewMkt.isGlobal = CType(ExtractString(testo, StartIsGlobalTxt, EndTxt), Boolean)
        ' Same conversion rule as isGlobal: the Rank text must convert to Integer, otherwise CType
        ' raises and the exception reaches GetMarketList.
        NewMkt.Rank = CType(ExtractString(testo, StartRankTxt, EndTxt), Integer)
        NewMkt.Des = ExtractString(testo, StartDesTxt, EndTxt)
        NewMkt.Area = ExtractString(testo, StartAreaTxt, EndTxt)
        NewMkt.Crncy = ExtractString(testo, StartCrncyTxt, EndTxt)

        Return NewMkt

    End Function

    ''' <summary>
    ''' Inverse of ParseMarketData: writes the seven market fields as tag, value, "&lt;/&gt;".
    ''' Boolean and Integer fields become text through string concatenation, so isGlobal is written
    ''' as True or False, a form CType reads back.
    ''' </summary>
    Function EncodeMarketRecord(mercato As Market) As String
        Dim EncodeString As String
        Dim StartCodeTxt As String = "<Code>"
        Dim StartAssetClassTxt As String = "<AssetClass>"
        Dim StartIsGlobalTxt As String = "<IsGlobal>"
        Dim StartRankTxt As String = "<Rank>"
        Dim StartDesTxt As String = "<Name>"
        Dim StartAreaTxt As String = "<Area>"
        Dim StartCrncyTxt As String = "<Crncy>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        ' The tab after each closing marker only separates fields for a human reader;
        ' ExtractString locates every value by its opening tag, so parsing does not depend on tabs
        ' or on field order.
        EncodeString = EncodeString & StartCodeTxt & mercato.MktCode & EndTxt & vbTab
        EncodeString = EncodeString & StartAssetClassTxt & mercato.AssetClass & EndTxt & vbTab
        EncodeString = EncodeString & StartIsGlobalTxt & mercato.isGlobal & EndTxt & vbTab
        EncodeString = EncodeString & StartRankTxt & mercato.Rank & EndTxt & vbTab
        EncodeString = EncodeString & StartDesTxt & mercato.Des & EndTxt & vbTab
        EncodeString = EncodeString & StartAreaTxt & mercato.Area & EndTxt & vbTab
        EncodeString = EncodeString & StartCrncyTxt & mercato.Crncy & EndTxt

        Return EncodeString

    End Function

#End Region

#Region "MARKETS SAVED RISK FUNCTIONS"

    ''' <summary>
    ''' Reads one saved risk assignment for a market: code, name, asset class, currency, risk,
    ''' duration, rating and market type. Each value is assigned straight from the extracted text,
    ''' so any conversion to a non-string field type happens implicitly on assignment.
    ''' </summary>
    Function ParseMarketRisk(testo As String) As MarketRisk

        Dim NewMktRisk As MarketRisk
        Dim StartCodeTxt As String = "<Code>"
        Dim StartNameTxt As String = "<Name>"
        Dim StartAssetClassTxt As String = "<AssetClass>"
        Dim StartCrncyTxt As String = "<Crncy>"
        Dim StartRiskTxt As String = "<Risk>"
        Dim StartDurTxt As String = "<Dur>"
        Dim StartRatingTxt As String = "<Rating>"
        Dim StartMktTypeTxt As String = "<MktType>"
        Dim EndTxt As String = "</>"

        NewMktRisk.MktCode = ExtractString(testo, StartCodeTxt, EndTxt)
        NewMktRisk.AssetClass = ExtractString(testo, StartAssetClassTxt, EndTxt)
        NewMktRisk.MktName = ExtractString(testo, StartNameTxt, EndTxt)
        NewMktRisk.Risk = ExtractString(testo, StartRiskTxt, EndTxt)
        NewMktRisk.Crncy = ExtractString(testo, StartCrncyTxt, EndTxt)
        NewMktRisk.Duration = ExtractString(testo, StartDurTxt, EndTxt)
        NewMktRisk.Rating = ExtractString(testo, StartRatingTxt, EndTxt)
        NewMktRisk.MktType = ExtractString(testo, StartMktTypeTxt, EndTxt)

        Return NewMktRisk

    End Function

    ''' <summary>
    ''' Writes the eight fields ParseMarketRisk reads. The Crncy value is joined directly to the
    ''' following Risk tag; ParseMarketRisk still separates them because every value ends at its own
    ''' "&lt;/&gt;".
    ''' </summary>
    Function EncodeMarketRisk(mercato As MarketRisk) As String

        Dim EncodeString As String
        Dim StartCodeTxt As String = "<Code>"
        Dim StartNameTxt As String = "<Name>"
        Dim StartAssetClassTxt As String = "<AssetClass>"
        Dim StartCrncyTxt As String = "<Crncy>"
        Dim StartRiskTxt As String = "<Risk>"
        Dim StartDurTxt As String = "<Dur>"
        Dim StartRatingTxt As String = "<Rating>"
        Dim StartMktTypeTxt As String = "<MktType>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        EncodeString = EncodeString & StartCodeTxt & mercato.MktCode & EndTxt & vbTab
        EncodeString = EncodeString & StartNameTxt & mercato.MktName & EndTxt & vbTab
        EncodeString = EncodeString & StartAssetClassTxt & mercato.AssetClass & EndTxt & vbTab
        EncodeString = EncodeString & StartCrncyTxt & mercato.Crncy & EndTxt
        EncodeString = EncodeString & StartRiskTxt & mercato.Risk & EndTxt & vbTab
        EncodeString = EncodeString & StartDurTxt & mercato.Duration & EndTxt & vbTab
        EncodeString = EncodeString & StartRatingTxt & mercato.Rating & EndTxt & vbTab
        EncodeString = EncodeString & StartMktTypeTxt & mercato.MktType & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Reads one automatic risk rule described by asset class, duration, rating, market type,
    ''' domestic flag and FX. The record carries no market code, only these six attributes.
    ''' </summary>
    Function ParseAutomaticMarketRisk(testo As String) As AutoMarketRisk

        Dim NewMktRisk As AutoMarketRisk
        Dim StartAssetClassTxt As String = "<AssetClass>"
        Dim StartDurTxt As String = "<Dur>"
        Dim StartRatingTxt As String = "<Rating>"
        Dim StartMktTypeTxt As String = "<MktType>"
        Dim StartDomesticTxt As String = "<Domestic>"
        Dim StartFxTxt As String = "<Fx>"
        Dim EndTxt As String = "</>"

        NewMktRisk.AssetClass = ExtractString(testo, StartAssetClassTxt, EndTxt)
        NewMktRisk.Duration = ExtractString(testo, StartDurTxt, EndTxt)
        NewMktRisk.Rating = ExtractString(testo, StartRatingTxt, EndTxt)
        NewMktRisk.MarketType = ExtractString(testo, StartMktTypeTxt, EndTxt)
        NewMktRisk.Domestic = ExtractString(testo, StartDomesticTxt, EndTxt)
        NewMktRisk.Fx = ExtractString(testo, StartFxTxt, EndTxt)

        Return NewMktRisk

    End Function

    ''' <summary>
    ''' Writes the six fields ParseAutomaticMarketRisk reads, in the same tag vocabulary; the
    ''' Domestic value is joined directly to the Fx tag, which parsing tolerates because it searches
    ''' by tag.
    ''' </summary>
    Function EncodeAutomaticMarketRisk(mercato As AutoMarketRisk) As String

        Dim EncodeString As String
        Dim StartAssetClassTxt As String = "<AssetClass>"
        Dim StartDurTxt As String = "<Dur>"
        Dim StartRatingTxt As String = "<Rating>"
        Dim StartMktTypeTxt As String = "<MktType>"
        Dim StartDomesticTxt As String = "<Domestic>"
        Dim StartFxTxt As String = "<Fx>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        EncodeString = EncodeString & StartAssetClassTxt & mercato.AssetClass & EndTxt & vbTab
        EncodeString = EncodeString & StartDurTxt & mercato.Duration & EndTxt & vbTab
        EncodeString = EncodeString & StartRatingTxt & mercato.Rating & EndTxt & vbTab
        EncodeString = EncodeString & StartMktTypeTxt & mercato.MarketType & EndTxt & vbTab
        EncodeString = EncodeString & StartDomesticTxt & mercato.Domestic & EndTxt
        EncodeString = EncodeString & StartFxTxt & mercato.Fx & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Reads a client risk profile line: the profile number, a minimum and maximum for each of five
    ''' risk levels, the sigma cap, the three VaR parameters, three rule switches and a priority.
    ''' Every value arrives as text and is converted implicitly to whatever type ClientRiskProfile
    ''' declares for it.
    ''' </summary>
    Function ParseClientRiskProfile(testo As String) As ClientRiskProfile

        Dim NewCRP As ClientRiskProfile
        Dim StartProfileNumber As String = "<Profile>"
        Dim StartRisk1Min As String = "<Risk1Min>"
        Dim StartRisk2Min As String = "<Risk2Min>"
        Dim StartRisk3Min As String = "<Risk3Min>"
        Dim StartRisk4Min As String = "<Risk4Min>"
        Dim StartRisk5Min As String = "<Risk5Min>"
        Dim StartRisk1Max As String = "<Risk1Max>"
        Dim StartRisk2Max As String = "<Risk2Max>"
        Dim StartRisk3Max As String = "<Risk3Max>"
        Dim StartRisk4Max As String = "<Risk4Max>"
        Dim StartRisk5Max As String = "<Risk5Max>"
        Dim StartSigmaMax As String = "<SigmaMax>"
        Dim StartVarConf As String = "<VarConf>"
        Dim StartVarTime As String = "<VarTime>"
        Dim StartVarMax As String = "<VarMax>"
        Dim StartRULE1ON As String = "<Rule1Active>"
        Dim StartRULE2ON As String = "<Rule2Active>"
        Dim StartRULE3ON As String = "<Rule3Active>"
        Dim StartPRIORITY As String = "<Priority>"
        Dim EndTxt As String = "</>"

        NewCRP.ProfileNum = ExtractString(testo, StartProfileNumber, EndTxt)
        NewCRP.Risk1Min = ExtractString(testo, StartRisk1Min, EndTxt)
        NewCRP.Risk2Min = ExtractString(testo, StartRisk2Min, EndTxt)
        NewCRP.Risk3Min = ExtractString(testo, StartRisk3Min, EndTxt)
        NewCRP.Risk4Min = ExtractString(testo, StartRisk4Min, EndTxt)
        NewCRP.Risk5Min = ExtractString(testo, StartRisk5Min, EndTxt)
        NewCRP.Risk1Max = ExtractString(testo, StartRisk1Max, EndTxt)
        NewCRP.Risk2Max = ExtractString(testo, StartRisk2Max, EndTxt)
        NewCRP.Risk3Max = ExtractString(testo, StartRisk3Max, EndTxt)
        NewCRP.Risk4Max = ExtractString(testo, StartRisk4Max, EndTxt)
        NewCRP.Risk5Max = ExtractString(testo, StartRisk5Max, EndTxt)
        NewCRP.SigmaMax = ExtractString(testo, StartSigmaMax, EndTxt)
        NewCRP.VarConf = ExtractString(testo, StartVarConf, EndTxt)
        NewCRP.VarTime = ExtractString(testo, StartVarTime, EndTxt)
        NewCRP.VarMax = ExtractString(testo, StartVarMax, EndTxt)
        NewCRP.Rule1ON = ExtractString(testo, StartRULE1ON, EndTxt)
        NewCRP.Rule2ON = ExtractString(testo, StartRULE2ON, EndTxt)
        NewCRP.Rule3ON = ExtractString(testo, StartRULE3ON, EndTxt)
        NewCRP.Priority = ExtractString(testo, StartPRIORITY, EndTxt)

        Return NewCRP

    End Function

    ''' <summary>
    ''' Writes every ClientRiskProfile field under the tag ParseClientRiskProfile expects, so the
    ''' two functions must list the same tags; a tag written here but not parsed there is silently
    ''' dropped on reload.
    ''' </summary>
    Function EncodeClientRiskProfile(CRP As ClientRiskProfile) As String
        Dim EncodeString As String
        Dim StartProfileNumber As String = "<Profile>"
        Dim StartRisk1Min As String = "<Risk1Min>"
        Dim StartRisk2Min As String = "<Risk2Min>"
        Dim StartRisk3Min As String = "<Risk3Min>"
        Dim StartRisk4Min As String = "<Risk4Min>"
        Dim StartRisk5Min As String = "<Risk5Min>"
        Dim StartRisk1Max As String = "<Risk1Max>"
        Dim StartRisk2Max As String = "<Risk2Max>"
        Dim StartRisk3Max As String = "<Risk3Max>"
        Dim StartRisk4Max As String = "<Risk4Max>"
        Dim StartRisk5Max As String = "<Risk5Max>"
        Dim StartSigmaMax As String = "<SigmaMax>"
        Dim StartVarConf As String = "<VarConf>"
        Dim StartVarTime As String = "<VarTime>"
        Dim StartVarMax As String = "<VarMax>"
        Dim StartRULE1ON As String = "<Rule1Active>"
        Dim StartRULE2ON As String = "<Rule2Active>"
        Dim StartRULE3ON As String = "<Rule3Active>"
        Dim StartPRIORITY As String = "<Priority>"
        Dim EndTxt As String = "</>"

        EncodeString = ""
        EncodeString = EncodeString & StartProfileNumber & CRP.ProfileNum & EndTxt & vbTab
        EncodeString = EncodeString & StartRisk1Min & CRP.Risk1Min & EndTxt & vbTab
        EncodeString = EncodeString & StartRisk2Min & CRP.Risk2Min & EndTxt & vbTab
        EncodeString = EncodeString & StartRisk3Min & CRP.Risk3Min & EndTxt & vbTab
        EncodeString = EncodeString & StartRisk4Min & CRP.Risk4Min & EndTxt & vbTab
        EncodeString = EncodeString & StartRisk5Min & CRP.Risk5Min & EndTxt & vbTab
        EncodeString = EncodeString & StartRisk1Max & CRP.Risk1Max & EndTxt & vbTab
        EncodeString = EncodeString & StartRisk2Max & CRP.Risk2Max & EndTxt & vbTab
        EncodeString = EncodeString & StartRisk3Max & CRP.Risk3Max & EndTxt & vbTab
        EncodeString = EncodeString & StartRisk4Max & CRP.Risk4Max & EndTxt & vbTab
        EncodeString = EncodeString & StartRisk5Max & CRP.Risk5Max & EndTxt & vbTab
        EncodeString = EncodeString & StartSigmaMax & CRP.SigmaMax & EndTxt & vbTab
        EncodeString = EncodeString & StartVarConf & CRP.VarConf & EndTxt & vbTab
        EncodeString = EncodeString & StartVarTime & CRP.VarTime & EndTxt & vbTab
        EncodeString = EncodeString & StartVarMax & CRP.VarMax & EndTxt & vbTab
        EncodeString = EncodeString & StartRULE1ON & CRP.Rule1ON & EndTxt & vbTab
        EncodeString = EncodeString & StartRULE2ON & CRP.Rule2ON & EndTxt & vbTab
        EncodeString = EncodeString & StartRULE3ON & CRP.Rule3ON & EndTxt & vbTab
        EncodeString = EncodeString & StartPRIORITY & CRP.Priority & EndTxt & vbTab

        Return EncodeString
    End Function

#End Region

#Region "GENERIC STRING UTILITIES"

    ''' <summary>
    ''' Returns the text between the first occurrence of inizio and the next occurrence of fine
    ''' after it. Example: for "&lt;Code&gt;AB&lt;/&gt;" plus a tab and "&lt;Rank&gt;3&lt;/&gt;",
    ''' with inizio "&lt;Code&gt;" and fine "&lt;/&gt;", the result is "AB". A value that itself
    ''' contains "&lt;/&gt;" is cut at that point, and a value containing another field's tag text
    ''' can be mistaken for that field, because the first occurrence wins.
    ''' </summary>
    Function ExtractString(testo As String, inizio As String, fine As String) As String

        Dim Pos1, Pos2 As Integer
        Dim strInizio As String
        Dim strTemp As String

        ' An empty line and the literal "no data" (the fallback this function returns on failure)
        ' both give "", so a previous failure passed back in does not produce further text.
        If testo = "" Or testo = "no data" Then Return ""

        ' InStr is 1-based and returns 0 when the tag is absent; adding the tag length moves Pos1
        ' onto the first character of the value. In the example "<Code>" starts at 1 and has
        ' length 6, so Pos1 is 7, the position of "A". When the tag is absent, Pos1 is just the
        ' tag length and reading starts from that fixed offset.
        Pos1 = InStr(testo, inizio) + Len(inizio)
        If Pos1 < 0 Then Return ""

        ' strInizio is the text from Pos1 to the end, so the search for the closing marker starts
        ' after the opening tag and cannot match the "</>" of an earlier field. In the example,
        ' Len 22 - 7 + 1 = 16 characters, starting "AB</>".
        strInizio = Right(testo, Len(testo) - Pos1 + 1)

        ' Pos2 is measured inside strInizio, so Pos2 - 1 is the value length: "</>" sits at 3 in
        ' "AB</>...", which gives a length of 2.
        Pos2 = InStr(strInizio, fine)
        ' When no "</>" follows the tag, Pos2 is 0 and the length becomes -1. Mid then raises an
        ' ArgumentException, and the caller receives the text "no data" instead of an exception.
        Try
            strTemp = Mid(testo, Pos1, Pos2 - 1)
        Catch Ex As Exception
            strTemp = "no data"
        End Try

        Return strTemp

    End Function

    ''' <summary>
    ''' Finds the value the same way as ExtractString and also returns the whole input and the
    ''' remainder after the value, packed in a ManagedText. It has neither the empty-text shortcut
    ''' nor the Try block, so a missing closing marker makes Mid raise to the caller instead of
    ''' returning "no data".
    ''' </summary>
    Function ExtractStringAdvanced(ByVal testo As String, inizio As String, fine As String) As ManagedText
        Dim Pos1, Pos2 As Integer
        Dim strInizio As String

        Pos1 = InStr(testo, inizio) + Len(inizio)
        strInizio = Right(testo, Len(testo) - Pos1 + 1)
        Pos2 = InStr(strInizio, fine)

        Dim Temp As New ManagedText
        Temp.Extracted = Mid(testo, Pos1, Pos2 - 1)
        Temp.Original = testo
        ' RestAtRight is taken from strInizio starting at Pos2, so it begins with the closing
        ' marker itself: with strInizio "AB</>" followed by a tab and "<Rank>3</>", Pos2 is 3 and
        ' the rest is "</>", the tab, then "<Rank>3</>".
        Temp.RestAtRight = GetRightTxt(strInizio, Pos2)

        Return Temp

    End Function

    ''' <summary>
    ''' Returns the value that follows the occurr-th occurrence of FirstTxt and runs up to the next
    ''' LastTxt. The scan compares the text at every position, so overlapping matches count
    ''' separately. Example: in "&lt;Wgh&gt;1&lt;/&gt;&lt;Wgh&gt;2&lt;/&gt;" the second
    ''' "&lt;Wgh&gt;" starts at 10, pos1 is 15, and the result is "2".
    ''' </summary>
    Function ExtractStringOccurrence(Testo As String, FirstTxt As String, occurr As Integer, LastTxt As String) As String
        Dim i, n, pos1, pos2 As Integer
        Dim strTemp As String
        n = 0
        For i = 1 To Len(Testo)
            If Mid(Testo, i, Len(FirstTxt)) = FirstTxt Then
                n = n + 1
                If n = occurr Then
                    pos1 = i + Len(FirstTxt)
                    Exit For
                End If
            End If
        Next i

        ' Callers must request an occurrence that exists. Otherwise pos1 keeps its initial 0, and
        ' the Mid call below raises an ArgumentException, because Mid requires a start of at least
        ' 1.
        strTemp = Right(Testo, Len(Testo) - pos1 + 1)
        pos2 = InStr(strTemp, LastTxt)

        Return Mid(Testo, pos1, pos2 - 1)

    End Function

    ''' <summary>
    ''' Returns the text that starts after the OccurrText1-th match of Text1 and ends near the
    ''' OccurrText2-th match of Text2. Both searches run over the whole string independently, so the
    ''' second match is not required to come after the first.
    ''' </summary>
    Function ExtractStringDoubleOccurrence(testo As String, Text1 As String, OccurrText1 As Integer, Text2 As String, OccurrText2 As Integer) As String
        Dim i, n As Integer
        Dim FsTxtPos, SecTxtPos As Integer
        n = 0
        For i = 1 To Len(testo)
            If Mid(testo, i, Len(Text1)) = Text1 Then
                n = n + 1
                If n = OccurrText1 Then
                    FsTxtPos = i + Len(Text1)
                    Exit For
                End If
            End If
        Next
        n = 0
        For i = 1 To Len(testo)
            If Mid(testo, i, Len(Text2)) = Text2 Then
                n = n + 1
                If n = OccurrText2 Then
                    SecTxtPos = i + Len(Text2)
                    Exit For
                End If
            End If
        Next
        ' SecTxtPos points past the end of the Text2 match, and the length subtracts one more, so
        ' the slice stops one character before the end of Text2. For a one-character Text2 this is
        ' exactly the text between the markers: in "<a>xy|", Text1 "<a>" gives 4 and Text2 "|"
        ' gives 7, so the length is 7 - 4 - 1 = 2, which is "xy".
        Return Mid(testo, FsTxtPos, SecTxtPos - FsTxtPos - 1)
    End Function

    ''' <summary>
    ''' Returns the text from the 1-based Position to the end, for example "def" for ("abcdef", 4).
    ''' Empty text returns "" directly. No return type is declared, so the result is typed Object
    ''' and callers compare it through late-bound string comparison.
    ''' </summary>
    Function GetRightTxt(Text As String, Position As Integer)
        If Text = "" Then
            Return ""
        End If
        Return Mid(Text, Position)
    End Function

    ''' <summary>
    ''' Returns the first Position - 1 characters, for example "abc" for ("abcdef", 4). Position 1
    ''' gives "", and a Position below 1 makes the length negative, so Mid raises.
    ''' </summary>
    Function GetLeftTxt(Text As String, Position As Integer)
        Return Mid(Text, 1, Position - 1)
    End Function

    ''' <summary>
    ''' Validates a user-entered market and returns text, not a Boolean: either "Valid market" or
    ''' every failed check's bracketed message joined together. For example, an empty description
    ''' and an empty currency give "&lt;Missing description&gt;&lt;Missing currency&gt;", so callers
    ''' must compare the result with "Valid market".
    ''' </summary>
    Function MarketIsValid(Mercato As Market) As String
        Dim IsValid As String
        Dim ErrDetails As String
        IsValid = ""
        ErrDetails = ""

        If IsBuiltInMarket(Mercato.MktCode) Then
            ' Assigning False here stores the text "False" in a String. The final If always
            ' overwrites IsValid, so only ErrDetails decides the result.
            IsValid = False
            ErrDetails = ErrDetails & "<Reserved market code>"
        End If
        ' Ranks 0 through 135 inclusive are rejected: a rank of 100 fails, while 136 passes.
        ' Negative ranks fall outside this range and are not reported by this check.
        If Mercato.Rank >= 0 And Mercato.Rank <= 135 Then
            IsValid = False
            ErrDetails = ErrDetails & "<Rank must be greater then 135>"
        End If
        If Mercato.Des = "" Then
            IsValid = False
            ErrDetails = ErrDetails & "<Missing description>"
        End If
        If Mercato.AssetClass = "" Then
            IsValid = False
            ErrDetails = ErrDetails & "<Missing asset class>"
        End If
        If Mercato.Area = "" Then
            IsValid = False
            ErrDetails = ErrDetails & "<Missing geographical area>"
        End If
        If Mercato.Crncy = "" Then
            IsValid = False
            ErrDetails = ErrDetails & "<Missing currency>"
        End If

        If ErrDetails = "" Then
            IsValid = "Valid market"
        Else
            IsValid = ErrDetails
        End If

        Return IsValid
    End Function

    ''' <summary>
    ''' Returns True when MktCode equals one of the fixed codes listed below; the first match
    ''' returns immediately, and a code not in the list falls through to the False set on the first
    ''' line. MarketIsValid uses this check, so adding a reserved code here makes any market with
    ''' that code fail validation.
    ''' </summary>
    Function IsBuiltInMarket(MktCode As String) As Boolean
        IsBuiltInMarket = False
        If MktCode = "AzE04" Then Return True
        If MktCode = "AzE05" Then Return True
        If MktCode = "AzE27" Then Return True
        If MktCode = "AzE28" Then Return True
        If MktCode = "AzE29" Then Return True
        If MktCode = "AzE01" Then Return True
        If MktCode = "AzE02" Then Return True
        If MktCode = "AzE03" Then Return True
        If MktCode = "AzE31" Then Return True
        If MktCode = "AzE30" Then Return True
        If MktCode = "AzE32" Then Return True
        If MktCode = "AzE33" Then Return True
        If MktCode = "AzE07" Then Return True
        If MktCode = "AzE08" Then Return True
        If MktCode = "AzE09" Then Return True
        If MktCode = "AzE10" Then Return True
        If MktCode = "AzE11" Then Return True
        If MktCode = "AzE12" Then Return True
        If MktCode = "AzE13" Then Return True
        If MktCode = "AzE14" Then Return True
        If MktCode = "AzE15" Then Return True
        If MktCode = "AzE16" Then Return True
        If MktCode = "AzE17" Then Return True
        If MktCode = "AzE18" Then Return True
        If MktCode = "AzE19" Then Return True
        If MktCode = "AzE20" Then Return True
        If MktCode = "AzE21" Then Return True
        If MktCode = "AzE22" Then Return True
        If MktCode = "AzE23" Then Return True
        If MktCode = "AzE24" Then Return True
        If MktCode = "AzE25" Then Return True
        If MktCode = "AzE26" Then Return True
        If MktCode = "AzU10" Then Return True
        If MktCode = "AzU05" Then Return True
        If MktCode = "AzU06" Then Return True
        If MktCode = "AzU07" Then Return True
        If MktCode = "AzU01" Then Return True
        If MktCode = "AzU02" Then Return True
        If MktCode = "AzU03" Then Return True
        If MktCode = "AzU04" Then Return True
        If MktCode = "AzU08" Then Return True
        If MktCode = "AzU09" Then Return True
        If MktCode = "IMM03" Then Return True
        If MktCode = "IMM02" Then Return True
        If MktCode = "IMM05" Then Return True
        If MktCode = "IMM01" Then Return True
        If MktCode = "IMM04" Then Return True
        If MktCode = "MM01" Then Return True
        If MktCode = "MM04" Then Return True
        If MktCode = "MM05" Then Return True
        If MktCode = "MM06" Then Return True
        If MktCode = "MM03" Then Return True
        If MktCode = "MM07" Then Return True
        If MktCode = "MM02" Then Return True
        If MktCode = "MtP06" Then Return True
        If MktCode = "MtP02" Then Return True
        If MktCode = "MtP05" Then Return True
        If MktCode = "MtP03" Then Return True
        If MktCode = "MtP01" Then Return True
        If MktCode = "MtP04" Then Return True
        If MktCode = "OEU02" Then Return True
        If MktCode = "OEU01" Then Return True
        If MktCode = "OEU26" Then Return True
        If MktCode = "OUS04" Then Return True
        If MktCode = "OPE01" Then Return True
        If MktCode = "OEU03" Then Return True
        If MktCode = "OEU05" Then Return True
        If MktCode = "OEU06" Then Return True
        If MktCode = "OEU04" Then Return True
        If MktCode = "OEU07" Then Return True
        If MktCode = "OEU08" Then Return True
        If MktCode = "OEU09" Then Return True
        If MktCode = "OEU18" Then Return True
        If MktCode = "OEU19" Then Return True
        If MktCode = "OEU20" Then Return True
        If MktCode = "OEU21" Then Return True
        If MktCode = "OEU14" Then Return True
        If MktCode = "OEU15" Then Return True
        If MktCode = "OEU16" Then Return True
        If MktCode = "OEU17" Then Return True
        If MktCode = "OEU10" Then Return True
        If MktCode = "OEU11" Then Return True
        If MktCode = "OEU12" Then Return True
        If MktCode = "OEU13" Then Return True
        If MktCode = "OEU22" Then Return True
        If MktCode = "OEU23" Then Return True
        If MktCode = "OEU24" Then Return True
        If MktCode = "OEU25" Then Return True
        If MktCode = "OEU27" Then Return True
        If MktCode = "OUS02" Then Return True
        If MktCode = "OUS03" Then Return True
        If MktCode = "OUS01" Then Return True
        If MktCode = "OUS06" Then Return True
        If MktCode = "OUS05" Then Return True
        If MktCode = "OGB01" Then Return True
        If MktCode = "OGB02" Then Return True
        If MktCode = "OGB03" Then Return True
        If MktCode = "OGB04" Then Return True
        If MktCode = "AzA05" Then Return True
        If MktCode = "AzA02" Then Return True
        If MktCode = "AzA01" Then Return True
        If MktCode = "AzA03" Then Return True
        If MktCode = "AzA04" Then Return True
        If MktCode = "APE04" Then Return True
        If MktCode = "APE03" Then Return True
        If MktCode = "APE07" Then Return True
        If MktCode = "APE13" Then Return True
        If MktCode = "APE01" Then Return True
        If MktCode = "APE02" Then Return True
        If MktCode = "APE05" Then Return True
        If MktCode = "APE06" Then Return True
        If MktCode = "APE08" Then Return True
        If MktCode = "APE12" Then Return True
        If MktCode = "APE10" Then Return True
        If MktCode = "APE09" Then Return True
        If MktCode = "APE11" Then Return True
        If MktCode = "Pre01" Then Return True
        If MktCode = "AzW02" Then Return True
        If MktCode = "AzW03" Then Return True
        If MktCode = "AzW04" Then Return True
        If MktCode = "AzW05" Then Return True
        If MktCode = "AzW06" Then Return True
        If MktCode = "AzW07" Then Return True
        If MktCode = "AzW08" Then Return True
        If MktCode = "AzW09" Then Return True
        If MktCode = "AzW10" Then Return True
        If MktCode = "AzW11" Then Return True
        If MktCode = "AzW01" Then Return True
        If MktCode = "AzT01" Then Return True
        If MktCode = "AzT02" Then Return True
        If MktCode = "AzT03" Then Return True
        If MktCode = "AzT04" Then Return True
        If MktCode = "AzT05" Then Return True
        If MktCode = "AzT06" Then Return True
        If MktCode = "AzT07" Then Return True

    End Function

#End Region

#Region "DATABASE KEY COMPARISON UTILITIES"

#Region "USERS AND ENCODERS"

    ''' <summary>
    ''' Builds a customer line in which every field value is first converted by EncodeText with the
    ''' key from the saved settings. The encoded values consist of numbers and dashes, so a name
    ''' that contains "&lt;" or "&lt;/&gt;" cannot break the tag structure of the line.
    ''' </summary>
    Function EncodeClientData(Customer As Customer) As String

        Dim EncodeString As String
        Dim PrefSetttings As UserSettings
        Dim StartCodeTxt As String = "<Code>"
        Dim StartNameTxt As String = "<Name>"
        Dim StartSurnameTxt As String = "<Surname>"
        Dim StartEmailTxt As String = "<Email>"
        Dim StartPhoneTxt As String = "<Phone>"
        Dim StartMobileTxt As String = "<Mobile>"
        Dim StartProfileTxt As String = "<Profile>"
        Dim StartBaseCrncyTxt As String = "<BaseCrncy>"
        Dim EndTxt As String = "</>"

        ' Reads settings.stgs from disk on every call. ParseClientData must use the same key,
        ' otherwise DecodeText reverses the wrong shift and returns different characters.
        PrefSetttings = GetSavedUserSettings()

        EncodeString = ""
        EncodeString = EncodeString & StartCodeTxt & EncodeText(Customer.CustCode, PrefSetttings.EncryptionKey) & EndTxt & vbTab
        EncodeString = EncodeString & StartNameTxt & EncodeText(Customer.CustName, PrefSetttings.EncryptionKey) & EndTxt & vbTab
        EncodeString = EncodeString & StartSurnameTxt & EncodeText(Customer.CustSurname, PrefSetttings.EncryptionKey) & EndTxt & vbTab
        EncodeString = EncodeString & StartEmailTxt & EncodeText(Customer.CustEmail, PrefSetttings.EncryptionKey) & EndTxt & vbTab
        EncodeString = EncodeString & StartPhoneTxt & EncodeText(Customer.CustPhone, PrefSetttings.EncryptionKey) & EndTxt & vbTab
        EncodeString = EncodeString & StartMobileTxt & EncodeText(Customer.CustMobile, PrefSetttings.EncryptionKey) & EndTxt & vbTab
        EncodeString = EncodeString & StartProfileTxt & EncodeText(Customer.RiskProfile, PrefSetttings.EncryptionKey) & EndTxt & vbTab
        EncodeString = EncodeString & StartBaseCrncyTxt & EncodeText(Customer.CustBaseCrncy, PrefSetttings.EncryptionKey) & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Inverse of EncodeClientData: extracts each tag, then decodes it with the current settings
    ''' key, and builds the result in the function-name variable. Because the settings file is
    ''' reread on each call, scanning a customer file of N lines rereads settings.stgs N times.
    ''' </summary>
    Function ParseClientData(Testo As String) As Customer

        Dim StartCodeTxt As String = "<Code>"
        Dim StartNameTxt As String = "<Name>"
        Dim StartSurnameTxt As String = "<Surname>"
        Dim StartEmailTxt As String = "<Email>"
        Dim StartPhoneTxt As String = "<Phone>"
        Dim StartMobileTxt As String = "<Mobile>"
        Dim StartProfileTxt As String = "<Profile>"
        Dim StartBaseCrncyTxt As String = "<BaseCrncy>"
        Dim EndTxt As String = "</>"
        Dim PrefSetttings As UserSettings

        PrefSetttings = GetSavedUserSettings()

        ' On Error Resume Next lets a failing field leave its default value while parsing
        ' continues with the next field, so no error from a malformed customer line reaches the
        ' caller.
        On Error Resume Next
        ParseClientData.CustCode = DecodeText(ExtractString(Testo, StartCodeTxt, EndTxt), PrefSetttings.EncryptionKey)
        ParseClientData.CustName = DecodeText(ExtractString(Testo, StartNameTxt, EndTxt), PrefSetttings.EncryptionKey)
        ParseClientData.CustSurname = DecodeText(ExtractString(Testo, StartSurnameTxt, EndTxt), PrefSetttings.EncryptionKey)
        ParseClientData.CustEmail = DecodeText(ExtractString(Testo, StartEmailTxt, EndTxt), PrefSetttings.EncryptionKey)
        ParseClientData.CustPhone = DecodeText(ExtractString(Testo, StartPhoneTxt, EndTxt), PrefSetttings.EncryptionKey)
        ParseClientData.CustMobile = DecodeText(ExtractString(Testo, StartMobileTxt, EndTxt), PrefSetttings.EncryptionKey)
        ParseClientData.RiskProfile = DecodeText(ExtractString(Testo, StartProfileTxt, EndTxt), PrefSetttings.EncryptionKey)
        ParseClientData.CustBaseCrncy = DecodeText(ExtractString(Testo, StartBaseCrncyTxt, EndTxt), PrefSetttings.EncryptionKey)

    End Function

    ''' <summary>
    ''' Turns each character into its numeric code, shifted by its 1-based position and by the key,
    ''' and joins the codes with dashes. Odd positions add 2*i + key and even positions add i + key.
    ''' Example: "AB" with key 5 gives 65 + 2 + 5 = 72 and 66 + 2 + 5 = 73, so the output is
    ''' "-72-73-". Empty text returns "-".
    ''' </summary>
    Function EncodeText(Testo As String, Chiave As Double) As String
        Dim Letti As Integer
        Dim i As Integer
        Dim NewChar As Double
        Letti = Len(Testo)
        EncodeText = "-"
        If Letti = 0 Then Exit Function
        For i = 1 To Letti
            NewChar = Asc(Mid(Testo, i, 1))
            ' Int(i / 2) = i / 2 holds only for even i: for i = 3, Int(1.5) = 1 differs from 1.5,
            ' so position 3 takes the odd-position shift in the next block.
            If Int(i / 2) = i / 2 Then
                NewChar = NewChar + i + Chiave

            End If
            If Not Int(i / 2) = i / 2 Then
                NewChar = NewChar + 2 * i + Chiave

            End If
            EncodeText = EncodeText & NewChar & "-"
        Next
    End Function

    ''' <summary>
    ''' Reverses EncodeText by reading the dash-separated numbers in turn and undoing each
    ''' position's shift. Len(Testo) is only an upper bound for the loop; the real end comes when no
    ''' number remains after a dash. Errors from converting a chunk or from Chr are suppressed by On
    ''' Error Resume Next and the loop continues.
    ''' </summary>
    Function DecodeText(Testo As String, Chiave As Double)
        Dim Letti As Integer
        Dim i As Integer, s As Integer
        Dim N1 As Integer
        Dim NewChar As Object
        DecodeText = ""
        Dim sTesto As String
        sTesto = Testo
        Letti = Len(Testo)
        If Letti = 0 Then Exit Function
        On Error Resume Next
        For i = 1 To Letti
            s = InStr(sTesto, "-") 'primo carattere dopo -
            ' The loop stops when no dash remains or the dash is the last character. For
            ' "-72-73-": the first pass reads 72, the second reads 73, and the third finds "73-"
            ' with its dash at the end and exits. The text "-" that EncodeText gives for empty
            ' input therefore decodes to "".
            If s = 0 Or s = Len(sTesto) Then Exit Function
            sTesto = Right(sTesto, Len(sTesto) - s)
            s = InStr(sTesto, "-")
            ' The number between the current dash and the next one is converted implicitly to
            ' Integer; in the example the first pass drops "-" to leave "72-73-" and reads "72".
            N1 = Mid(sTesto, 1, s - 1)
            ' Applies the inverse of EncodeText's position shifts: 72 at position 1 becomes 72 - 2
            ' - 5 = 65 ("A"), and 73 at position 2 becomes 73 - 2 - 5 = 66 ("B"), with key 5.
            If Int(i / 2) = i / 2 Then
                N1 = N1 - i - Chiave
            End If
            If Not Int(i / 2) = i / 2 Then
                N1 = N1 - 2 * i - Chiave

            End If
            NewChar = Chr(N1)
            DecodeText = DecodeText & NewChar
        Next

    End Function

    ''' <summary>
    ''' Returns the first customer whose decoded code equals ClientCode, scanning the customer file
    ''' line by line. An empty code returns a Customer whose CustCode is 0. A missing file or no
    ''' match returns a Customer with default fields.
    ''' </summary>
    Function ClientDataByCode(ClientCode As String) As Customer

        Dim CldbPath As String
        Dim PrefSetttings As UserSettings
        Dim StrData As String
        Dim NewCust As Customer
        Dim FileCustomers As StreamReader

        If ClientCode = "" Then

            ClientDataByCode.CustCode = 0
            Exit Function

        End If

        PrefSetttings = GetSavedUserSettings()
        ' The database path is the folder and file name from the settings joined with a backslash.
        ' When settings.stgs is missing both parts are Nothing, the path becomes "\", and
        ' FileExists fails on it, so the function exits.
        CldbPath = PrefSetttings.CldbPath & "\" & PrefSetttings.CldbFile

        If Not FileIO.FileSystem.FileExists(CldbPath) Then Exit Function

        FileCustomers = New StreamReader(CldbPath)

        While Not FileCustomers.EndOfStream

            StrData = FileCustomers.ReadLine()
            NewCust = ParseClientData(StrData)

            ' Every line is fully decoded before the comparison, so the cost grows with file size
            ' even when the match is near the top. The reader is closed before returning on a
            ' match.
            If Not IsNothing(NewCust.CustCode) Then
                If NewCust.CustCode = ClientCode Then
                    ClientDataByCode = NewCust
                    FileCustomers.Close()
                    Exit Function
                End If
            End If

        End While

        FileCustomers.Close()

    End Function

    ''' <summary>
    ''' Returns customers whose name or surname contains TextToFind, ignoring case through LCase on
    ''' both sides. The result is always a 30-slot array when the file exists, and Nothing when it
    ''' does not.
    ''' </summary>
    Function ClientDataByText(TextToFind As String) As Customer()

        Dim CldbPath As String
        Dim PrefSetttings As UserSettings
        Dim StrData As String
        Dim NewCust As Customer
        Dim FileCustomers As StreamReader
        ' Slots 0 to 29 hold at most 30 matches; slots beyond the last match keep default Customer
        ' values, so callers must skip entries with empty fields.
        Dim CustArray(29) As Customer
        Dim k As Integer = 0
        Dim IsNameFound As Boolean = False

        PrefSetttings = GetSavedUserSettings()
        CldbPath = PrefSetttings.CldbPath & "\" & PrefSetttings.CldbFile
        If Not FileIO.FileSystem.FileExists(CldbPath) Then Exit Function

        FileCustomers = New StreamReader(CldbPath)

        ' The k <= 29 condition stops reading once 30 matches are stored. A single line adds at
        ' most one entry, so k never goes past 30 and no write goes beyond slot 29.
        While Not FileCustomers.EndOfStream = True And k <= 29
            StrData = FileCustomers.ReadLine()
            NewCust = ParseClientData(StrData)
            If InStr(LCase(NewCust.CustName), LCase(TextToFind)) > 0 Then
                CustArray(k) = NewCust
                k = k + 1
                IsNameFound = True
            End If
            If InStr(LCase(NewCust.CustSurname), LCase(TextToFind)) > 0 Then
                ' IsNameFound stops a customer from being stored twice when both fields match:
                ' searching "ros" finds "Rosa Rossi" through the name and skips the surname
                ' check's insert.
                If IsNameFound = False Then
                    CustArray(k) = NewCust
                    k = k + 1
                End If
            End If
            IsNameFound = False
        End While

        ' Clone returns a copy of the local array, so the returned array and CustArray are
        ' separate objects.
        ClientDataByText = CustArray.Clone()
        FileCustomers.Close()

    End Function

    ''' <summary>
    ''' Loads every customer line into an array that grows one slot at a time with ReDim Preserve. A
    ''' missing or empty file returns a one-element array holding a blank Customer, not Nothing.
    ''' </summary>
    Function GetAllClientData() As Customer()

        Dim CldbPath As String
        Dim PrefSetttings As UserSettings
        Dim StrData As String
        Dim NewCust As Customer
        Dim FileCustomers As StreamReader
        Dim CustArray(0) As Customer

        PrefSetttings = GetSavedUserSettings()
        CldbPath = PrefSetttings.CldbPath & "\" & PrefSetttings.CldbFile
        If Not FileIO.FileSystem.FileExists(CldbPath) Then Return CustArray

        FileCustomers = New StreamReader(CldbPath)

        While Not FileCustomers.EndOfStream = True
            StrData = FileCustomers.ReadLine()
            NewCust = ParseClientData(StrData)
            ' A new record goes into the last slot while that slot's name is empty; otherwise the
            ' array grows. As a result the first record fills the initial blank slot, and a record
            ' with an empty name is overwritten by the line after it.
            If CustArray(CustArray.GetUpperBound(0)).CustName = "" Then
                CustArray(CustArray.GetUpperBound(0)) = NewCust
            Else
                ReDim Preserve CustArray(CustArray.GetUpperBound(0) + 1)
                CustArray(CustArray.GetUpperBound(0)) = NewCust
            End If
        End While

        FileCustomers.Close()

        Return CustArray

    End Function

    ''' <summary>
    ''' Returns the highest customer code in the file, or 0 when the file is missing, empty or holds
    ''' no positive code.
    ''' </summary>
    Function GetLastClientCode() As Integer

        Dim CldbPath As String
        Dim PrefSetttings As UserSettings
        Dim StrData As String
        Dim NewCust As Customer
        Dim FileCustomers As StreamReader
        Dim LastCode As Integer = 0

        PrefSetttings = GetSavedUserSettings()
        CldbPath = PrefSetttings.CldbPath & "\" & PrefSetttings.CldbFile
        If Not FileIO.FileSystem.FileExists(CldbPath) Then Return LastCode

        FileCustomers = New StreamReader(CldbPath)

        While Not FileCustomers.EndOfStream = True
            StrData = FileCustomers.ReadLine()
            NewCust = ParseClientData(StrData)
            ' The comparison is numeric against the Integer LastCode, so a code of 10 ranks above
            ' 9 even though "10" sorts before "9" as text.
            If LastCode < NewCust.CustCode Then LastCode = NewCust.CustCode
        End While

        FileCustomers.Close()
        Return LastCode

    End Function

    ''' <summary>
    ''' Reports whether any customer line decodes to the given code. The scan stops at the first
    ''' match, and a missing file gives False.
    ''' </summary>
    Function IsClientCodeExisting(Code As Integer) As Boolean

        Dim CldbPath As String
        Dim PrefSetttings As UserSettings
        Dim StrData As String
        Dim NewCust As Customer
        Dim FileCustomers As StreamReader

        IsClientCodeExisting = False
        PrefSetttings = GetSavedUserSettings()
        CldbPath = PrefSetttings.CldbPath & "\" & PrefSetttings.CldbFile
        If Not FileIO.FileSystem.FileExists(CldbPath) Then Exit Function

        FileCustomers = New StreamReader(CldbPath)

        While Not FileCustomers.EndOfStream = True
            StrData = FileCustomers.ReadLine()
            NewCust = ParseClientData(StrData)
            If Code = NewCust.CustCode Then
                IsClientCodeExisting = True
                Exit While
            End If
        End While

        FileCustomers.Close()

    End Function

#End Region

#Region "OPERATIONS AND ALLOCATION"

    ''' <summary>
    ''' Writes one line of saved expected figures for a market: code, description, last update, the
    ''' 9-month expected return, the 1-week sigma and the manual flag. LastUpdate and the numbers
    ''' are turned into text by concatenation, so their text form follows the current culture.
    ''' </summary>
    Function EncodeRetsAndVols(RetsAndVols As SavedRetsAndVols) As String

        Dim EncodeString As String
        Dim StartCodeTxt As String = "<Code>"
        Dim StartDesTxt As String = "<Des>"
        Dim StartDateTxt As String = "<LastUpdt>"
        Dim Start9mRetTxt As String = "<9mExpRet>"
        Dim Start1wVolTxt As String = "<1wSigma>"
        Dim StartisManualTxt As String = "<isManual>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        EncodeString = EncodeString & StartCodeTxt & RetsAndVols.Code & EndTxt & vbTab
        EncodeString = EncodeString & StartDesTxt & RetsAndVols.Des & EndTxt & vbTab
        EncodeString = EncodeString & StartDateTxt & RetsAndVols.LastUpdate & EndTxt & vbTab
        EncodeString = EncodeString & Start9mRetTxt & RetsAndVols.ExpRet9m & EndTxt & vbTab
        EncodeString = EncodeString & Start1wVolTxt & RetsAndVols.ExpVol1w & EndTxt & vbTab
        EncodeString = EncodeString & StartisManualTxt & RetsAndVols.isManual & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Inverse of EncodeRetsAndVols. An empty line gives a fixed default record: empty code and
    ''' description, an early date, zero return and volatility, and the manual flag set.
    ''' </summary>
    Function ParseSavedRetsAndVols(testo As String) As SavedRetsAndVols

        Dim RetVo As SavedRetsAndVols

        If testo = "" Then
            RetVo.Code = ""
            RetVo.Des = ""
            RetVo.LastUpdate = DateSerial(1990, 1, 1)
            RetVo.ExpRet9m = 0.0
            RetVo.ExpVol1w = 0.0
            RetVo.isManual = True
            Return RetVo
        End If

        Dim StartCodeTxt As String = "<Code>"
        Dim StartDesTxt As String = "<Des>"
        Dim StartDateTxt As String = "<LastUpdt>"
        Dim Start9mRetTxt As String = "<9mExpRet>"
        Dim Start1wVolTxt As String = "<1wSigma>"
        Dim StartisManualTxt As String = "<isManual>"
        Dim EndTxt As String = "</>"

        RetVo.Code = ExtractString(testo, StartCodeTxt, EndTxt)
        RetVo.Des = ExtractString(testo, StartDesTxt, EndTxt)
        ' The date text is converted implicitly on assignment; ParseSavedRetsAndVols relies on it
        ' being readable under the same culture settings that wrote it.
        RetVo.LastUpdate = ExtractString(testo, StartDateTxt, EndTxt)
        ' The numeric fields pass through FixDecimalPoint before assignment, while the date and
        ' flag fields are assigned directly from the extracted text.
        RetVo.ExpRet9m = FixDecimalPoint(ExtractString(testo, Start9mRetTxt, EndTxt))
        RetVo.ExpVol1w = FixDecimalPoint(ExtractString(testo, Start1wVolTxt, EndTxt))
        RetVo.isManual = ExtractString(testo, StartisManualTxt, EndTxt)

        Return RetVo

    End Function

    ''' <summary>
    ''' Same layout as EncodeRetsAndVols without the volatility field; ParseSavedReturns reads these
    ''' five tags.
    ''' </summary>
    Function EncodeReturns(SetOfReturns As SavedReturns) As String

        Dim EncodeString As String
        Dim StartCodeTxt As String = "<Code>"
        Dim StartDesTxt As String = "<Des>"
        Dim StartDateTxt As String = "<LastUpdt>"
        Dim Start9mRetTxt As String = "<9mExpRet>"
        Dim StartisManualTxt As String = "<isManual>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        EncodeString = EncodeString & StartCodeTxt & SetOfReturns.Code & EndTxt & vbTab
        EncodeString = EncodeString & StartDesTxt & SetOfReturns.Des & EndTxt & vbTab
        EncodeString = EncodeString & StartDateTxt & SetOfReturns.LastUpdate & EndTxt & vbTab
        EncodeString = EncodeString & Start9mRetTxt & SetOfReturns.ExpRet9m & EndTxt & vbTab
        EncodeString = EncodeString & StartisManualTxt & SetOfReturns.isManual & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Inverse of EncodeReturns. An empty line returns defaults: empty code and description, an
    ''' early date, a zero return and the manual flag set.
    ''' </summary>
    Function ParseSavedReturns(testo As String) As SavedReturns

        Dim RetVo As SavedReturns

        If testo = "" Then
            RetVo.Code = ""
            RetVo.Des = ""
            RetVo.LastUpdate = DateSerial(1990, 1, 1)
            RetVo.ExpRet9m = 0.0
            RetVo.isManual = True
            Return RetVo
        End If

        Dim StartCodeTxt As String = "<Code>"
        Dim StartDesTxt As String = "<Des>"
        Dim StartDateTxt As String = "<LastUpdt>"
        Dim Start9mRetTxt As String = "<9mExpRet>"
        Dim StartisManualTxt As String = "<isManual>"
        Dim EndTxt As String = "</>"

        RetVo.Code = ExtractString(testo, StartCodeTxt, EndTxt)
        RetVo.Des = ExtractString(testo, StartDesTxt, EndTxt)
        RetVo.LastUpdate = ExtractString(testo, StartDateTxt, EndTxt)
        RetVo.ExpRet9m = FixDecimalPoint(ExtractString(testo, Start9mRetTxt, EndTxt))
        RetVo.isManual = ExtractString(testo, StartisManualTxt, EndTxt)

        Return RetVo

    End Function

    ''' <summary>
    ''' Writes one pairwise entry: the two market codes, the update date and the correlation value.
    ''' </summary>
    Function EncodeCorrelation(ExpRho As SavedCorrelations) As String

        Dim EncodeString As String
        Dim StartMkt1Txt As String = "<Mkt1>"
        Dim StartMkt2Txt As String = "<Mkt2>"
        Dim StartDateTxt As String = "<LastUpdt>"
        Dim Start1yRhoTxt As String = "<ExpRho>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        EncodeString = EncodeString & StartMkt1Txt & ExpRho.Mkt1 & EndTxt & vbTab
        EncodeString = EncodeString & StartMkt2Txt & ExpRho.Mkt2 & EndTxt & vbTab
        EncodeString = EncodeString & StartDateTxt & ExpRho.LastUpdate & EndTxt & vbTab
        EncodeString = EncodeString & Start1yRhoTxt & ExpRho.Rho & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Inverse of EncodeCorrelation. An empty line yields empty market codes, an early date and a
    ''' correlation of 1.0 rather than 0.
    ''' </summary>
    Function ParseSavedCorr(testo As String) As SavedCorrelations

        Dim RetVo As SavedCorrelations

        If testo = "" Then
            RetVo.Mkt1 = ""
            RetVo.Mkt2 = ""
            RetVo.LastUpdate = DateSerial(1990, 1, 1)
            RetVo.Rho = 1.0
            Return RetVo
        End If

        Dim StartMkt1Txt As String = "<Mkt1>"
        Dim StartMkt2Txt As String = "<Mkt2>"
        Dim StartDateTxt As String = "<LastUpdt>"
        Dim Start1yRhoTxt As String = "<ExpRho>"
        Dim EndTxt As String = "</>"

        RetVo.Mkt1 = ExtractString(testo, StartMkt1Txt, EndTxt)
        RetVo.Mkt2 = ExtractString(testo, StartMkt2Txt, EndTxt)
        RetVo.LastUpdate = ExtractString(testo, StartDateTxt, EndTxt)
        RetVo.Rho = ExtractString(testo, Start1yRhoTxt, EndTxt)

        Return RetVo

    End Function

    ''' <summary>
    ''' Writes one allocation line with up to twelve asset slots, each holding a code, weight, sign
    ''' and leverage, followed by the 1-year return, the 1-year volatility, their ratio and the
    ''' number of assets. Every slot is written whatever NumOfAssets says.
    ''' </summary>
    Function EncodeAllocations(PortfolioList As OptimalPortfolios) As String

        Dim EncodeString As String
        Dim StartIdTxt As String = "<Id>"
        Dim Start1AssetCdTxt As String = "<Code1>"
        Dim Start1WghTxt As String = "<Wgh1>"
        Dim Start1SignTxt As String = "<Sign1>"
        Dim Start1LevTxt As String = "<Lev1>"
        Dim Start2AssetCdTxt As String = "<Code2>"
        Dim Start2WghTxt As String = "<Wgh2>"
        Dim Start2SignTxt As String = "<Sign2>"
        Dim Start2LevTxt As String = "<Lev2>"
        Dim Start3AssetCdTxt As String = "<Code3>"
        Dim Start3WghTxt As String = "<Wgh3>"
        Dim Start3SignTxt As String = "<Sign3>"
        Dim Start3LevTxt As String = "<Lev3>"
        Dim Start4AssetCdTxt As String = "<Code4>"
        Dim Start4WghTxt As String = "<Wgh4>"
        Dim Start4SignTxt As String = "<Sign4>"
        Dim Start4LevTxt As String = "<Lev4>"
        Dim Start5AssetCdTxt As String = "<Code5>"
        Dim Start5WghTxt As String = "<Wgh5>"
        Dim Start5SignTxt As String = "<Sign5>"
        Dim Start5LevTxt As String = "<Lev5>"
        Dim Start6AssetCdTxt As String = "<Code6>"
        Dim Start6WghTxt As String = "<Wgh6>"
        Dim Start6SignTxt As String = "<Sign6>"
        Dim Start6LevTxt As String = "<Lev6>"
        Dim Start7AssetCdTxt As String = "<Code7>"
        Dim Start7WghTxt As String = "<Wgh7>"
        Dim Start7SignTxt As String = "<Sign7>"
        Dim Start7LevTxt As String = "<Lev7>"
        Dim Start8AssetCdTxt As String = "<Code8>"
        Dim Start8WghTxt As String = "<Wgh8>"
        Dim Start8SignTxt As String = "<Sign8>"
        Dim Start8LevTxt As String = "<Lev8>"
        Dim Start9AssetCdTxt As String = "<Code9>"
        Dim Start9WghTxt As String = "<Wgh9>"
        Dim Start9SignTxt As String = "<Sign9>"
        Dim Start9LevTxt As String = "<Lev9>"
        Dim Start10AssetCdTxt As String = "<Code10>"
        Dim Start10WghTxt As String = "<Wgh10>"
        Dim Start10SignTxt As String = "<Sign10>"
        Dim Start10LevTxt As String = "<Lev10>"
        Dim Start11AssetCdTxt As String = "<Code11>"
        Dim Start11WghTxt As String = "<Wgh11>"
        Dim Start11SignTxt As String = "<Sign11>"
        Dim Start11LevTxt As String = "<Lev11>"
        Dim Start12AssetCdTxt As String = "<Code12>"
        Dim Start12WghTxt As String = "<Wgh12>"
        Dim Start12SignTxt As String = "<Sign12>"
        Dim Start12LevTxt As String = "<Lev12>"
        Dim StartRet1yTxt As String = "<1yRet>"
        Dim StartVol1yTxt As String = "<1yVol>"
        Dim StartRetVolTxt As String = "<Ret/Vol>"
        Dim StartNumOfAstTxt As String = "<NumOfAssets>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        EncodeString = EncodeString & StartIdTxt & PortfolioList.ID & EndTxt & vbTab
        EncodeString = EncodeString & Start1AssetCdTxt & PortfolioList.Code1 & EndTxt & vbTab
        EncodeString = EncodeString & Start1WghTxt & PortfolioList.Wgh1 & EndTxt & vbTab
        EncodeString = EncodeString & Start1SignTxt & PortfolioList.Sign1 & EndTxt & vbTab
        EncodeString = EncodeString & Start1LevTxt & PortfolioList.Lev1 & EndTxt & vbTab
        EncodeString = EncodeString & Start2AssetCdTxt & PortfolioList.Code2 & EndTxt & vbTab
        EncodeString = EncodeString & Start2WghTxt & PortfolioList.Wgh2 & EndTxt & vbTab
        EncodeString = EncodeString & Start2SignTxt & PortfolioList.Sign2 & EndTxt & vbTab
        EncodeString = EncodeString & Start2LevTxt & PortfolioList.Lev2 & EndTxt & vbTab
        EncodeString = EncodeString & Start3AssetCdTxt & PortfolioList.Code3 & EndTxt & vbTab
        EncodeString = EncodeString & Start3WghTxt & PortfolioList.Wgh3 & EndTxt & vbTab
        EncodeString = EncodeString & Start3SignTxt & PortfolioList.Sign3 & EndTxt & vbTab
        EncodeString = EncodeString & Start3LevTxt & PortfolioList.Lev3 & EndTxt & vbTab
        EncodeString = EncodeString & Start4AssetCdTxt & PortfolioList.Code4 & EndTxt & vbTab
        EncodeString = EncodeString & Start4WghTxt & PortfolioList.Wgh4 & EndTxt & vbTab
        EncodeString = EncodeString & Start4SignTxt & PortfolioList.Sign4 & EndTxt & vbTab
        EncodeString = EncodeString & Start4LevTxt & PortfolioList.Lev4 & EndTxt & vbTab
        EncodeString = EncodeString & Start5AssetCdTxt & PortfolioList.Code5 & EndTxt & vbTab
        EncodeString = EncodeString & Start5WghTxt & PortfolioList.Wgh5 & EndTxt & vbTab
        EncodeString = EncodeString & Start5SignTxt & PortfolioList.Sign5 & EndTxt & vbTab
        EncodeString = EncodeString & Start5LevTxt & PortfolioList.Lev5 & EndTxt & vbTab
        EncodeString = EncodeString & Start6AssetCdTxt & PortfolioList.Code6 & EndTxt & vbTab
        EncodeString = EncodeString & Start6WghTxt & PortfolioList.Wgh6 & EndTxt & vbTab
        EncodeString = EncodeString & Start6SignTxt & PortfolioList.Sign6 & EndTxt & vbTab
        EncodeString = EncodeString & Start6LevTxt & PortfolioList.Lev6 & EndTxt & vbTab
        EncodeString = EncodeString & Start7AssetCdTxt & PortfolioList.Code7 & EndTxt & vbTab
        EncodeString = EncodeString & Start7WghTxt & PortfolioList.Wgh7 & EndTxt & vbTab
        EncodeString = EncodeString & Start7SignTxt & PortfolioList.Sign7 & EndTxt & vbTab
        EncodeString = EncodeString & Start7LevTxt & PortfolioList.Lev7 & EndTxt & vbTab
        EncodeString = EncodeString & Start8AssetCdTxt & PortfolioList.Code8 & EndTxt & vbTab
        EncodeString = EncodeString & Start8WghTxt & PortfolioList.Wgh8 & EndTxt & vbTab
        EncodeString = EncodeString & Start8SignTxt & PortfolioList.Sign8 & EndTxt & vbTab
        EncodeString = EncodeString & Start8LevTxt & PortfolioList.Lev8 & EndTxt & vbTab
        EncodeString = EncodeString & Start9AssetCdTxt & PortfolioList.Code9 & EndTxt & vbTab
        EncodeString = EncodeString & Start9WghTxt & PortfolioList.Wgh9 & EndTxt & vbTab
        EncodeString = EncodeString & Start9SignTxt & PortfolioList.Sign9 & EndTxt & vbTab
        EncodeString = EncodeString & Start9LevTxt & PortfolioList.Lev9 & EndTxt & vbTab
        EncodeString = EncodeString & Start10AssetCdTxt & PortfolioList.Code10 & EndTxt & vbTab
        EncodeString = EncodeString & Start10WghTxt & PortfolioList.Wgh10 & EndTxt & vbTab
        EncodeString = EncodeString & Start10SignTxt & PortfolioList.Sign10 & EndTxt & vbTab
        EncodeString = EncodeString & Start10LevTxt & PortfolioList.Lev10 & EndTxt & vbTab
        EncodeString = EncodeString & Start11AssetCdTxt & PortfolioList.Code11 & EndTxt & vbTab
        EncodeString = EncodeString & Start11WghTxt & PortfolioList.Wgh11 & EndTxt & vbTab
        EncodeString = EncodeString & Start11SignTxt & PortfolioList.Sign11 & EndTxt & vbTab
        EncodeString = EncodeString & Start11LevTxt & PortfolioList.Lev11 & EndTxt & vbTab
        EncodeString = EncodeString & Start12AssetCdTxt & PortfolioList.Code12 & EndTxt & vbTab
        EncodeString = EncodeString & Start12WghTxt & PortfolioList.Wgh12 & EndTxt & vbTab
        EncodeString = EncodeString & Start12SignTxt & PortfolioList.Sign12 & EndTxt & vbTab
        EncodeString = EncodeString & Start12LevTxt & PortfolioList.Lev12 & EndTxt & vbTab
        EncodeString = EncodeString & StartRet1yTxt & PortfolioList.Ret1y & EndTxt & vbTab
        EncodeString = EncodeString & StartVol1yTxt & PortfolioList.Vol1y & EndTxt & vbTab
        EncodeString = EncodeString & StartRetVolTxt & PortfolioList.Ret_Vol & EndTxt & vbTab
        EncodeString = EncodeString & StartNumOfAstTxt & PortfolioList.NumOfAssets & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Reads an allocation line written by EncodeAllocations. The extraction order differs from the
    ''' write order, which is harmless because fields are found by tag. "&lt;Code1&gt;" cannot match
    ''' inside "&lt;Code10&gt;" because the "&gt;" closing the tag must follow the digit, so slot 1
    ''' never picks up slot 10's value.
    ''' </summary>
    Function ParseSavedAllocations(testo As String) As OptimalPortfolios

        Dim RetVo As OptimalPortfolios
        Dim StartIdTxt As String = "<Id>"
        Dim Start1AssetCdTxt As String = "<Code1>"
        Dim Start1WghTxt As String = "<Wgh1>"
        Dim Start1SignTxt As String = "<Sign1>"
        Dim Start1LevTxt As String = "<Lev1>"
        Dim Start2AssetCdTxt As String = "<Code2>"
        Dim Start2WghTxt As String = "<Wgh2>"
        Dim Start2SignTxt As String = "<Sign2>"
        Dim Start2LevTxt As String = "<Lev2>"
        Dim Start3AssetCdTxt As String = "<Code3>"
        Dim Start3WghTxt As String = "<Wgh3>"
        Dim Start3SignTxt As String = "<Sign3>"
        Dim Start3LevTxt As String = "<Lev3>"
        Dim Start4AssetCdTxt As String = "<Code4>"
        Dim Start4WghTxt As String = "<Wgh4>"
        Dim Start4SignTxt As String = "<Sign4>"
        Dim Start4LevTxt As String = "<Lev4>"
        Dim Start5AssetCdTxt As String = "<Code5>"
        Dim Start5WghTxt As String = "<Wgh5>"
        Dim Start5SignTxt As String = "<Sign5>"
        Dim Start5LevTxt As String = "<Lev5>"
        Dim Start6AssetCdTxt As String = "<Code6>"
        Dim Start6WghTxt As String = "<Wgh6>"
        Dim Start6SignTxt As String = "<Sign6>"
        Dim Start6LevTxt As String = "<Lev6>"
        Dim Start7AssetCdTxt As String = "<Code7>"
        Dim Start7WghTxt As String = "<Wgh7>"
        Dim Start7SignTxt As String = "<Sign7>"
        Dim Start7LevTxt As String = "<Lev7>"
        Dim Start8AssetCdTxt As String = "<Code8>"
        Dim Start8WghTxt As String = "<Wgh8>"
        Dim Start8SignTxt As String = "<Sign8>"
        Dim Start8LevTxt As String = "<Lev8>"
        Dim Start9AssetCdTxt As String = "<Code9>"
        Dim Start9WghTxt As String = "<Wgh9>"
        Dim Start9SignTxt As String = "<Sign9>"
        Dim Start9LevTxt As String = "<Lev9>"
        Dim Start10AssetCdTxt As String = "<Code10>"
        Dim Start10WghTxt As String = "<Wgh10>"
        Dim Start10SignTxt As String = "<Sign10>"
        Dim Start10LevTxt As String = "<Lev10>"
        Dim Start11AssetCdTxt As String = "<Code11>"
        Dim Start11WghTxt As String = "<Wgh11>"
        Dim Start11SignTxt As String = "<Sign11>"
        Dim Start11LevTxt As String = "<Lev11>"
        Dim Start12AssetCdTxt As String = "<Code12>"
        Dim Start12WghTxt As String = "<Wgh12>"
        Dim Start12SignTxt As String = "<Sign12>"
        Dim Start12LevTxt As String = "<Lev12>"
        Dim StartRet1yTxt As String = "<1yRet>"
        Dim StartVol1yTxt As String = "<1yVol>"
        Dim StartRetVolTxt As String = "<Ret/Vol>"
        Dim StartNumOfAstTxt As String = "<NumOfAssets>"
        Dim EndTxt As String = "</>"

        RetVo.ID = ExtractString(testo, StartIdTxt, EndTxt)
        RetVo.Vol1y = ExtractString(testo, StartVol1yTxt, EndTxt)
        RetVo.Ret1y = ExtractString(testo, StartRet1yTxt, EndTxt)
        RetVo.Ret_Vol = ExtractString(testo, StartRetVolTxt, EndTxt)
        RetVo.NumOfAssets = ExtractString(testo, StartNumOfAstTxt, EndTxt)
        RetVo.Code1 = ExtractString(testo, Start1AssetCdTxt, EndTxt)
        RetVo.Code2 = ExtractString(testo, Start2AssetCdTxt, EndTxt)
        RetVo.Code3 = ExtractString(testo, Start3AssetCdTxt, EndTxt)
        RetVo.Code4 = ExtractString(testo, Start4AssetCdTxt, EndTxt)
        RetVo.Code5 = ExtractString(testo, Start5AssetCdTxt, EndTxt)
        RetVo.Code6 = ExtractString(testo, Start6AssetCdTxt, EndTxt)
        RetVo.Code7 = ExtractString(testo, Start7AssetCdTxt, EndTxt)
        RetVo.Code8 = ExtractString(testo, Start8AssetCdTxt, EndTxt)
        RetVo.Code9 = ExtractString(testo, Start9AssetCdTxt, EndTxt)
        RetVo.Code10 = ExtractString(testo, Start10AssetCdTxt, EndTxt)
        RetVo.Code11 = ExtractString(testo, Start11AssetCdTxt, EndTxt)
        RetVo.Code12 = ExtractString(testo, Start12AssetCdTxt, EndTxt)
        RetVo.Wgh1 = ExtractString(testo, Start1WghTxt, EndTxt)
        RetVo.Wgh2 = ExtractString(testo, Start2WghTxt, EndTxt)
        RetVo.Wgh3 = ExtractString(testo, Start3WghTxt, EndTxt)
        RetVo.Wgh4 = ExtractString(testo, Start4WghTxt, EndTxt)
        RetVo.Wgh5 = ExtractString(testo, Start5WghTxt, EndTxt)
        RetVo.Wgh6 = ExtractString(testo, Start6WghTxt, EndTxt)
        RetVo.Wgh7 = ExtractString(testo, Start7WghTxt, EndTxt)
        RetVo.Wgh8 = ExtractString(testo, Start8WghTxt, EndTxt)
        RetVo.Wgh9 = ExtractString(testo, Start9WghTxt, EndTxt)
        RetVo.Wgh10 = ExtractString(testo, Start10WghTxt, EndTxt)
        RetVo.Wgh11 = ExtractString(testo, Start11WghTxt, EndTxt)
        RetVo.Wgh12 = ExtractString(testo, Start12WghTxt, EndTxt)
        RetVo.Sign1 = ExtractString(testo, Start1SignTxt, EndTxt)
        RetVo.Sign2 = ExtractString(testo, Start2SignTxt, EndTxt)
        RetVo.Sign3 = ExtractString(testo, Start3SignTxt, EndTxt)
        RetVo.Sign4 = ExtractString(testo, Start4SignTxt, EndTxt)
        RetVo.Sign5 = ExtractString(testo, Start5SignTxt, EndTxt)
        RetVo.Sign6 = ExtractString(testo, Start6SignTxt, EndTxt)
        RetVo.Sign7 = ExtractString(testo, Start7SignTxt, EndTxt)
        RetVo.Sign8 = ExtractString(testo, Start8SignTxt, EndTxt)
        RetVo.Sign9 = ExtractString(testo, Start9SignTxt, EndTxt)
        RetVo.Sign10 = ExtractString(testo, Start10SignTxt, EndTxt)
        RetVo.Sign11 = ExtractString(testo, Start11SignTxt, EndTxt)
        RetVo.Sign12 = ExtractString(testo, Start12SignTxt, EndTxt)
        RetVo.Lev1 = ExtractString(testo, Start1LevTxt, EndTxt)
        RetVo.Lev2 = ExtractString(testo, Start2LevTxt, EndTxt)
        RetVo.Lev3 = ExtractString(testo, Start3LevTxt, EndTxt)
        RetVo.Lev4 = ExtractString(testo, Start4LevTxt, EndTxt)
        RetVo.Lev5 = ExtractString(testo, Start5LevTxt, EndTxt)
        RetVo.Lev6 = ExtractString(testo, Start6LevTxt, EndTxt)
        RetVo.Lev7 = ExtractString(testo, Start7LevTxt, EndTxt)
        RetVo.Lev8 = ExtractString(testo, Start8LevTxt, EndTxt)
        RetVo.Lev9 = ExtractString(testo, Start9LevTxt, EndTxt)
        RetVo.Lev10 = ExtractString(testo, Start10LevTxt, EndTxt)
        RetVo.Lev11 = ExtractString(testo, Start11LevTxt, EndTxt)
        RetVo.Lev12 = ExtractString(testo, Start12LevTxt, EndTxt)

        Return RetVo

    End Function

#End Region

#Region "SAVED USER PORTFOLIO"

    ''' <summary>
    ''' Writes one holding line: portfolio-level fields (name, client code, client risk profile,
    ''' currency, creation and last-change dates) followed by the fields of a single asset, its
    ''' price and FX data, its reference market, beta and exposure, and the holding identifier.
    ''' </summary>
    Function EncodePortfolioData(ClientPtf As ClientPortfolio) As String

        Dim EncodeString As String
        Dim StartPtfNameTxt As String = "<Name>"
        Dim StartCLientCodeTxt As String = "<ClientCode>"
        Dim StartClientRiskTxt As String = "<ClientRiskProfile>"
        Dim StartPtfCrncyTxt As String = "<PtfCrncy>"
        Dim StartCreationTxt As String = "<CreationDate>"
        Dim StartDateTxt As String = "<LastChangeDate>"
        Dim StartInstrumentType As String = "<AssetType>"
        Dim StartISIN As String = "<AssetID>"
        Dim StartIsinName As String = "<AssetName>"
        Dim StartIsinCrncy As String = "<AssetCrncy>"
        Dim StartFxRate As String = "<FxRate>"
        Dim StartQty As String = "<Qty>"
        Dim StartLastPX As String = "<LastPx>"
        Dim StartLastPxAdj As String = "<LastAdjPx>"
        Dim StartMktCode As String = "<RefMkt>"
        Dim StartMktBeta As String = "<Beta>"
        Dim StartMktAdjExp As String = "<MktExposure>"
        Dim StartHoldID As String = "<HoldingID>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        EncodeString = EncodeString & StartPtfNameTxt & ClientPtf.PtfName & EndTxt & vbTab
        EncodeString = EncodeString & StartCLientCodeTxt & ClientPtf.ClientCode & EndTxt & vbTab
        EncodeString = EncodeString & StartClientRiskTxt & ClientPtf.ClientRiskProfile & EndTxt & vbTab
        EncodeString = EncodeString & StartPtfCrncyTxt & ClientPtf.PtfCrncy & EndTxt & vbTab
        EncodeString = EncodeString & StartCreationTxt & ClientPtf.CreationDate & EndTxt & vbTab
        EncodeString = EncodeString & StartDateTxt & ClientPtf.LastChange & EndTxt & vbTab
        EncodeString = EncodeString & StartInstrumentType & ClientPtf.AssetType & EndTxt & vbTab
        EncodeString = EncodeString & StartISIN & ClientPtf.AssetID & EndTxt & vbTab
        EncodeString = EncodeString & StartIsinName & ClientPtf.AssetName & EndTxt & vbTab
        EncodeString = EncodeString & StartIsinCrncy & ClientPtf.AssetCrncy & EndTxt & vbTab
        EncodeString = EncodeString & StartFxRate & ClientPtf.FxCrossRate & EndTxt & vbTab
        EncodeString = EncodeString & StartQty & ClientPtf.Qty & EndTxt & vbTab
        EncodeString = EncodeString & StartLastPX & ClientPtf.LastPrice & EndTxt & vbTab
        EncodeString = EncodeString & StartLastPxAdj & ClientPtf.LastPriceAdj & EndTxt & vbTab
        EncodeString = EncodeString & StartMktCode & ClientPtf.RefMarket & EndTxt & vbTab
        EncodeString = EncodeString & StartMktBeta & ClientPtf.Beta & EndTxt & vbTab
        EncodeString = EncodeString & StartMktAdjExp & ClientPtf.RefMktAdjExposure & EndTxt & vbTab
        EncodeString = EncodeString & StartHoldID & ClientPtf.HoldingID & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Inverse of EncodePortfolioData. The numeric fields (FX rate, quantity, prices, beta and
    ''' exposure) go through FixDecimalPoint, and the text and date fields are assigned straight
    ''' from the extracted text.
    ''' </summary>
    Function ParseSavedPortfolioData(testo As String) As ClientPortfolio

        Dim Ptf As New ClientPortfolio

        Dim StartPtfNameTxt As String = "<Name>"
        Dim StartCLientCodeTxt As String = "<ClientCode>"
        Dim StartClientRiskTxt As String = "<ClientRiskProfile>"
        Dim StartPtfCrncyTxt As String = "<PtfCrncy>"
        Dim StartCreationTxt As String = "<CreationDate>"
        Dim StartDateTxt As String = "<LastChangeDate>"
        Dim StartInstrumentType As String = "<AssetType>"
        Dim StartISIN As String = "<AssetID>"
        Dim StartIsinName As String = "<AssetName>"
        Dim StartIsinCrncy As String = "<AssetCrncy>"
        Dim StartFxRate As String = "<FxRate>"
        Dim StartQty As String = "<Qty>"
        Dim StartLastPX As String = "<LastPx>"
        Dim StartLastPxAdj As String = "<LastAdjPx>"
        Dim StartMktCode As String = "<RefMkt>"
        Dim StartMktBeta As String = "<Beta>"
        Dim StartMktAdjExp As String = "<MktExposure>"
        Dim StartHoldID As String = "<HoldingID>"
        Dim EndTxt As String = "</>"

        Ptf.PtfName = ExtractString(testo, StartPtfNameTxt, EndTxt)
        Ptf.ClientCode = ExtractString(testo, StartCLientCodeTxt, EndTxt)
        Ptf.ClientRiskProfile = ExtractString(testo, StartClientRiskTxt, EndTxt)
        Ptf.PtfCrncy = ExtractString(testo, StartPtfCrncyTxt, EndTxt)
        Ptf.CreationDate = ExtractString(testo, StartCreationTxt, EndTxt)
        Ptf.LastChange = ExtractString(testo, StartDateTxt, EndTxt)
        Ptf.AssetType = ExtractString(testo, StartInstrumentType, EndTxt)
        Ptf.AssetID = ExtractString(testo, StartISIN, EndTxt)
        Ptf.AssetName = ExtractString(testo, StartIsinName, EndTxt)
        Ptf.AssetCrncy = ExtractString(testo, StartIsinCrncy, EndTxt)
        Ptf.FxCrossRate = FixDecimalPoint(ExtractString(testo, StartFxRate, EndTxt))
        Ptf.Qty = FixDecimalPoint(ExtractString(testo, StartQty, EndTxt))
        Ptf.LastPrice = FixDecimalPoint(ExtractString(testo, StartLastPX, EndTxt))
        Ptf.LastPriceAdj = FixDecimalPoint(ExtractString(testo, StartLastPxAdj, EndTxt))
        Ptf.RefMarket = ExtractString(testo, StartMktCode, EndTxt)
        Ptf.Beta = FixDecimalPoint(ExtractString(testo, StartMktBeta, EndTxt))
        Ptf.RefMktAdjExposure = FixDecimalPoint(ExtractString(testo, StartMktAdjExp, EndTxt))
        Ptf.HoldingID = ExtractString(testo, StartHoldID, EndTxt)

        Return Ptf

    End Function

#End Region

#Region "SAVED ASSET ALLOCATION"

    ''' <summary>
    ''' Writes one position of a saved asset allocation. Each line carries the allocation name and
    ''' creation date together with its own position number, the total number of positions, the
    ''' market data, the weight, sign, leverage and the 12-month expected return and sigma.
    ''' </summary>
    Function EncodeAssetAllocationData(AA_holding As SavedAssetAllocation) As String

        Dim EncodeString As String
        Dim StartNameTxt As String = "<Name>"
        Dim StartCreationTxt As String = "<CreationDate>"
        Dim StartPosNum As String = "<PositionNumber>"
        Dim StartTtlPos As String = "<NumOfPos>"
        Dim StartMktCodeTxt As String = "<MktCode>"
        Dim StartMktNameTxt As String = "<MktName>"
        Dim StartWghValueTxt As String = "<WghValue>"
        Dim StartWghSignTxt As String = "<WghSign>"
        Dim StartLevTxt As String = "<Leverage>"
        Dim Start12mExpRet As String = "<ExpRet12m>"
        Dim Start12mExpVol As String = "<ExpVol12m>"
        Dim StartMktClassTxt As String = "<MktAstClass>"
        Dim StartMktGEoareaTxt As String = "<MktGeoArea>"
        Dim StartMktCrncyTxt As String = "<MktCrncy>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        EncodeString = EncodeString & StartNameTxt & AA_holding.AA_name & EndTxt & vbTab
        EncodeString = EncodeString & StartCreationTxt & AA_holding.AA_date & EndTxt & vbTab
        EncodeString = EncodeString & StartPosNum & AA_holding.PosNum & EndTxt & vbTab
        EncodeString = EncodeString & StartTtlPos & AA_holding.TtlPos & EndTxt & vbTab
        EncodeString = EncodeString & StartMktCodeTxt & AA_holding.MktCode & EndTxt & vbTab
        EncodeString = EncodeString & StartMktNameTxt & AA_holding.MktName & EndTxt & vbTab
        EncodeString = EncodeString & StartWghValueTxt & AA_holding.WghValue & EndTxt & vbTab
        EncodeString = EncodeString & StartWghSignTxt & AA_holding.WghSign & EndTxt & vbTab
        EncodeString = EncodeString & StartLevTxt & AA_holding.Leverage & EndTxt & vbTab
        EncodeString = EncodeString & Start12mExpRet & AA_holding.ExpRet12m & EndTxt & vbTab
        EncodeString = EncodeString & Start12mExpVol & AA_holding.ExpSigma12m & EndTxt & vbTab
        EncodeString = EncodeString & StartMktClassTxt & AA_holding.AssetClass & EndTxt & vbTab
        EncodeString = EncodeString & StartMktGEoareaTxt & AA_holding.GeoArea & EndTxt & vbTab
        EncodeString = EncodeString & StartMktCrncyTxt & AA_holding.Curncy & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Inverse of EncodeAssetAllocationData. An empty line exits at once, so the caller receives
    ''' the function's default value instead of a record with empty fields.
    ''' </summary>
    Function ParseSavedAssetAllocationData(testo As String) As SavedAssetAllocation

        If testo = "" Then Exit Function

        Dim AA_data As New SavedAssetAllocation

        Dim StartNameTxt As String = "<Name>"
        Dim StartCreationTxt As String = "<CreationDate>"
        Dim StartPosNum As String = "<PositionNumber>"
        Dim StartTtlPos As String = "<NumOfPos>"
        Dim StartMktCodeTxt As String = "<MktCode>"
        Dim StartMktNameTxt As String = "<MktName>"
        Dim StartWghValueTxt As String = "<WghValue>"
        Dim StartWghSignTxt As String = "<WghSign>"
        Dim StartLevTxt As String = "<Leverage>"
        Dim Start12mExpRet As String = "<ExpRet12m>"
        Dim Start12mExpVol As String = "<ExpVol12m>"
        Dim StartMktClassTxt As String = "<MktAstClass>"
        Dim StartMktGEoareaTxt As String = "<MktGeoArea>"
        Dim StartMktCrncyTxt As String = "<MktCrncy>"
        Dim EndTxt As String = "</>"

        AA_data.AA_name = ExtractString(testo, StartNameTxt, EndTxt)
        AA_data.AA_date = ExtractString(testo, StartCreationTxt, EndTxt)
        AA_data.PosNum = ExtractString(testo, StartPosNum, EndTxt)
        AA_data.TtlPos = ExtractString(testo, StartTtlPos, EndTxt)
        AA_data.MktCode = ExtractString(testo, StartMktCodeTxt, EndTxt)
        AA_data.MktName = ExtractString(testo, StartMktNameTxt, EndTxt)
        AA_data.WghValue = ExtractString(testo, StartWghValueTxt, EndTxt)
        AA_data.WghSign = ExtractString(testo, StartWghSignTxt, EndTxt)
        AA_data.Leverage = ExtractString(testo, StartLevTxt, EndTxt)
        AA_data.ExpRet12m = ExtractString(testo, Start12mExpRet, EndTxt)
        AA_data.ExpSigma12m = ExtractString(testo, Start12mExpVol, EndTxt)
        AA_data.AssetClass = ExtractString(testo, StartMktClassTxt, EndTxt)
        AA_data.GeoArea = ExtractString(testo, StartMktGEoareaTxt, EndTxt)
        AA_data.Curncy = ExtractString(testo, StartMktCrncyTxt, EndTxt)

        Return AA_data

    End Function

#End Region

#Region "SAVED UNIVERSE"

    ''' <summary>
    ''' Writes one fund of a named universe as universe name, fund ISIN and fund currency; a
    ''' universe is spread over several such lines sharing the same name.
    ''' </summary>
    Function EncodeFundUniverse(fondo As PrefFund) As String

        Dim EncodeString As String
        Dim StartUniverseNameTxt As String = "<UniverseName>"
        Dim StartFundIsinTxt As String = "<FundIsin>"
        Dim StartFundCrncyTxt As String = "<FundCrncy>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        EncodeString = EncodeString & StartUniverseNameTxt & fondo.UniverseName & EndTxt & vbTab
        EncodeString = EncodeString & StartFundIsinTxt & fondo.Isin & EndTxt & vbTab
        EncodeString = EncodeString & StartFundCrncyTxt & fondo.Crncy & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Inverse of EncodeFundUniverse: extracts the three tagged fields into a PrefFund.
    ''' </summary>
    Function ParseSavedUniverse(testo As String) As PrefFund

        Dim RetVo As PrefFund
        Dim StartUniverseNameTxt As String = "<UniverseName>"
        Dim StartFundIsinTxt As String = "<FundIsin>"
        Dim StartFundCrncyTxt As String = "<FundCrncy>"
        Dim EndTxt As String = "</>"

        RetVo.UniverseName = ExtractString(testo, StartUniverseNameTxt, EndTxt)
        RetVo.Isin = ExtractString(testo, StartFundIsinTxt, EndTxt)
        RetVo.Crncy = ExtractString(testo, StartFundCrncyTxt, EndTxt)

        Return RetVo

    End Function

#End Region

#Region "SAVED SETTINGS"

    ''' <summary>
    ''' Packs every user setting into one tagged line: the default folder, a path and file name for
    ''' each database file, the price and macro slots, the encryption key, user details, the row and
    ''' point settings, three weights, a trial flag and an API key. The line must stay on a single
    ''' line of text, because GetSavedUserSettings reads only the first line of settings.stgs.
    ''' </summary>
    Function EncodeUserSettings(Settaggi As UserSettings) As String

        Dim EncodeString As String

        Dim DfltFolderTxt As String = "<DfltFolder>"
        Dim MkdbPathTxt As String = "<MkdbPath>"
        Dim MkdbFileTxt As String = "<MkdbFile>"
        Dim MkrpPathTxt As String = "<MkrpPath>"
        Dim MkrpFileTxt As String = "<MkrpFile>"
        Dim AmrpPathTxt As String = "<AmrpPath>"
        Dim AmrpFileTxt As String = "<AmrpFile>"
        Dim ClrpPathTxt As String = "<ClrpPath>"
        Dim ClrpFileTxt As String = "<ClrpFile>"
        Dim CldbPathTxt As String = "<CldbPath>"
        Dim CldbFileTxt As String = "<CldbFile>"
        Dim EfrvPathTxt As String = "<EfrvPath>"
        Dim EfrvFileTxt As String = "<EfrvFile>"
        Dim RfctPathTxt As String = "<RfctPath>"
        Dim RfctFileTxt As String = "<RfctFile>"
        Dim OptpPathTxt As String = "<OptpPath>"
        Dim OptpFileTxt As String = "<OptpFile>"
        Dim CptfPathTxt As String = "<CptfPath>"
        Dim CptfFileTxt As String = "<CptfFile>"
        Dim EfaaPathTxt As String = "<EfaaPath>"
        Dim EfaaFileTxt As String = "<EfaaFile>"
        Dim FnduPathTxt As String = "<FnduPath>"
        Dim FnduFileTxt As String = "<FnduFile>"
        Dim FndbPathTxt As String = "<FndbPath>"
        Dim FndbFileTxt As String = "<FndbFile>"
        Dim FxdbPathTxt As String = "<FxdbPath>"
        Dim FxdbFileTxt As String = "<FxdbFile>"
        Dim Price1Txt As String = "<P1>"
        Dim Price2Txt As String = "<P2>"
        Dim Price3Txt As String = "<P3>"
        Dim Price4Txt As String = "<P4>"
        Dim Price5Txt As String = "<P5>"
        Dim Price6Txt As String = "<P6>"
        Dim Price7Txt As String = "<P7>"
        Dim Macro1Txt As String = "<M1>"
        Dim Macro2Txt As String = "<M2>"
        Dim Macro3Txt As String = "<M3>"
        Dim Macro4Txt As String = "<M4>"
        Dim Macro5Txt As String = "<M5>"
        Dim EncryptionKeyTxt As String = "<EncryptionKey>"
        Dim UserRoleTxt As String = "<UserRole>"
        Dim NameTxt As String = "<UserName>"
        Dim PhoneTxt As String = "<UserPhone>"
        Dim EmailTxt As String = "<UserEmail>"
        Dim CompanyTxt As String = "<UserCompany>"
        Dim Act1Txt As String = "<Row1>"
        Dim Act2Txt As String = "<Row2>"
        Dim Act3Txt As String = "<Row3>"
        Dim Act4Txt As String = "<Row4>"
        Dim Act5Txt As String = "<Row5>"
        Dim Act6Txt As String = "<Row6>"
        Dim PointSelectedTxt As String = "<PointSelected>"
        Dim PointGenericTxt As String = "<PointGeneric>"
        Dim RTwghTxt As String = "<RTw>"
        Dim RCwghTxt As String = "<RCw>"
        Dim COwghTxt As String = "<COw>"
        Dim FreeTrialTxt As String = "<FTE>"
        Dim APIKEYTxt As String = "<APIKEY>"
        Dim EndTxt As String = "</>"

        EncodeString = ""

        EncodeString = EncodeString & DfltFolderTxt & Settaggi.DfltFolder & EndTxt & vbTab
        EncodeString = EncodeString & MkdbPathTxt & Settaggi.MkdbPath & EndTxt & vbTab
        EncodeString = EncodeString & MkdbFileTxt & Settaggi.MkdbFile & EndTxt & vbTab
        EncodeString = EncodeString & MkrpPathTxt & Settaggi.MkrpPath & EndTxt & vbTab
        EncodeString = EncodeString & MkrpFileTxt & Settaggi.MkrpFile & EndTxt & vbTab
        EncodeString = EncodeString & AmrpPathTxt & Settaggi.AmrpPath & EndTxt & vbTab
        EncodeString = EncodeString & AmrpFileTxt & Settaggi.AmrpFile & EndTxt & vbTab
        EncodeString = EncodeString & ClrpPathTxt & Settaggi.ClrpPath & EndTxt & vbTab
        EncodeString = EncodeString & ClrpFileTxt & Settaggi.ClrpFile & EndTxt & vbTab
        EncodeString = EncodeString & CldbPathTxt & Settaggi.CldbPath & EndTxt & vbTab
        EncodeString = EncodeString & CldbFileTxt & Settaggi.CldbFile & EndTxt & vbTab
        EncodeString = EncodeString & EfrvPathTxt & Settaggi.EfrvPath & EndTxt & vbTab
        EncodeString = EncodeString & EfrvFileTxt & Settaggi.EfrvFile & EndTxt & vbTab
        EncodeString = EncodeString & RfctPathTxt & Settaggi.RfctPath & EndTxt & vbTab
        EncodeString = EncodeString & RfctFileTxt & Settaggi.RfctFile & EndTxt & vbTab
        EncodeString = EncodeString & OptpPathTxt & Settaggi.OptpPath & EndTxt & vbTab
        EncodeString = EncodeString & OptpFileTxt & Settaggi.OptpFile & EndTxt & vbTab
        EncodeString = EncodeString & CptfPathTxt & Settaggi.CptfPath & EndTxt & vbTab
        EncodeString = EncodeString & CptfFileTxt & Settaggi.CptfFile & EndTxt & vbTab
        EncodeString = EncodeString & EfaaPathTxt & Settaggi.EfaaPath & EndTxt & vbTab
        EncodeString = EncodeString & EfaaFileTxt & Settaggi.EfaaFile & EndTxt & vbTab
        EncodeString = EncodeString & FnduPathTxt & Settaggi.FnduPath & EndTxt & vbTab
        EncodeString = EncodeString & FnduFileTxt & Settaggi.FnduFile & EndTxt & vbTab
        EncodeString = EncodeString & FndbPathTxt & Settaggi.FndbPath & EndTxt & vbTab
        EncodeString = EncodeString & FndbFileTxt & Settaggi.FndbFile & EndTxt & vbTab
        EncodeString = EncodeString & FxdbPathTxt & Settaggi.FxdbPath & EndTxt & vbTab
        EncodeString = EncodeString & FxdbFileTxt & Settaggi.FxdbFile & EndTxt & vbTab
        EncodeString = EncodeString & Price1Txt & Settaggi.P1 & EndTxt & vbTab
        EncodeString = EncodeString & Price2Txt & Settaggi.P2 & EndTxt & vbTab
        EncodeString = EncodeString & Price3Txt & Settaggi.P3 & EndTxt & vbTab
        EncodeString = EncodeString & Price4Txt & Settaggi.P4 & EndTxt & vbTab
        EncodeString = EncodeString & Price5Txt & Settaggi.P5 & EndTxt & vbTab
        EncodeString = EncodeString & Price6Txt & Settaggi.P6 & EndTxt & vbTab
        EncodeString = EncodeString & Price7Txt & Settaggi.P7 & EndTxt & vbTab
        EncodeString = EncodeString & Macro1Txt & Settaggi.M1 & EndTxt & vbTab
        EncodeString = EncodeString & Macro2Txt & Settaggi.M2 & EndTxt & vbTab
        EncodeString = EncodeString & Macro3Txt & Settaggi.M3 & EndTxt & vbTab
        EncodeString = EncodeString & Macro4Txt & Settaggi.M4 & EndTxt & vbTab
        EncodeString = EncodeString & Macro5Txt & Settaggi.M5 & EndTxt & vbTab
        ' This key drives EncodeText and DecodeText for customer lines. Changing it without
        ' re-encoding the customer file makes existing lines decode to different text.
        EncodeString = EncodeString & EncryptionKeyTxt & Settaggi.EncryptionKey & EndTxt & vbTab
        EncodeString = EncodeString & UserRoleTxt & Settaggi.UserRole & EndTxt & vbTab
        EncodeString = EncodeString & NameTxt & Settaggi.UserName & EndTxt & vbTab
        EncodeString = EncodeString & PhoneTxt & Settaggi.UserPhone & EndTxt & vbTab
        EncodeString = EncodeString & EmailTxt & Settaggi.UserEmail & EndTxt & vbTab
        EncodeString = EncodeString & CompanyTxt & Settaggi.UserCompany & EndTxt & vbTab
        EncodeString = EncodeString & Act1Txt & Settaggi.Row1 & EndTxt & vbTab
        EncodeString = EncodeString & Act2Txt & Settaggi.Row2 & EndTxt & vbTab
        EncodeString = EncodeString & Act3Txt & Settaggi.Row3 & EndTxt & vbTab
        EncodeString = EncodeString & Act4Txt & Settaggi.Row4 & EndTxt & vbTab
        EncodeString = EncodeString & Act5Txt & Settaggi.Row5 & EndTxt & vbTab
        EncodeString = EncodeString & Act6Txt & Settaggi.Row6 & EndTxt & vbTab
        EncodeString = EncodeString & PointSelectedTxt & Settaggi.PointSelected & EndTxt & vbTab
        EncodeString = EncodeString & PointGenericTxt & Settaggi.PointGeneric & EndTxt & vbTab

        EncodeString = EncodeString & RTwghTxt & Settaggi.RTwgh & EndTxt & vbTab
        EncodeString = EncodeString & RCwghTxt & Settaggi.RCwgh & EndTxt & vbTab
        EncodeString = EncodeString & COwghTxt & Settaggi.COwgh & EndTxt & vbTab
        EncodeString = EncodeString & FreeTrialTxt & Settaggi.FreeTrial & EndTxt & vbTab
        EncodeString = EncodeString & APIKEYTxt & Settaggi.AV_API & EndTxt & vbTab

        Return EncodeString


    End Function

    ''' <summary>
    ''' Inverse of EncodeUserSettings: each field is taken from the one settings line by its tag. No
    ''' defaults are applied, so whatever ExtractString returns for an absent or malformed tag is
    ''' stored as the setting.
    ''' </summary>
    Function ParseUserSettings(Settaggi As String) As UserSettings

        Dim PrefSetttings As UserSettings

        Dim DftlFolderTxt As String = "<DfltFolder>"
        Dim MkdbPathTxt As String = "<MkdbPath>"
        Dim MkdbFileTxt As String = "<MkdbFile>"
        Dim MkrpPathTxt As String = "<MkrpPath>"
        Dim MkrpFileTxt As String = "<MkrpFile>"
        Dim AmrpPathTxt As String = "<AmrpPath>"
        Dim AmrpFileTxt As String = "<AmrpFile>"
        Dim ClrpPathTxt As String = "<ClrpPath>"
        Dim ClrpFileTxt As String = "<ClrpFile>"
        Dim CldbPathTxt As String = "<CldbPath>"
        Dim CldbFileTxt As String = "<CldbFile>"
        Dim EfrvPathTxt As String = "<EfrvPath>"
        Dim EfrvFileTxt As String = "<EfrvFile>"
        Dim RfctPathTxt As String = "<RfctPath>"
        Dim RfctFileTxt As String = "<RfctFile>"
        Dim OptpPathTxt As String = "<OptpPath>"
        Dim OptpFileTxt As String = "<OptpFile>"
        Dim CptfPathTxt As String = "<CptfPath>"
        Dim CptfFileTxt As String = "<CptfFile>"
        Dim EfaaPathTxt As String = "<EfaaPath>"
        Dim EfaaFileTxt As String = "<EfaaFile>"
        Dim FnduPathTxt As String = "<FnduPath>"
        Dim FnduFileTxt As String = "<FnduFile>"
        Dim FndbPathTxt As String = "<FndbPath>"
        Dim FndbFileTxt As String = "<FndbFile>"
        Dim FxdbPathTxt As String = "<FxdbPath>"
        Dim FxdbFileTxt As String = "<FxdbFile>"
        Dim Price1Txt As String = "<P1>"
        Dim Price2Txt As String = "<P2>"
        Dim Price3Txt As String = "<P3>"
        Dim Price4Txt As String = "<P4>"
        Dim Price5Txt As String = "<P5>"
        Dim Price6Txt As String = "<P6>"
        Dim Price7Txt As String = "<P7>"
        Dim Macro1Txt As String = "<M1>"
        Dim Macro2Txt As String = "<M2>"
        Dim Macro3Txt As String = "<M3>"
        Dim Macro4Txt As String = "<M4>"
        Dim Macro5Txt As String = "<M5>"
        Dim EncryptionKeyTxt As String = "<EncryptionKey>"
        Dim UserRoleTxt As String = "<UserRole>"
        Dim NameTxt As String = "<UserName>"
        Dim PhoneTxt As String = "<UserPhone>"
        Dim EmailTxt As String = "<UserEmail>"
        Dim CompanyTxt As String = "<UserCompany>"
        Dim Act1Txt As String = "<Row1>"
        Dim Act2Txt As String = "<Row2>"
        Dim Act3Txt As String = "<Row3>"
        Dim Act4Txt As String = "<Row4>"
        Dim Act5Txt As String = "<Row5>"
        Dim Act6Txt As String = "<Row6>"
        Dim PointSelectedTxt As String = "<PointSelected>"
        Dim PointGenericTxt As String = "<PointGeneric>"
        Dim RTwghTxt As String = "<RTw>"
        Dim RCwghTxt As String = "<RCw>"
        Dim COwghTxt As String = "<COw>"
        Dim FreeTrialTxt As String = "<FTE>"
        Dim APIKEYTxt As String = "<APIKEY>"

        Dim EndTxt As String = "</>"

        PrefSetttings.DfltFolder = ExtractString(Settaggi, DftlFolderTxt, EndTxt)
        PrefSetttings.MkdbPath = ExtractString(Settaggi, MkdbPathTxt, EndTxt)
        PrefSetttings.MkdbFile = ExtractString(Settaggi, MkdbFileTxt, EndTxt)
        PrefSetttings.MkrpPath = ExtractString(Settaggi, MkrpPathTxt, EndTxt)
        PrefSetttings.MkrpFile = ExtractString(Settaggi, MkrpFileTxt, EndTxt)
        PrefSetttings.AmrpPath = ExtractString(Settaggi, AmrpPathTxt, EndTxt)
        PrefSetttings.AmrpFile = ExtractString(Settaggi, AmrpFileTxt, EndTxt)
        PrefSetttings.ClrpPath = ExtractString(Settaggi, ClrpPathTxt, EndTxt)
        PrefSetttings.ClrpFile = ExtractString(Settaggi, ClrpFileTxt, EndTxt)
        PrefSetttings.CldbPath = ExtractString(Settaggi, CldbPathTxt, EndTxt)
        PrefSetttings.CldbFile = ExtractString(Settaggi, CldbFileTxt, EndTxt)
        PrefSetttings.EfrvPath = ExtractString(Settaggi, EfrvPathTxt, EndTxt)
        PrefSetttings.EfrvFile = ExtractString(Settaggi, EfrvFileTxt, EndTxt)
        PrefSetttings.RfctPath = ExtractString(Settaggi, RfctPathTxt, EndTxt)
        PrefSetttings.RfctFile = ExtractString(Settaggi, RfctFileTxt, EndTxt)
        PrefSetttings.OptpPath = ExtractString(Settaggi, OptpPathTxt, EndTxt)
        PrefSetttings.OptpFile = ExtractString(Settaggi, OptpFileTxt, EndTxt)
        PrefSetttings.CptfPath = ExtractString(Settaggi, CptfPathTxt, EndTxt)
        PrefSetttings.CptfFile = ExtractString(Settaggi, CptfFileTxt, EndTxt)
        PrefSetttings.EfaaPath = ExtractString(Settaggi, EfaaPathTxt, EndTxt)
        PrefSetttings.EfaaFile = ExtractString(Settaggi, EfaaFileTxt, EndTxt)
        PrefSetttings.FnduPath = ExtractString(Settaggi, FnduPathTxt, EndTxt)
        PrefSetttings.FnduFile = ExtractString(Settaggi, FnduFileTxt, EndTxt)
        PrefSetttings.FndbPath = ExtractString(Settaggi, FndbPathTxt, EndTxt)
        PrefSetttings.FndbFile = ExtractString(Settaggi, FndbFileTxt, EndTxt)
        PrefSetttings.FxdbPath = ExtractString(Settaggi, FxdbPathTxt, EndTxt)
        PrefSetttings.FxdbFile = ExtractString(Settaggi, FxdbFileTxt, EndTxt)
        PrefSetttings.P1 = ExtractString(Settaggi, Price1Txt, EndTxt)
        PrefSetttings.P2 = ExtractString(Settaggi, Price2Txt, EndTxt)
        PrefSetttings.P3 = ExtractString(Settaggi, Price3Txt, EndTxt)
        PrefSetttings.P4 = ExtractString(Settaggi, Price4Txt, EndTxt)
        PrefSetttings.P5 = ExtractString(Settaggi, Price5Txt, EndTxt)
        PrefSetttings.P6 = ExtractString(Settaggi, Price6Txt, EndTxt)
        PrefSetttings.P7 = ExtractString(Settaggi, Price7Txt, EndTxt)
        PrefSetttings.M1 = ExtractString(Settaggi, Macro1Txt, EndTxt)
        PrefSetttings.M2 = ExtractString(Settaggi, Macro2Txt, EndTxt)
        PrefSetttings.M3 = ExtractString(Settaggi, Macro3Txt, EndTxt)
        PrefSetttings.M4 = ExtractString(Settaggi, Macro4Txt, EndTxt)
        PrefSetttings.M5 = ExtractString(Settaggi, Macro5Txt, EndTxt)
        PrefSetttings.EncryptionKey = ExtractString(Settaggi, EncryptionKeyTxt, EndTxt)
        PrefSetttings.UserRole = ExtractString(Settaggi, UserRoleTxt, EndTxt)
        PrefSetttings.UserName = ExtractString(Settaggi, NameTxt, EndTxt)
        PrefSetttings.UserPhone = ExtractString(Settaggi, PhoneTxt, EndTxt)
        PrefSetttings.UserEmail = ExtractString(Settaggi, EmailTxt, EndTxt)
        PrefSetttings.UserCompany = ExtractString(Settaggi, CompanyTxt, EndTxt)
        PrefSetttings.Row1 = ExtractString(Settaggi, Act1Txt, EndTxt)
        PrefSetttings.Row2 = ExtractString(Settaggi, Act2Txt, EndTxt)
        PrefSetttings.Row3 = ExtractString(Settaggi, Act3Txt, EndTxt)
        PrefSetttings.Row4 = ExtractString(Settaggi, Act4Txt, EndTxt)
        PrefSetttings.Row5 = ExtractString(Settaggi, Act5Txt, EndTxt)
        PrefSetttings.Row6 = ExtractString(Settaggi, Act6Txt, EndTxt)
        PrefSetttings.PointSelected = ExtractString(Settaggi, PointSelectedTxt, EndTxt)
        PrefSetttings.PointGeneric = ExtractString(Settaggi, PointGenericTxt, EndTxt)

        PrefSetttings.RTwgh = ExtractString(Settaggi, RTwghTxt, EndTxt)
        PrefSetttings.RCwgh = ExtractString(Settaggi, RCwghTxt, EndTxt)
        PrefSetttings.COwgh = ExtractString(Settaggi, COwghTxt, EndTxt)
        PrefSetttings.FreeTrial = ExtractString(Settaggi, FreeTrialTxt, EndTxt)
        PrefSetttings.AV_API = ExtractString(Settaggi, APIKEYTxt, EndTxt)

        Return PrefSetttings

    End Function

    ''' <summary>
    ''' Replaces settings.stgs in the folder of the running assembly with a single encoded line and
    ''' then confirms with a message box. The file is emptied first, so the previous settings are
    ''' replaced rather than appended.
    ''' </summary>
    Sub SaveUserSettings(preferenze As UserSettings)

        Dim AppFolder As String
        Dim FileSettings As StreamWriter

        ' Assembly.Location is the full path of the file containing this code, and
        ' GetDirectoryName strips the file name to leave its folder.
        AppFolder = System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)

        If Not FileIO.FileSystem.FileExists(AppFolder & "\settings.stgs") Then
            Dim NewFileStgs As New StreamWriter(AppFolder & "\settings.stgs")
            NewFileStgs.Close()
        Else
            System.IO.File.Delete(AppFolder & "\settings.stgs")
            Dim NewFileStgs As New StreamWriter(AppFolder & "\settings.stgs")
            NewFileStgs.Close()
        End If

        ' A fresh StreamWriter on the path starts at the beginning of the file, and Close flushes
        ' the buffered line to disk before the message box appears.
        FileSettings = New StreamWriter(AppFolder & "\settings.stgs")
        FileSettings.WriteLine(EncodeUserSettings(preferenze))

        FileSettings.Close()
        MsgBox("User settings successfully saved")

    End Sub

    ''' <summary>
    ''' Returns the settings from the first line of settings.stgs beside the executable; almost
    ''' every other function here calls it to build its file paths. When the file is missing it
    ''' shows a critical message and returns a UserSettings with default fields, which makes the
    ''' callers' paths resolve to "\" or similar and their file checks fail.
    ''' </summary>
    Function GetSavedUserSettings() As UserSettings

        Dim AppFolder As String
        Dim PrefSettings As UserSettings
        Dim DatabaseFile As StreamReader

        AppFolder = System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)

        If Not FileIO.FileSystem.FileExists(AppFolder & "\settings.stgs") Then
            MsgBox("Unable to find settings.stgs file", vbCritical)
            Exit Function
        End If

        DatabaseFile = New StreamReader(AppFolder & "\settings.stgs")

        ' Only the first line is read. On an empty file ReadLine returns Nothing, which VB's "="
        ' treats as equal to "", so ExtractString returns "" for every field.
        PrefSettings = ParseUserSettings(DatabaseFile.ReadLine)
        DatabaseFile.Close()

        Return PrefSettings

    End Function

#End Region

#Region "INSTRUMENTS"

    ''' <summary>
    ''' Writes one preferred instrument: reference market code, ISIN, currency, name, type and
    ''' default beta.
    ''' </summary>
    Function EncodePrefInstrument(Strumento As PrefInstr) As String

        Dim EncodeString As String
        Dim RefMktCode As String = "<MktCode>"
        Dim IsinCode As String = "<ISIN>"
        Dim IsinCrncy As String = "<Crncy>"
        Dim IsinName As String = "<Name>"
        Dim IsinType As String = "<Type>"
        Dim InstrBeta As String = "<Beta>"
        Dim EndTxt As String = "</>"

        EncodeString = ""
        EncodeString = EncodeString & RefMktCode & Strumento.RefMktCode & EndTxt & vbTab
        EncodeString = EncodeString & IsinCode & Strumento.InstrIsin & EndTxt & vbTab
        EncodeString = EncodeString & IsinCrncy & Strumento.InstrCrncy & EndTxt & vbTab
        EncodeString = EncodeString & IsinName & Strumento.InstrName & EndTxt & vbTab
        EncodeString = EncodeString & IsinType & Strumento.InstrType & EndTxt & vbTab
        EncodeString = EncodeString & InstrBeta & Strumento.DefaultBeta & EndTxt & vbTab

        Return EncodeString

    End Function

    ''' <summary>
    ''' Inverse of EncodePrefInstrument: each field is extracted by tag and assigned implicitly to
    ''' the PrefInstr field types.
    ''' </summary>
    Function ParsePrefInstr(lista As String) As PrefInstr

        Dim NewInstr As PrefInstr
        Dim RefMktCode As String = "<MktCode>"
        Dim IsinCode As String = "<ISIN>"
        Dim IsinCrncy As String = "<Crncy>"
        Dim IsinName As String = "<Name>"
        Dim IsinType As String = "<Type>"
        Dim InstrBeta As String = "<Beta>"
        Dim EndTxt As String = "</>"


        NewInstr.RefMktCode = ExtractString(lista, RefMktCode, EndTxt)
        NewInstr.InstrIsin = ExtractString(lista, IsinCode, EndTxt)
        NewInstr.InstrCrncy = ExtractString(lista, IsinCrncy, EndTxt)
        NewInstr.InstrName = ExtractString(lista, IsinName, EndTxt)
        NewInstr.InstrType = ExtractString(lista, IsinType, EndTxt)
        NewInstr.DefaultBeta = ExtractString(lista, InstrBeta, EndTxt)

        Return NewInstr

    End Function

    ''' <summary>
    ''' Loads every line of a .pref file from the default folder into an array that grows one slot
    ''' at a time. It returns Nothing when FileName is empty or the file is missing (after a message
    ''' box). A blank line becomes an instrument whose fields are all empty.
    ''' </summary>
    Function GetPrefInstrList(FileName As String) As PrefInstr()

        Dim AppFolder As String
        Dim FullFilePath As String
        Dim PrefInstrument As PrefInstr
        Dim DataString As String
        Dim PrefInstList() As PrefInstr
        Dim FileInstr As StreamReader

        If FileName = "" Then Exit Function

        ' GetRightTxt from Len - 4 returns the last five characters: for "core.pref" (length 9) it
        ' starts at 5 and returns ".pref", so no extension is added. A name shorter than five
        ' characters makes that start position less than 1 and Mid raises.
        If (GetRightTxt(FileName, Len(FileName) - 4) <> ".pref") Then FileName = FileName & ".pref"

        AppFolder = GetSavedUserSettings.DfltFolder

        FullFilePath = AppFolder & "\" & FileName

        'verifica esistenza cartella e file
        If Not FileIO.FileSystem.FileExists(FullFilePath) Then
            MsgBox("unable to find " & FileName, vbCritical, "FILE NOT FOUND")
            Exit Function
        End If

        FileInstr = New StreamReader(FullFilePath)

        While Not FileInstr.EndOfStream
            DataString = FileInstr.ReadLine()
            ' The array starts as Nothing; the first line creates slot 0, and each later line
            ' grows it by one with ReDim Preserve, which copies the existing entries.
            If IsNothing(PrefInstList) Then
                ReDim PrefInstList(0)
                PrefInstList(0) = ParsePrefInstr(DataString)
            Else
                ReDim Preserve PrefInstList(PrefInstList.GetUpperBound(0) + 1)
                PrefInstList(PrefInstList.GetUpperBound(0)) = ParsePrefInstr(DataString)
            End If
        End While

        FileInstr.Close()

        Return PrefInstList

    End Function

    ''' <summary>
    ''' Returns the instruments in a .pref file whose reference market code equals MktCode. An empty
    ''' name or a missing file returns one entry whose name is "invalid .pref file", and no match
    ''' returns one entry with default fields, so callers must test the first entry's name or ISIN.
    ''' </summary>
    Function GetPrefInstr(MktCode As String, FileName As String) As PrefInstr()

        Dim AppFolder As String
        Dim FullFilePath As String
        Dim PrefInstrument As PrefInstr
        Dim DataString As String
        Dim PrefInstList(0) As PrefInstr
        Dim FileInstr As StreamReader

        If FileName = "" Then
            PrefInstList(0).InstrName = "invalid .pref file"
            Return PrefInstList
        End If

        If (GetRightTxt(FileName, Len(FileName) - 4) <> ".pref") Then FileName = FileName & ".pref"

        AppFolder = GetSavedUserSettings.DfltFolder

        FullFilePath = AppFolder & "\" & FileName

        'verifica esistenza cartella e file
        If Not FileIO.FileSystem.FileExists(FullFilePath) Then
            PrefInstList(0).InstrName = "invalid .pref file"
            MsgBox("unable to find " & FileName, vbCritical, "FILE NOT FOUND")
            Return PrefInstList
        End If

        FileInstr = New StreamReader(FullFilePath)

        While Not FileInstr.EndOfStream
            DataString = FileInstr.ReadLine()
            PrefInstrument = ParsePrefInstr(DataString)
            If PrefInstrument.RefMktCode = MktCode Then
                ' Slot 0 is reused while its ISIN is empty, so a matching instrument saved without
                ' an ISIN is overwritten by the next match.
                If PrefInstList(0).InstrIsin = "" Then
                    PrefInstList(0) = PrefInstrument
                Else
                    ReDim Preserve PrefInstList(PrefInstList.GetUpperBound(0) + 1)
                    PrefInstList(PrefInstList.GetUpperBound(0)) = PrefInstrument
                End If
            End If
        End While

        FileInstr.Close()

        Return PrefInstList

    End Function

#End Region

    ''' <summary>
    ''' Reads the market database named in the settings and returns one Market per line, in file
    ''' order, without filtering. It returns Nothing when the file is missing (after a message box)
    ''' or when the file is empty.
    ''' </summary>
    Function GetMarketList() As Market()

        Dim AppFolder As String
        Dim DataString As String
        Dim MarketData As Market
        Dim MarketsList() As Market
        Dim FileRiskCoRef As StreamReader
        Dim PrefSetttings As UserSettings

        ' Controlla esistenza directory e file
        PrefSetttings = GetSavedUserSettings()

        AppFolder = PrefSetttings.MkdbPath
        'verifica esistenza cartella e file
        If Not FileIO.FileSystem.FileExists(AppFolder & "\" & PrefSetttings.MkdbFile) Then
            MsgBox("unable to find " & PrefSetttings.MkdbFile, vbCritical, "FILE NOT FOUND")
            Exit Function
        End If

        ' Apre il file in lettura
        FileRiskCoRef = New StreamReader(AppFolder & "\" & PrefSetttings.MkdbFile)

        While Not FileRiskCoRef.EndOfStream
            DataString = FileRiskCoRef.ReadLine()
            ' An exception from ParseMarketData, for example a rank that is not a number,
            ' propagates out of this loop to the caller.
            MarketData = ParseMarketData(DataString)
            If IsNothing(MarketsList) Then
                ReDim MarketsList(0)
                MarketsList(0) = MarketData
            Else
                ReDim Preserve MarketsList(MarketsList.GetUpperBound(0) + 1)
                MarketsList(MarketsList.GetUpperBound(0)) = MarketData
            End If
        End While

        FileRiskCoRef.Close()

        Return MarketsList

    End Function

#End Region

#Region "QUESTIONNAIRE"

    ''' <summary>
    ''' Produces one line per answer. Each line repeats the questionnaire's unique id, client code,
    ''' surname, date stamp and all scores and profiles, alongside that answer's id, category and
    ''' given answer. A questionnaire with 12 answers becomes 12 lines that share the same UniqueID
    ''' and final profile.
    ''' </summary>
    Function EncodeQuestionnaire(Risposte As QuestionnaireResults) As String()

        Dim Idx As Integer
        Dim strData() As String
        Dim StartUniqueID As String = "<UniqueID>"
        Dim StartClientCode As String = "<ClientCode>"
        Dim StartClientSurname As String = "<ClientSurname>"
        Dim StartDateTxt As String = "<DateStamp>"
        Dim StartQuestID As String = "<QuestionId>"
        Dim StartQuestCtgr As String = "<QuestionCategory>"
        Dim StartGivenAns As String = "<GivenAnswer>"
        Dim Start_RT_score As String = "<RT_score>"
        Dim Start_RT_profile As String = "<RT_profile>"
        Dim Start_RC_score As String = "<RC_score>"
        Dim Start_RC_profile As String = "<RC_profile>"
        Dim Start_CO_score As String = "<CO_score>"
        Dim Start_CO_profile As String = "<CO_profile>"
        Dim StartCRP As String = "<CRP>"
        Dim EndTxt As String = "</>"

        ' The output array has one element per answer; SetOfAnswers must be assigned, because its
        ' upper bound sets the size.
        ReDim strData(Risposte.UserAnswers.SetOfAnswers.GetUpperBound(0))
        For Idx = 0 To Risposte.UserAnswers.SetOfAnswers.GetUpperBound(0)
            strData(Idx) = ""
            strData(Idx) = strData(Idx) & StartUniqueID & Risposte.UniqueID & EndTxt & vbTab
            strData(Idx) = strData(Idx) & StartClientCode & Risposte.UserAnswers.ClientCode & EndTxt & vbTab
            strData(Idx) = strData(Idx) & StartClientSurname & Risposte.UserAnswers.ClientSurname & EndTxt & vbTab
            strData(Idx) = strData(Idx) & StartDateTxt & Risposte.UserAnswers.DateStamp & EndTxt & vbTab
            strData(Idx) = strData(Idx) & StartQuestID & Risposte.UserAnswers.SetOfAnswers(Idx).QuestionId & EndTxt & vbTab
            strData(Idx) = strData(Idx) & StartQuestCtgr & Risposte.UserAnswers.SetOfAnswers(Idx).QuestionCategory & EndTxt & vbTab
            strData(Idx) = strData(Idx) & StartGivenAns & Risposte.UserAnswers.SetOfAnswers(Idx).GivenAnswer & EndTxt & vbTab
            strData(Idx) = strData(Idx) & Start_RT_score & Risposte.RT_score & EndTxt & vbTab
            strData(Idx) = strData(Idx) & Start_RT_profile & Risposte.RT_profile & EndTxt & vbTab
            strData(Idx) = strData(Idx) & Start_RC_score & Risposte.RC_score & EndTxt & vbTab
            strData(Idx) = strData(Idx) & Start_RC_profile & Risposte.RC_profile & EndTxt & vbTab
            strData(Idx) = strData(Idx) & Start_CO_score & Risposte.CO_score & EndTxt & vbTab
            strData(Idx) = strData(Idx) & Start_CO_profile & Risposte.CO_profile & EndTxt & vbTab
            strData(Idx) = strData(Idx) & StartCRP & Risposte.FinalRiskProfile & EndTxt & vbTab
        Next Idx

        Return strData

    End Function

    ''' <summary>
    ''' Rebuilds one questionnaire from its lines: answer Idx comes from line Idx, so the lines must
    ''' be in answer order. The shared fields are overwritten on every pass and end up holding the
    ''' last line's values, which match the others because EncodeQuestionnaire writes the same
    ''' values on every line.
    ''' </summary>
    Function ParseQuestionnaire(Risposte As String()) As QuestionnaireResults

        Dim Idx As Integer
        Dim Results As QuestionnaireResults
        ReDim Results.UserAnswers.SetOfAnswers(Risposte.GetUpperBound(0))
        Dim StartUniqueID As String = "<UniqueID>"
        Dim StartClientCode As String = "<ClientCode>"
        Dim StartClientSurname As String = "<ClientSurname>"
        Dim StartDateTxt As String = "<DateStamp>"
        Dim StartQuestID As String = "<QuestionId>"
        Dim StartQuestCtgr As String = "<QuestionCategory>"
        Dim StartGivenAns As String = "<GivenAnswer>"
        Dim Start_RT_score As String = "<RT_score>"
        Dim Start_RT_profile As String = "<RT_profile>"
        Dim Start_RC_score As String = "<RC_score>"
        Dim Start_RC_profile As String = "<RC_profile>"
        Dim Start_CO_score As String = "<CO_score>"
        Dim Start_CO_profile As String = "<CO_profile>"
        Dim StartCRP As String = "<CRP>"
        Dim EndTxt As String = "</>"

        For Idx = 0 To Risposte.GetUpperBound(0)
            Results.UniqueID = ExtractString(Risposte(Idx), StartUniqueID, EndTxt)
            Results.UserAnswers.ClientCode = ExtractString(Risposte(Idx), StartClientCode, EndTxt)
            Results.UserAnswers.ClientSurname = ExtractString(Risposte(Idx), StartClientSurname, EndTxt)
            Results.UserAnswers.DateStamp = ExtractString(Risposte(Idx), StartDateTxt, EndTxt)
            Results.UserAnswers.SetOfAnswers(Idx).QuestionId = ExtractString(Risposte(Idx), StartQuestID, EndTxt)
            Results.UserAnswers.SetOfAnswers(Idx).QuestionCategory = ExtractString(Risposte(Idx), StartQuestCtgr, EndTxt)
            Results.UserAnswers.SetOfAnswers(Idx).GivenAnswer = ExtractString(Risposte(Idx), StartGivenAns, EndTxt)
            Results.RT_score = ExtractString(Risposte(Idx), Start_RT_score, EndTxt)
            Results.RT_profile = ExtractString(Risposte(Idx), Start_RT_profile, EndTxt)
            Results.RC_score = ExtractString(Risposte(Idx), Start_RC_score, EndTxt)
            Results.RC_profile = ExtractString(Risposte(Idx), Start_RC_profile, EndTxt)
            Results.CO_score = ExtractString(Risposte(Idx), Start_CO_score, EndTxt)
            Results.CO_profile = ExtractString(Risposte(Idx), Start_CO_profile, EndTxt)
            Results.FinalRiskProfile = ExtractString(Risposte(Idx), StartCRP, EndTxt)
        Next Idx

        Return Results

    End Function

    ''' <summary>
    ''' Appends a questionnaire to SavedCrp.rpqs in the default folder. It copies the existing lines
    ''' into SavedCrp.rpqs_temp, adds the new lines, deletes the original and renames the temporary
    ''' file.
    ''' </summary>
    Sub SaveQuestionnaire(QuestResults As QuestionnaireResults)

        ' Sets the file name and path
        ' Creates the file object
        Dim UserSettings As UserSettings
        UserSettings = GetSavedUserSettings()

        Dim QuestionnairesFile As New System.IO.StreamWriter(UserSettings.DfltFolder & "\" & "SavedCrp.rpqs_temp")
        Dim TempFullPath As String = UserSettings.DfltFolder & "\SavedCrp.rpqs"


        ' Despite its name, TempFullPath is the main file. It is created empty when absent so that
        ' the reader opened below always has a file to copy from.
        If Not FileIO.FileSystem.FileExists(TempFullPath) Then
            Dim NewFileRpqs As New System.IO.StreamWriter(TempFullPath)
            NewFileRpqs.Close()
        End If

        Dim intCounter As Integer
        Dim intNumberOfLines As Integer
        Dim strTemp As String
        Dim textReader As System.IO.StreamReader

        textReader = New System.IO.StreamReader(UserSettings.DfltFolder & "\" & "SavedCrp.rpqs")

        ' Every existing line is copied unchanged before the new ones, so earlier questionnaires
        ' keep their order and the new lines end up at the end.
        Do While textReader.EndOfStream <> True
            strTemp = textReader.ReadLine
            'Write Line To Temporary Output File
            QuestionnairesFile.WriteLine(strTemp)
        Loop

        textReader.Close()
        textReader.Dispose()
        Dim StrData() As String = EncodeQuestionnaire(QuestResults)
        Dim Idx As Integer

        For Idx = 0 To StrData.GetUpperBound(0)
            QuestionnairesFile.WriteLine(StrData(Idx))
        Next

        textReader.Close()
        ' The writer must be closed before the delete and rename: Close flushes the buffered lines
        ' and releases the file handle that would otherwise block RenameFile.
        QuestionnairesFile.Close()

        ' Delete Original, Named File
        My.Computer.FileSystem.DeleteFile(UserSettings.DfltFolder & "\" & "SavedCrp.rpqs")
        ' Rename Temp File To Name Of Original File Passed To Procedure
        Dim originalFileName As String = UserSettings.DfltFolder & "\" & "SavedCrp.rpqs_temp"
        Dim newFileName As String = "SavedCrp.rpqs"
        ' RenameFile takes only the new name, not a path, so the file keeps its folder. It fails
        ' when a file with that name already exists, which is why the original is deleted first.
        My.Computer.FileSystem.RenameFile(originalFileName, newFileName)

        MsgBox("Questionnaire succesfully saved", vbOKOnly, "OK")
    End Sub

    ''' <summary>
    ''' Returns the distinct questionnaire ids saved for a client, in the order they first appear in
    ''' the file. It returns Nothing when the file is missing or no line matches the client.
    ''' </summary>
    Function LoadClientSavedQuestionnairesIds(ClientCode As Integer) As String()

        Dim DatabaseFile As System.IO.StreamReader
        Dim DataLine As String
        Dim Result As QuestionnaireResults
        Dim UserSettings As UserSettings
        Dim Path As String
        Dim StrData(0) As String
        Dim FileIsPresent As Boolean
        Dim IdxArr As Integer

        UserSettings = GetSavedUserSettings()
        Path = UserSettings.DfltFolder & "\" & "SavedCrp.rpqs"

        If Not FileIO.FileSystem.FileExists(Path) Then Exit Function

        DatabaseFile = New System.IO.StreamReader(Path)

        While (DatabaseFile.EndOfStream <> True)
            ' Each line is parsed alone as a one-element array, which is enough to read the shared
            ' fields (id and client code) present on every line.
            StrData(0) = DatabaseFile.ReadLine()
            Result = ParseQuestionnaire(StrData)
            If Result.UserAnswers.ClientCode = ClientCode Then
                If IsNothing(LoadClientSavedQuestionnairesIds) Then
                    ReDim LoadClientSavedQuestionnairesIds(0)
                    LoadClientSavedQuestionnairesIds.SetValue(Result.UniqueID, LoadClientSavedQuestionnairesIds.GetUpperBound(0))
                Else
                    FileIsPresent = False
                    ' A linear search skips ids already collected: a 12-answer questionnaire
                    ' contributes 12 lines with the same id, and only the first adds an entry.
                    For IdxArr = 0 To LoadClientSavedQuestionnairesIds.GetUpperBound(0)
                        If CStr(LoadClientSavedQuestionnairesIds.GetValue(IdxArr)) = Result.UniqueID Then
                            FileIsPresent = True
                            Exit For
                        End If
                    Next
                    If FileIsPresent = False Then
                        ReDim Preserve LoadClientSavedQuestionnairesIds(LoadClientSavedQuestionnairesIds.GetUpperBound(0) + 1)
                        LoadClientSavedQuestionnairesIds.SetValue(Result.UniqueID, LoadClientSavedQuestionnairesIds.GetUpperBound(0))
                    End If
                End If
            End If
        End While

        DatabaseFile.Close()

    End Function

    ''' <summary>
    ''' Gathers every line carrying the requested UniqueID, in file order, and then parses them
    ''' together so that each answer lands in its slot in SetOfAnswers.
    ''' </summary>
    Function GetSavedQuestionnaireByID(UniqueID As String) As QuestionnaireResults

        Dim DatabaseFile As System.IO.StreamReader
        Dim Result As QuestionnaireResults
        Dim UserSettings As UserSettings
        Dim Path As String
        Dim StrData(0) As String
        Dim StrQuestData() As String

        UserSettings = GetSavedUserSettings()
        Path = UserSettings.DfltFolder & "\" & "SavedCrp.rpqs"

        If Not FileIO.FileSystem.FileExists(Path) Then Exit Function

        DatabaseFile = New System.IO.StreamReader(Path)

        While (DatabaseFile.EndOfStream <> True)
            StrData(0) = DatabaseFile.ReadLine()
            Result = ParseQuestionnaire(StrData)
            If Result.UniqueID = UniqueID Then
                If IsNothing(StrQuestData) Then
                    ReDim StrQuestData(0)
                    StrQuestData(StrQuestData.GetUpperBound(0)) = StrData(0)
                Else
                    ReDim Preserve StrQuestData(StrQuestData.GetUpperBound(0) + 1)
                    StrQuestData(StrQuestData.GetUpperBound(0)) = StrData(0)
                End If
            End If
        End While

        DatabaseFile.Close()

        ' ParseQuestionnaire reads the bounds of StrQuestData, so this step expects at least one
        ' line with the requested id.
        GetSavedQuestionnaireByID = ParseQuestionnaire(StrQuestData)

    End Function

#End Region

#Region "BENCHMARKS"

    ''' <summary>
    ''' Encodes one line per benchmark row. The date stamp is today's date in year-month-day order,
    ''' rebuilt for each row, not a date taken from the row.
    ''' </summary>
    Function EncodeBenchmarkDefinition(FundBenchmark As BenchMarksList()) As String()
        Dim Idx As Integer
        Dim EncodeData() As String
        Dim StartAssetID As String = "<AssetID>"
        Dim StartAssetName As String = "<AssetName>"
        Dim StartDate As String = "<DateStamp>"
        Dim StartCrncy As String = "<AssetCrncy>"
        Dim StartNumOfBenchs As String = "<NumOfBenchs>"
        Dim StartCurrBench As String = "<CurrBenchNum>"
        Dim StartCurrWgh As String = "<CurrBenchWgh>"
        Dim StartCurrBenchCode As String = "<CurrBenchCode>"
        Dim EndTxt As String = "</>"
        Dim StrData As String

        ReDim EncodeData(FundBenchmark.GetUpperBound(0))

        For Idx = 0 To EncodeData.GetUpperBound(0)
            EncodeData(Idx) = ""
            EncodeData(Idx) = EncodeData(Idx) & StartAssetID & FundBenchmark(Idx).AssetID & EndTxt & vbTab
            EncodeData(Idx) = EncodeData(Idx) & StartAssetName & FundBenchmark(Idx).AssetName & EndTxt & vbTab
            ' Month and day get a leading zero below 10: month 3 and day 7 give "-03-07-" after
            ' the year, and day 15 gives "-15" with no trailing dash. ParseBenchmarkDefinition
            ' reads fixed positions, so the trailing dash is ignored.
            StrData = Now.Year.ToString & "-"
            If Not Len(Now.Month.ToString) >= 2 Then
                StrData = StrData & "0" & Now.Month.ToString & "-"
            Else
                StrData = StrData & Now.Month.ToString & "-"
            End If
            If Not Len(Now.Day.ToString) >= 2 Then
                StrData = StrData & "0" & Now.Day.ToString & "-"
            Else
                StrData = StrData & Now.Day.ToString
            End If
            EncodeData(Idx) = EncodeData(Idx) & StartDate & StrData & EndTxt & vbTab
            EncodeData(Idx) = EncodeData(Idx) & StartCrncy & FundBenchmark(Idx).AssetCrncy & EndTxt & vbTab
            EncodeData(Idx) = EncodeData(Idx) & StartNumOfBenchs & FundBenchmark(Idx).NumOfBenchs & EndTxt & vbTab
            EncodeData(Idx) = EncodeData(Idx) & StartCurrBench & FundBenchmark(Idx).CurrBenchNum & EndTxt & vbTab
            EncodeData(Idx) = EncodeData(Idx) & StartCurrWgh & FundBenchmark(Idx).CurrBenchWgh & EndTxt & vbTab
            EncodeData(Idx) = EncodeData(Idx) & StartCurrBenchCode & FundBenchmark(Idx).CurrBenchCode & EndTxt & vbTab
        Next

        Return EncodeData

    End Function

    ''' <summary>
    ''' Inverse of EncodeBenchmarkDefinition. The date is rebuilt with DateSerial from characters
    ''' 1-4, 6-7 and 9-10, so the stored stamp must keep the padded year-month-day layout; the Mid
    ''' substrings are converted implicitly to numbers.
    ''' </summary>
    Function ParseBenchmarkDefinition(FundBenchmarkRow As String) As BenchMarksList

        Dim RefDateTxt As String
        Dim DbRow As BenchMarksList
        Dim StartAssetID As String = "<AssetID>"
        Dim StartAssetName As String = "<AssetName>"
        Dim StartDate As String = "<DateStamp>"
        Dim StartCrncy As String = "<AssetCrncy>"
        Dim StartNumOfBenchs As String = "<NumOfBenchs>"
        Dim StartCurrBench As String = "<CurrBenchNum>"
        Dim StartCurrWgh As String = "<CurrBenchWgh>"
        Dim StartCurrBenchCode As String = "<CurrBenchCode>"
        Dim EndTxt As String = "</>"

        DbRow.AssetID = ExtractString(FundBenchmarkRow, StartAssetID, EndTxt)
        DbRow.AssetCrncy = ExtractString(FundBenchmarkRow, StartCrncy, EndTxt)
        DbRow.AssetName = ExtractString(FundBenchmarkRow, StartAssetName, EndTxt)
        DbRow.CurrBenchCode = ExtractString(FundBenchmarkRow, StartCurrBenchCode, EndTxt)
        DbRow.CurrBenchNum = ExtractString(FundBenchmarkRow, StartCurrBench, EndTxt)
        DbRow.CurrBenchWgh = ExtractString(FundBenchmarkRow, StartCurrWgh, EndTxt)
        DbRow.NumOfBenchs = ExtractString(FundBenchmarkRow, StartNumOfBenchs, EndTxt)
        RefDateTxt = ExtractString(FundBenchmarkRow, StartDate, EndTxt)
        DbRow.RefDate = DateSerial(Mid(RefDateTxt, 1, 4), Mid(RefDateTxt, 6, 2), Mid(RefDateTxt, 9, 2))

        Return DbRow

    End Function

    ''' <summary>
    ''' Returns the benchmark rows saved for one ISIN and currency, sorted by date from oldest to
    ''' newest, or, with LatestOnly, only the rows from the most recent date. A missing database
    ''' file returns one row whose name is "no data found".
    ''' </summary>
    Function GetSavedBenchmarkFund(Isin As String, Crncy As String, LatestOnly As Boolean) As BenchMarksList()

        Dim Db As UserSettings
        Dim DbpathFile As String
        Dim DataString As String
        Dim DatabaseFile As StreamReader
        Dim BenchDefinition As BenchMarksList
        Dim Idx As Integer
        Dim BenchmarkData() As BenchMarksList
        Dim IdxIn As Integer
        Dim TempBench As BenchMarksList
        Dim LastRefDate As Date

        Db = GetSavedUserSettings()
        DbpathFile = Db.FndbPath & "\" & Db.FndbFile

        If Not FileIO.FileSystem.FileExists(DbpathFile) Then
            ReDim BenchmarkData(0)
            BenchmarkData(0).AssetName = "no data found"
            Return BenchmarkData
        End If

        DatabaseFile = New StreamReader(DbpathFile)
        ReDim BenchmarkData(0)

        ' LastRefDate starts from a fixed floor and only rises, so matching rows dated before that
        ' floor never become the latest.
        LastRefDate = DateSerial(2000, 1, 1)

        While Not DatabaseFile.EndOfStream = True

            DataString = DatabaseFile.ReadLine()
            BenchDefinition = ParseBenchmarkDefinition(DataString)

            ' A row qualifies only when both ISIN and currency match exactly; the same ISIN saved
            ' in another currency is ignored.
            If BenchDefinition.AssetID = Isin And BenchDefinition.AssetCrncy = Crncy Then
                ' Slot 0 is filled first while its name is empty, then the array grows. When
                ' nothing matches, the result keeps one blank row with a default date.
                If BenchmarkData(BenchmarkData.GetUpperBound(0)).AssetName = "" Then
                    BenchmarkData(BenchmarkData.GetUpperBound(0)) = BenchDefinition
                Else
                    ReDim Preserve BenchmarkData(BenchmarkData.GetUpperBound(0) + 1)
                    BenchmarkData(BenchmarkData.GetUpperBound(0)) = BenchDefinition
                End If
                ' Tracks the latest date among matching rows while reading, so the LatestOnly
                ' filter below needs no second scan.
                If LastRefDate < BenchmarkData(BenchmarkData.GetUpperBound(0)).RefDate Then LastRefDate = BenchmarkData(BenchmarkData.GetUpperBound(0)).RefDate
            End If

        End While

        ' Exchange sort into ascending date order: each later row older than the one at Idx is
        ' swapped field by field, and TempBench is reloaded so the next comparison uses the new
        ' occupant. Dates [3, 1, 2] become [1, 3, 2] after the first pass and [1, 2, 3] after the
        ' second.
        For Idx = 0 To BenchmarkData.GetUpperBound(0)
            TempBench = BenchmarkData(Idx)
            For IdxIn = Idx + 1 To BenchmarkData.GetUpperBound(0)
                If TempBench.RefDate > BenchmarkData(IdxIn).RefDate Then
                    BenchmarkData(Idx).RefDate = BenchmarkData(IdxIn).RefDate
                    BenchmarkData(Idx).AssetCrncy = BenchmarkData(IdxIn).AssetCrncy
                    BenchmarkData(Idx).AssetID = BenchmarkData(IdxIn).AssetID
                    BenchmarkData(Idx).AssetName = BenchmarkData(IdxIn).AssetName
                    BenchmarkData(Idx).CurrBenchCode = BenchmarkData(IdxIn).CurrBenchCode
                    BenchmarkData(Idx).CurrBenchNum = BenchmarkData(IdxIn).CurrBenchNum
                    BenchmarkData(Idx).CurrBenchWgh = BenchmarkData(IdxIn).CurrBenchWgh
                    BenchmarkData(Idx).NumOfBenchs = BenchmarkData(IdxIn).NumOfBenchs
                    BenchmarkData(Idx).CurrBenchNum = BenchmarkData(IdxIn).CurrBenchNum
                    BenchmarkData(IdxIn).RefDate = TempBench.RefDate
                    BenchmarkData(IdxIn).AssetCrncy = TempBench.AssetCrncy
                    BenchmarkData(IdxIn).AssetID = TempBench.AssetID
                    BenchmarkData(IdxIn).AssetName = TempBench.AssetName
                    BenchmarkData(IdxIn).CurrBenchCode = TempBench.CurrBenchCode
                    BenchmarkData(IdxIn).CurrBenchNum = TempBench.CurrBenchNum
                    BenchmarkData(IdxIn).CurrBenchWgh = TempBench.CurrBenchWgh
                    BenchmarkData(IdxIn).NumOfBenchs = TempBench.NumOfBenchs
                    BenchmarkData(IdxIn).CurrBenchNum = TempBench.CurrBenchNum
                    TempBench = BenchmarkData(Idx)
                End If
            Next
        Next

        DatabaseFile.Close()

        Dim FinalData(0) As BenchMarksList

        ' Every row whose date equals the latest date is returned, so three rows saved on the same
        ' day all come back. When no row matched, the single blank row fails the date test and a
        ' one-element blank array is returned.
        If LatestOnly Then
            For Idx = 0 To BenchmarkData.GetUpperBound(0)
                If BenchmarkData(Idx).RefDate = LastRefDate Then
                    If FinalData(FinalData.GetUpperBound(0)).AssetName = "" Then
                        FinalData(FinalData.GetUpperBound(0)) = BenchmarkData(Idx)
                    Else
                        ReDim Preserve FinalData(FinalData.GetUpperBound(0) + 1)
                        FinalData(FinalData.GetUpperBound(0)) = BenchmarkData(Idx)
                    End If
                End If
            Next

            Return FinalData

        End If

        Return BenchmarkData

    End Function

#End Region

#Region "FX RATES"

    ''' <summary>
    ''' Encodes one line per FX rate with both currency codes, the rate and today's date in the same
    ''' padded year-month-day form used for benchmarks; the array has exactly FxRate.Length
    ''' elements.
    ''' </summary>
    Function EncodeFxRates(FxRate() As FxRates) As String()

        Dim Idx As Integer
        Dim StartFx1 As String = "<Fx1>"
        Dim StartFx2 As String = "<Fx2>"
        Dim StartDate As String = "<DateStamp>"
        Dim StartRate As String = "<FxRate>"
        Dim EndTxt As String = "</>"
        Dim EncodeData(FxRate.Length - 1) As String
        Dim strData As String

        For Idx = 0 To FxRate.Length - 1

            EncodeData(Idx) = ""
            EncodeData(Idx) = EncodeData(Idx) & StartFx1 & FxRate(Idx).Fx1 & EndTxt & vbTab
            EncodeData(Idx) = EncodeData(Idx) & StartFx2 & FxRate(Idx).Fx2 & EndTxt & vbTab

            strData = Now.Year.ToString & "-"
            If Not Len(Now.Month.ToString) >= 2 Then
                strData = strData & "0" & Now.Month.ToString & "-"
            Else
                strData = strData & Now.Month.ToString & "-"
            End If
            If Not Len(Now.Day.ToString) >= 2 Then
                strData = strData & "0" & Now.Day.ToString & "-"
            Else
                strData = strData & Now.Day.ToString
            End If

            EncodeData(Idx) = EncodeData(Idx) & StartDate & strData & EndTxt & vbTab
            EncodeData(Idx) = EncodeData(Idx) & StartRate & FxRate(Idx).FxRate & EndTxt & vbTab
        Next

        Return EncodeData

    End Function

    ''' <summary>
    ''' Inverse of EncodeFxRates. The date is rebuilt from fixed character positions, and the rate
    ''' text is converted implicitly to the FxRate field's type.
    ''' </summary>
    Function ParseEncodedFxRates(StoredFxRow As String) As FxRates

        Dim FxData As New FxRates
        Dim StartFx1 As String = "<Fx1>"
        Dim StartFx2 As String = "<Fx2>"
        Dim StartDate As String = "<DateStamp>"
        Dim StartRate As String = "<FxRate>"
        Dim EndTxt As String = "</>"
        Dim strDate As String

        FxData.Fx1 = ExtractString(StoredFxRow, StartFx1, EndTxt)
        FxData.Fx2 = ExtractString(StoredFxRow, StartFx2, EndTxt)
        FxData.FxRate = ExtractString(StoredFxRow, StartRate, EndTxt)
        strDate = ExtractString(StoredFxRow, StartDate, EndTxt)
        FxData.FxDate = DateSerial(Mid(strDate, 1, 4), Mid(strDate, 6, 2), Mid(strDate, 9, 2))

        Return FxData

    End Function

    ''' <summary>
    ''' Reads every FX line from FXdatabase.fxdb in the default folder, sorts the lines by date
    ''' ascending, and returns either all of them or only those from the latest date. The path uses
    ''' that fixed file name; the FxdbFile setting appears only in the error message.
    ''' </summary>
    Function GetSavedFxList(LatestOnly As Boolean) As FxRates()

        Dim Db As UserSettings
        Dim DbpathFile As String
        Dim FxDatabaseFile As StreamReader
        Dim DataString As String
        Dim FxRec As FxRates
        Dim FxRows(0) As FxRates
        Dim idx As Integer
        Dim IdxIn As Integer
        Dim FxTemp As FxRates
        Dim LastRefDate As Date

        Db = GetSavedUserSettings()

        DbpathFile = Db.DfltFolder & "\FXdatabase.fxdb"

        ' A missing file shows a message and returns Nothing, unlike the empty-file case, which
        ' returns a one-element array with a default row.
        If Not FileIO.FileSystem.FileExists(DbpathFile) Then
            MsgBox("Impossibile trovare il file " & Db.FxdbFile, vbCritical, "FILE NON TROVATO")
            Exit Function
        End If

        FxDatabaseFile = New StreamReader(DbpathFile)
        LastRefDate = DateSerial(2000, 1, 1)

        While Not FxDatabaseFile.EndOfStream = True

            DataString = FxDatabaseFile.ReadLine()
            FxRec = ParseEncodedFxRates(DataString)

            ' An unassigned Fx1 is Nothing, which "=" treats as equal to "", so the first parsed
            ' row fills slot 0 and every later row grows the array.
            If FxRows(0).Fx1 = "" Then
                ReDim FxRows(0)
                FxRows(0) = FxRec
            Else
                ReDim Preserve FxRows(FxRows.GetUpperBound(0) + 1)
                FxRows(FxRows.GetUpperBound(0)) = FxRec
            End If

            ' The running maximum of FxDate gives the date used for the LatestOnly result.
            If LastRefDate < FxRows(FxRows.GetUpperBound(0)).FxDate Then LastRefDate = FxRows(FxRows.GetUpperBound(0)).FxDate
        End While

        ' Same exchange sort as GetSavedBenchmarkFund: each pass moves the oldest remaining row to
        ' position idx, so rows end in ascending date order.
        For idx = 0 To FxRows.Length - 1
            FxTemp = FxRows(idx)
            For IdxIn = idx + 1 To FxRows.Length - 1
                If FxTemp.FxDate > FxRows(IdxIn).FxDate Then
                    FxRows(idx).Fx1 = FxRows(IdxIn).Fx1
                    FxRows(idx).Fx2 = FxRows(IdxIn).Fx2
                    FxRows(idx).FxDate = FxRows(IdxIn).FxDate
                    FxRows(idx).FxRate = FxRows(IdxIn).FxRate
                    FxRows(IdxIn).Fx1 = FxTemp.Fx1
                    FxRows(IdxIn).Fx2 = FxTemp.Fx2
                    FxRows(IdxIn).FxDate = FxTemp.FxDate
                    FxRows(IdxIn).FxRate = FxTemp.FxRate
                    FxTemp = FxRows(idx)
                End If
            Next
        Next

        Dim LastFxData(0) As FxRates

        For idx = 0 To FxRows.Length - 1
            If FxRows(idx).FxDate = LastRefDate Then
                ' IsNothing on Fx1 marks the unused initial slot; after it is filled, each further
                ' row from the latest date adds one element.
                If IsNothing(LastFxData(LastFxData.GetUpperBound(0)).Fx1) Then
                    LastFxData(LastFxData.GetUpperBound(0)) = FxRows(idx)
                Else
                    ReDim Preserve LastFxData(LastFxData.GetUpperBound(0) + 1)
                    LastFxData(LastFxData.GetUpperBound(0)) = FxRows(idx)
                End If
            End If
        Next

        ' The reader stays open until here, and both branches close it before returning the chosen
        ' array.
        If LatestOnly = True Then
            FxDatabaseFile.Close()
            GetSavedFxList = LastFxData
        Else
            FxDatabaseFile.Close()
            GetSavedFxList = FxRows
        End If

    End Function

    ''' <summary>
    ''' Appends the given FX rates to FXdatabase.fxdb using the same copy, append, delete and rename
    ''' sequence as SaveQuestionnaire, without a confirmation message.
    ''' </summary>
    Sub SaveFxRates(CambiControEUR() As FxRates)

        ' Sets the file name and path
        ' Creates the file object
        Dim UserSettings As UserSettings
        UserSettings = GetSavedUserSettings()

        Dim FxFile As New System.IO.StreamWriter(UserSettings.DfltFolder & "\FXdatabase.fxdb_temp")
        Dim TempFullPath As String = UserSettings.DfltFolder & "\FXdatabase.fxdb"

        ' TempFullPath is the main database file; creating it empty when absent lets the reader
        ' below open it on the first save.
        If Not FileIO.FileSystem.FileExists(TempFullPath) Then
            Dim NewFileFxDb As New System.IO.StreamWriter(TempFullPath)
            NewFileFxDb.Close()
        End If

        Dim intCounter As Integer
        Dim intNumberOfLines As Integer
        Dim strTemp As String
        Dim textReader As System.IO.StreamReader

        textReader = New System.IO.StreamReader(UserSettings.DfltFolder & "\FXdatabase.fxdb")

        ' Existing lines are copied first, so older rates stay ahead of the rows appended by this
        ' call.
        Do While textReader.EndOfStream <> True
            strTemp = textReader.ReadLine
            ' Write Line To Temporary Output File
            FxFile.WriteLine(strTemp)
        Loop

        textReader.Close()
        textReader.Dispose()
        ' The new lines take today's date stamp from EncodeFxRates, so rates saved on the same day
        ' share one date and all come back from GetSavedFxList with LatestOnly.
        Dim StrData() As String = EncodeFxRates(CambiControEUR)
        Dim Idx As Integer

        For Idx = 0 To StrData.GetUpperBound(0)
            FxFile.WriteLine(StrData(Idx))
        Next

        textReader.Close()
        ' Closing the writer flushes the temporary file and releases it, which the rename below
        ' requires.
        FxFile.Close()

        ' Delete Original, Named File
        My.Computer.FileSystem.DeleteFile(UserSettings.DfltFolder & "\FXdatabase.fxdb")
        ' Rename Temp File To Name Of Original File Passed To Procedure
        Dim originalFileName As String = UserSettings.DfltFolder & "\FXdatabase.fxdb_temp"
        Dim newFileName As String = "FXdatabase.fxdb"
        ' The original is deleted first because RenameFile fails when the target name already
        ' exists; the new name carries no path, so the file stays in the default folder.
        My.Computer.FileSystem.RenameFile(originalFileName, newFileName)

    End Sub

#End Region

End Module
