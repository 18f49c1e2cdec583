''' <summary>
''' Shared helpers that turn number strings into culture-correct text, round and sum small series,
''' look up market data in files named by the saved user settings, map market names to groups, do
''' dense matrix algebra, and sort report rows by amount. Each market lookup calls
''' GetSavedUserSettings, builds a file path from it, parses the file line by line and closes it, so
''' every call rereads the file and nothing is kept between calls. The matrix routines build on each
''' other: mInv asks mDet for the determinant and for every cofactor, and gets each minor from mDel,
''' which calls mDelRow and then mDelCol; mDet swaps rows through mPermRow. GetRefMktGroup and
''' GetListOfSubMkts share one numbering of groups from 1 to 13.
''' </summary>
Module PublicFunctions

    ' Formatta un numero come Percentuale
    Public Function FormatPct(ByVal number As String) As String
        Dim sDecimal As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

        ' The current culture's separator is the decimal point, and the other of "." and "," is
        ' treated as a typing variant. When the culture uses some third character, sAnotherDecimal
        ' stays "," and commas are converted to that character.
        Dim sAnotherDecimal = ","
        If sDecimal = "," Then sAnotherDecimal = "."
        If sDecimal = "." Then sAnotherDecimal = ","

        ' Every occurrence of the foreign separator becomes the local one and the percent sign is
        ' dropped, so CDbl sees a plain number. Text that still is not numeric makes CDbl throw.
        ' With a "." culture, "2,5%" becomes "2.5".
        number = Replace(number, sAnotherDecimal, sDecimal)
        number = Replace(number, "%", "")
        ' The input is in percent units, so it is divided by 100 before FormatPercent, which
        ' multiplies back for display: "2.5" gives 0.025, shown as 2.5 in the culture's percent
        ' format.
        FormatPct = FormatPercent(CDbl(number) / 100)
    End Function

    ' Formatta un numero come percentuale di BPS
    Public Function FormatRho(ByVal number As String) As String
        Dim sDecimal As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

        Dim sAnotherDecimal = ","
        If sDecimal = "," Then sAnotherDecimal = "."
        If sDecimal = "." Then sAnotherDecimal = ","

        ' The string is normalised as in FormatPct: the foreign separator becomes the local one
        ' and "%" is removed.
        number = Replace(number, sAnotherDecimal, sDecimal)
        number = Replace(number, "%", "")
        ' Unlike FormatPct, the value is not divided by 100. It is printed with seven decimals in
        ' the culture's number format, so "0,0025%" in a "." culture comes out as 0.0025000.
        FormatRho = FormatNumber(CDbl(number), 7)
    End Function

    ''' <summary>
    ''' Returns the string with the culture's decimal separator and does not parse it. When both
    ''' separators occur, the foreign one is taken as a grouping mark and deleted; otherwise it is
    ''' swapped for the local one. With "." as the local separator, "1,234.5" gives "1234.5" and
    ''' "3,5" gives "3.5".
    ''' </summary>
    Public Function FixDecimalPoint(ByVal number As String) As String
        Dim sDecimal As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

        Dim sAnotherDecimal = ","
        If sDecimal = "," Then sAnotherDecimal = "."
        If sDecimal = "." Then sAnotherDecimal = ","

        ' Both tests must hold for the deletion. Once the foreign separator has been removed, the
        ' replacement on the next line finds nothing left to change.
        If InStr(number, sAnotherDecimal) > 0 And InStr(number, sDecimal) > 0 Then number = Replace(number, sAnotherDecimal, "")
        number = Replace(number, sAnotherDecimal, sDecimal)
        FixDecimalPoint = number
    End Function

    ''' <summary>
    ''' Keeps the digits and both separator characters in their original order and drops everything
    ''' else, such as letters, spaces and "%". "EUR 1.234,5" gives "1.234,5". An empty or Nothing
    ''' input gives "" because Len then returns 0.
    ''' </summary>
    Public Function CleanNonNumeric(ByVal txt As String) As String
        Dim sTmp As String = ""
        ' Mid is 1-based, so the index runs from 1 to Len(txt).
        For iIdx = 1 To Len(txt)
            If IsNumeric(Mid(txt, iIdx, 1)) Or Mid(txt, iIdx, 1) = "." Or Mid(txt, iIdx, 1) = "," Then sTmp = sTmp & Mid(txt, iIdx, 1)

        Next
        CleanNonNumeric = sTmp
    End Function

    'Restituisce il numero di linee del textfile
    Public Function NumOfLines(ByVal testo As System.IO.StreamReader) As Integer
        ' Counts lines by reading each one, which leaves the reader at end of stream; a caller
        ' that then wants the content must reopen the file or reposition the stream. The reader is
        ' not closed here, and an empty file gives 0.
        Dim i As Integer = 0
        While Not testo.EndOfStream
            testo.ReadLine()
            i = i + 1
        End While
        NumOfLines = i
    End Function

    'Restituisce True se la form è già aperta
    Public Function isFormOpened(ByVal Frm As System.Windows.Forms.Form) As Boolean
        ' Forms are matched on their Name property only, so any open form with the same Name
        ' counts, including Frm itself if it is already shown. The count is reduced to a Boolean
        ' at the end.
        Dim Formnumbr As Integer
        Dim M As FormCollection
        Dim Frm2 As System.Windows.Forms.Form
        M = New FormCollection
        M = System.Windows.Forms.Application.OpenForms
        Formnumbr = 0
        For Each Frm2 In M
            If Frm2.Name = Frm.Name Then
                Formnumbr = Formnumbr + 1
            End If
        Next
        isFormOpened = IIf(Formnumbr > 0, True, False)
    End Function

    'Sommatoria
    Public Function Sommatoria(numero As Double) As Double
        ' Adds numero, numero - 1, and so on for as long as the counter is at least 1. So 4 gives
        ' 10, 3.5 gives 3.5 + 2.5 + 1.5 = 7.5, and anything below 1 gives 0.
        Dim SmtOfNumbers As Double = 0
        For i = numero To 1 Step -1
            SmtOfNumbers = SmtOfNumbers + i
        Next
        Sommatoria = SmtOfNumbers
    End Function

    'Arrotondamento all'intero superiore 
    Public Function RoundUp(ByVal numero As Double) As Single
        ' Int rounds toward negative infinity, so adding 1 to a non-integer gives the ceiling for
        ' negative values too: 2.3 gives 3 and -2.3 gives -2, while integers pass through
        ' unchanged. The result is a Single, so large or finely detailed values lose digits on
        ' return.
        Dim Intresult As Single
        Intresult = numero
        If Int(numero) = numero Then Intresult = numero
        If Int(numero) <> numero Then Intresult = Int(numero) + 1
        RoundUp = Intresult
    End Function

    'Arrotondamento all'intero inferiore 
    Public Function RoundDown(ByVal numero As Double) As Single
        ' Int on its own is the floor: 2.7 gives 2 and -2.3 gives -3, while integers pass through.
        Dim Intresult As Single
        Intresult = numero
        If Int(numero) = numero Then Intresult = numero
        If Int(numero) <> numero Then Intresult = Int(numero)
        RoundDown = Intresult
    End Function

    ''' <summary>
    ''' Floors number to a multiple of NumOfTens * 10. With 1234 and NumOfTens 5 the step is 50,
    ''' 1234 / 50 = 24.68, Int gives 24, and the result is 1200. A negative input moves further
    ''' down: -1234 gives -1250. Math.Round receives a value Int has already made whole, and the
    ''' result is returned as Object.
    ''' </summary>
    Public Function RoundToNtens(ByVal number As Double, ByVal NumOfTens As Integer) As Object
        RoundToNtens = Math.Round(Int(number / (NumOfTens * 10)), 0) * NumOfTens * 10
    End Function

    ''' <summary>
    ''' Returns the AssetClass of the first market database record whose Des equals MktName. The
    ''' path is rebuilt from the saved settings on each call and the file is scanned from the top,
    ''' so every lookup reopens and reparses it. With no match the result is "na"; when the file is
    ''' missing, a message box is shown and Nothing is returned, because the function value is never
    ''' set on that branch.
    ''' </summary>
    Public Function GetMktClass(ByVal MktName As String) As String

        Dim UserData As UserSettings
        Dim dbPath As String
        Dim MktData As Market
        ' The "na" set here is what comes back when the scan reaches the end of the file without a
        ' match.
        Dim MktClass As String = "na"

        'Ricupera i dati salvati dall'utente
        UserData = GetSavedUserSettings()

        'Verifica l'esistenza del database di riferimento e ricupera la classe dell'array
        dbPath = UserData.MkdbPath & "\" & UserData.MkdbFile
        If Not FileIO.FileSystem.FileExists(dbPath) Then
            MsgBox("Unable to find a valid market database file", MsgBoxStyle.Critical, "Fatal error")
        Else
            Dim dbCorr As IO.StreamReader
            ' The reader is closed on both normal exits: the early return on a match and the end
            ' of the file.
            dbCorr = New IO.StreamReader(dbPath)
            While Not dbCorr.EndOfStream
                ' ParseMarketData turns each line into a Market record, and the test against
                ' MktName is plain string equality on Des.
                MktData = ParseMarketData(dbCorr.ReadLine)
                If MktData.Des = MktName Then
                    MktClass = MktData.AssetClass
                    ' Because the function returns on the first match, a later line with the same
                    ' Des is never used.
                    GetMktClass = MktClass
                    dbCorr.Close()
                    Exit Function
                End If
            End While
            dbCorr.Close()
            GetMktClass = MktClass
        End If

    End Function

    ''' <summary>
    ''' Uses the same scan as GetMktClass but returns the Area field of the first record whose Des
    ''' matches. It gives "na" when nothing matches, and Nothing after the missing-file message.
    ''' </summary>
    Public Function GetMktArea(ByVal MktName As String) As String

        Dim UserData As UserSettings
        Dim dbPath As String
        Dim MktData As Market
        Dim MktClass As String = "na"

        'Ricupera i dati salvati dall'utente
        UserData = GetSavedUserSettings()

        'Verifica l'esistenza del database di riferimento e ricupera la classe dell'array
        dbPath = UserData.MkdbPath & "\" & UserData.MkdbFile
        If Not FileIO.FileSystem.FileExists(dbPath) Then
            MsgBox("Unable to find a valid market database file", MsgBoxStyle.Critical, "Fatal error")
        Else
            Dim dbCorr As IO.StreamReader
            dbCorr = New IO.StreamReader(dbPath)
            While Not dbCorr.EndOfStream
                MktData = ParseMarketData(dbCorr.ReadLine)
                If MktData.Des = MktName Then
                    MktClass = MktData.Area
                    GetMktArea = MktClass
                    dbCorr.Close()
                    Exit Function
                End If
            End While
            dbCorr.Close()
            GetMktArea = MktClass
        End If

    End Function

    ''' <summary>
    ''' Uses the same scan as GetMktClass but returns the Crncy field of the first record whose Des
    ''' matches, or "na" when none does.
    ''' </summary>
    Public Function GetMktCrncy(ByVal MktName As String) As String

        Dim UserData As UserSettings
        Dim dbPath As String
        Dim MktData As Market
        Dim MktClass As String = "na"

        'Ricupera i dati salvati dall'utente
        UserData = GetSavedUserSettings()

        'Verifica l'esistenza del database di riferimento e ricupera la classe dell'array
        dbPath = UserData.MkdbPath & "\" & UserData.MkdbFile
        If Not FileIO.FileSystem.FileExists(dbPath) Then
            MsgBox("Unable to find a valid market database file", MsgBoxStyle.Critical, "Fatal error")
        Else
            Dim dbCorr As IO.StreamReader
            dbCorr = New IO.StreamReader(dbPath)
            While Not dbCorr.EndOfStream
                MktData = ParseMarketData(dbCorr.ReadLine)
                If MktData.Des = MktName Then
                    MktClass = MktData.Crncy
                    GetMktCrncy = MktClass
                    dbCorr.Close()
                    Exit Function
                End If
            End While
            dbCorr.Close()
            GetMktCrncy = MktClass
        End If

    End Function

    ''' <summary>
    ''' Uses the same scan as GetMktClass but returns the MktCode field of the first record whose
    ''' Des matches. GetMktName performs the reverse lookup.
    ''' </summary>
    Public Function GetMktCode(ByVal MktName As String) As String

        Dim UserData As UserSettings
        Dim dbPath As String
        Dim MktData As Market
        Dim MktClass As String = "na"

        'Ricupera i dati salvati dall'utente
        UserData = GetSavedUserSettings()

        'Verifica l'esistenza del database di riferimento e ricupera la classe dell'array
        dbPath = UserData.MkdbPath & "\" & UserData.MkdbFile
        If Not FileIO.FileSystem.FileExists(dbPath) Then
            MsgBox("Unable to find a valid market database file", MsgBoxStyle.Critical, "Fatal error")
        Else
            Dim dbCorr As IO.StreamReader
            dbCorr = New IO.StreamReader(dbPath)
            While Not dbCorr.EndOfStream
                MktData = ParseMarketData(dbCorr.ReadLine)
                If MktData.Des = MktName Then
                    MktClass = MktData.MktCode
                    GetMktCode = MktClass
                    dbCorr.Close()
                    Exit Function
                End If
            End While
            dbCorr.Close()
            GetMktCode = MktClass
        End If

    End Function

    ''' <summary>
    ''' Reverse lookup: it matches on MktCode and returns Des. If two records share a code, the one
    ''' earlier in the file decides. It gives "na" when nothing matches, and Nothing when the file
    ''' is missing.
    ''' </summary>
    Public Function GetMktName(ByVal MktCode As String) As String

        Dim UserData As UserSettings
        Dim dbPath As String
        Dim MktData As Market
        Dim MktClass As String = "na"

        'Ricupera i dati salvati dall'utente
        UserData = GetSavedUserSettings()

        'Verifica l'esistenza del database di riferimento e ricupera la classe dell'array
        dbPath = UserData.MkdbPath & "\" & UserData.MkdbFile
        If Not FileIO.FileSystem.FileExists(dbPath) Then
            MsgBox("Unable to find a valid market database file", MsgBoxStyle.Critical, "Fatal error")
        Else
            Dim dbCorr As IO.StreamReader
            dbCorr = New IO.StreamReader(dbPath)
            While Not dbCorr.EndOfStream
                MktData = ParseMarketData(dbCorr.ReadLine)
                If MktData.MktCode = MktCode Then
                    MktClass = MktData.Des
                    GetMktName = MktClass
                    dbCorr.Close()
                    Exit Function
                End If
            End While
            dbCorr.Close()
            GetMktName = MktClass
        End If

    End Function

    ''' <summary>
    ''' Uses the same scan as GetMktClass but returns the Duration field as text, or "na" when
    ''' nothing matches.
    ''' </summary>
    Public Function GetMktDuration(ByVal MktName As String) As String

        Dim UserData As UserSettings
        Dim dbPath As String
        Dim MktData As Market
        Dim MktClass As String = "na"

        'Ricupera i dati salvati dall'utente
        UserData = GetSavedUserSettings()

        'Verifica l'esistenza del database di riferimento e ricupera la classe dell'array
        dbPath = UserData.MkdbPath & "\" & UserData.MkdbFile
        If Not FileIO.FileSystem.FileExists(dbPath) Then
            MsgBox("Unable to find a valid market database file", MsgBoxStyle.Critical, "Fatal error")
        Else
            Dim dbCorr As IO.StreamReader
            dbCorr = New IO.StreamReader(dbPath)
            While Not dbCorr.EndOfStream
                MktData = ParseMarketData(dbCorr.ReadLine)
                If MktData.Des = MktName Then
                    MktClass = MktData.Duration
                    GetMktDuration = MktClass
                    dbCorr.Close()
                    Exit Function
                End If
            End While
            dbCorr.Close()
            GetMktDuration = MktClass
        End If

    End Function

    ''' <summary>
    ''' Uses the same scan as GetMktClass but returns the MktType field of the first record whose
    ''' Des matches, or "na" when none does.
    ''' </summary>
    Public Function GetMktType(ByVal MktName As String) As String

        Dim UserData As UserSettings
        Dim dbPath As String
        Dim MktData As Market
        Dim MktClass As String = "na"

        'Ricupera i dati salvati dall'utente
        UserData = GetSavedUserSettings()

        'Verifica l'esistenza del database di riferimento e ricupera la classe dell'array
        dbPath = UserData.MkdbPath & "\" & UserData.MkdbFile
        If Not FileIO.FileSystem.FileExists(dbPath) Then
            MsgBox("Unable to find a valid market database file", MsgBoxStyle.Critical, "Fatal error")
        Else
            Dim dbCorr As IO.StreamReader
            dbCorr = New IO.StreamReader(dbPath)
            While Not dbCorr.EndOfStream
                MktData = ParseMarketData(dbCorr.ReadLine)
                If MktData.Des = MktName Then
                    MktClass = MktData.MktType
                    GetMktType = MktClass
                    dbCorr.Close()
                    Exit Function
                End If
            End While
            dbCorr.Close()
            GetMktType = MktClass
        End If

    End Function

    ''' <summary>
    ''' Builds the expected return and volatility record for MktName in two steps. First it reads
    ''' the EFRV file named in the settings. Then, unless SetOfReturns is "NSF", it overwrites only
    ''' ExpRet9m with a value from one of four alternative return files in DfltFolder; every other
    ''' field keeps its EFRV value. If no line matches, or the EFRV file is missing (which also
    ''' shows a message box), the structure comes back with default values: Nothing strings and zero
    ''' numbers.
    ''' </summary>
    Public Function GetMktExpRetVol(ByVal MktName As String, ByVal SetOfReturns As String) As SavedRetsAndVols

        Dim UserData As UserSettings
        Dim dbPath As String
        Dim ExpRetVol As SavedRetsAndVols
        Dim tmpExpRetVol As SavedRetsAndVols

        'Ricupera i dati salvati dall'utente
        UserData = GetSavedUserSettings()

        'Verifica l'esistenza del database di riferimento e ricupera la classe dell'array
        dbPath = UserData.EfrvPath & "\" & UserData.EfrvFile
        If Not FileIO.FileSystem.FileExists(dbPath) Then
            MsgBox("Unable to find a valid market database file", MsgBoxStyle.Critical, "Fatal error")
        Else
            Dim dbCorr As IO.StreamReader
            dbCorr = New IO.StreamReader(dbPath)
            While Not dbCorr.EndOfStream
                tmpExpRetVol = ParseSavedRetsAndVols(dbCorr.ReadLine)
                ' Unlike the Market lookups, this loop reads the whole file and keeps the last
                ' line whose Des matches, so a later duplicate overrides an earlier one.
                If tmpExpRetVol.Des = MktName Then ExpRetVol = tmpExpRetVol
            End While

            dbCorr.Close()

            'E' stato scelto un set di returns alternativo a quello messo a disposizione dal database EFRV
            If SetOfReturns <> "NSF" Then

                'Definisce delle variabili
                Dim SavedReturns() As SavedReturns
                ' SavedReturns starts with one empty slot, which the loading loops below fill
                ' before they grow the array.
                ReDim SavedReturns(0)
                Dim sTmp As String
                Dim dbPath1 As String

                'Questa procedura serve a riconoscere quali set di rendimenti alternativi visualizzare
                Select Case SetOfReturns

                    ' Only these four keys load a file. Any other SetOfReturns apart from "NSF"
                    ' matches no case and leaves the EFRV values as they are.
                    Case "LT"

                        'Trova il percorso dei dati
                        dbPath1 = UserData.DfltFolder & "\" & "LT_RETS.efrt"

                        ' When the file is missing, a message is shown and Exit Select skips the
                        ' rest of this case, so ExpRet9m keeps its EFRV value.
                        If Not FileIO.FileSystem.FileExists(dbPath1) Then MessageBox.Show("Errore", "File LT_RETS.efrt non trovato", MessageBoxButtons.OK) : Exit Select
                        Dim tmpdbCorr1 As IO.StreamReader
                        tmpdbCorr1 = New IO.StreamReader(dbPath1)
                        While Not tmpdbCorr1.EndOfStream
                            sTmp = tmpdbCorr1.ReadLine
                            ' The top slot is reused while its Code compares equal to "". In VB
                            ' that includes the Nothing of a fresh slot, so the first parsed line
                            ' fills slot 0 instead of leaving an empty element. A parsed line
                            ' whose Code is empty is likewise overwritten by the next one. Every
                            ' other line grows the array by one with ReDim Preserve, which copies
                            ' the array each time.
                            If SavedReturns(UBound(SavedReturns)).Code = "" Then
                                SavedReturns(UBound(SavedReturns)) = ParseSavedReturns(sTmp)
                            Else
                                ReDim Preserve SavedReturns(UBound(SavedReturns) + 1)
                                SavedReturns(UBound(SavedReturns)) = ParseSavedReturns(sTmp)
                            End If
                        End While
                        tmpdbCorr1.Close()

                        ' The first loaded record whose Code equals the Code taken from the EFRV
                        ' file supplies ExpRet9m, and the search stops there.
                        For i = 0 To UBound(SavedReturns)
                            If SavedReturns(i).Code = ExpRetVol.Code Then
                                ExpRetVol.ExpRet9m = SavedReturns(i).ExpRet9m
                                Exit For
                            End If
                        Next

                    ' Runs the same load-and-match steps as the "LT" case, reading
                    ' LT_RETS_ADJ.efrt.
                    Case "LTadj"

                        'Trova il percorso dei dati  
                        dbPath1 = UserData.DfltFolder & "\" & "LT_RETS_ADJ.efrt"
                        If Not FileIO.FileSystem.FileExists(dbPath1) Then MessageBox.Show("Errore", "File LT_RETS_ADJ.efrt non trovato", MessageBoxButtons.OK) : Exit Select
                        Dim tmpdbCorr2 As IO.StreamReader
                        tmpdbCorr2 = New IO.StreamReader(dbPath1)
                        While Not tmpdbCorr2.EndOfStream
                            sTmp = tmpdbCorr2.ReadLine
                            If SavedReturns(UBound(SavedReturns)).Code = "" Then
                                SavedReturns(UBound(SavedReturns)) = ParseSavedReturns(sTmp)
                            Else
                                ReDim Preserve SavedReturns(UBound(SavedReturns) + 1)
                                SavedReturns(UBound(SavedReturns)) = ParseSavedReturns(sTmp)
                            End If
                        End While
                        tmpdbCorr2.Close()

                        For i = 0 To UBound(SavedReturns)
                            If SavedReturns(i).Code = ExpRetVol.Code Then
                                ExpRetVol.ExpRet9m = SavedReturns(i).ExpRet9m
                                Exit For
                            End If
                        Next

                    ' Runs the same load-and-match steps, reading QLYS_RETS.efrt.
                    Case "QLYS"

                        'Trova il percorso dei dati 
                        dbPath1 = UserData.DfltFolder & "\" & "QLYS_RETS.efrt"
                        If Not FileIO.FileSystem.FileExists(dbPath1) Then MessageBox.Show("Errore", "File QLYS_RETS.efrt non trovato", MessageBoxButtons.OK) : Exit Select
                        Dim tmpdbCorr3 As IO.StreamReader
                        tmpdbCorr3 = New IO.StreamReader(dbPath1)
                        While Not tmpdbCorr3.EndOfStream
                            sTmp = tmpdbCorr3.ReadLine
                            If SavedReturns(UBound(SavedReturns)).Code = "" Then
                                SavedReturns(UBound(SavedReturns)) = ParseSavedReturns(sTmp)
                            Else
                                ReDim Preserve SavedReturns(UBound(SavedReturns) + 1)
                                SavedReturns(UBound(SavedReturns)) = ParseSavedReturns(sTmp)
                            End If
                        End While
                        tmpdbCorr3.Close()

                        For i = 0 To UBound(SavedReturns)
                            If SavedReturns(i).Code = ExpRetVol.Code Then
                                ExpRetVol.ExpRet9m = SavedReturns(i).ExpRet9m
                                Exit For
                            End If
                        Next

                    ' Runs the same load-and-match steps, reading QLYS_RETS_ADJ.efrt.
                    Case "QLYSadj"

                        'Trova il percorso dei dati 
                        dbPath1 = UserData.DfltFolder & "\" & "QLYS_RETS_ADJ.efrt"
                        If Not FileIO.FileSystem.FileExists(dbPath1) Then MessageBox.Show("Errore", "File QLYS_RETS_ADJ.efrt non trovato", MessageBoxButtons.OK) : Exit Select
                        Dim tmpdbCorr4 As IO.StreamReader
                        tmpdbCorr4 = New IO.StreamReader(dbPath1)
                        While Not tmpdbCorr4.EndOfStream
                            sTmp = tmpdbCorr4.ReadLine
                            If SavedReturns(UBound(SavedReturns)).Code = "" Then
                                SavedReturns(UBound(SavedReturns)) = ParseSavedReturns(sTmp)
                            Else
                                ReDim Preserve SavedReturns(UBound(SavedReturns) + 1)
                                SavedReturns(UBound(SavedReturns)) = ParseSavedReturns(sTmp)
                            End If
                        End While
                        tmpdbCorr4.Close()

                        For i = 0 To UBound(SavedReturns)
                            If SavedReturns(i).Code = ExpRetVol.Code Then
                                ExpRetVol.ExpRet9m = SavedReturns(i).ExpRet9m
                                Exit For
                            End If
                        Next

                End Select

            End If
        End If

        GetMktExpRetVol = ExpRetVol

    End Function

    ''' <summary>
    ''' Maps an exact market name to a group number from 1 to 13, the numbering GetListOfSubMkts
    ''' expects, or to 0 for any name not in the table. Every If is evaluated with no early exit, so
    ''' if a name appeared twice the later line would decide. A match needs every character to
    ''' agree, including the spellings already in the table.
    ''' </summary>
    Public Function GetRefMktGroup(ByVal MktName As String) As Integer

        GetRefMktGroup = 0

        'Equity
        If MktName = "Equity EU - Large cap" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Mid cap" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Austria" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Belgium" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Denmark" Then GetRefMktGroup = 1
        If MktName = "Equity EU - France" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Germany" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Italy" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Netherland" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Norway" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Spain" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Sweden" Then GetRefMktGroup = 1
        If MktName = "Equity EU - Swizerland" Then GetRefMktGroup = 1
        If MktName = "Equity EU - UK" Then GetRefMktGroup = 1

        If MktName = "Equity EUR - Automobiles & Parts" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Banks" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Basic Resources" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Chemicals" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Construction and Materials" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Financial Services" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Food and Bev" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Health Care" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Industrial Goods and Serv" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Insurance" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Media" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Oil and Gas" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Pers. And Houshold Goods" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Retail" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Technology" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Telecom" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Travel and Leisure" Then GetRefMktGroup = 1
        If MktName = "Equity EUR - Utilities" Then GetRefMktGroup = 1

        ' Group 2 also covers Canada alongside the USA names.
        If MktName = "Equity - Canada" Then GetRefMktGroup = 2
        If MktName = "Equity USA - Large cap" Then GetRefMktGroup = 2
        If MktName = "Equity USA - Mid cap" Then GetRefMktGroup = 2
        If MktName = "Equity USA - Small cap" Then GetRefMktGroup = 2
        If MktName = "Equity USA - Consumer" Then GetRefMktGroup = 2
        If MktName = "Equity USA - Financial Services" Then GetRefMktGroup = 2
        If MktName = "Equity USA - Health/Biotechnology" Then GetRefMktGroup = 2
        If MktName = "Equity USA - Industrials" Then GetRefMktGroup = 2
        If MktName = "Equity USA - Technology" Then GetRefMktGroup = 2
        If MktName = "Equity USA - Utilities" Then GetRefMktGroup = 2

        'Real Estate
        If MktName = "Real Estate - Global" Then GetRefMktGroup = 3
        If MktName = "Real Estate - EuroZone" Then GetRefMktGroup = 3
        If MktName = "Real Estate - USA" Then GetRefMktGroup = 3
        If MktName = "Real Estate - Asia" Then GetRefMktGroup = 3
        If MktName = "Real Estate - UK" Then GetRefMktGroup = 3

        'Commodities
        If MktName = "Commodities - All" Then GetRefMktGroup = 4
        If MktName = "Commodities - Energy" Then GetRefMktGroup = 4
        If MktName = "Commodities - All ex Energy" Then GetRefMktGroup = 4
        If MktName = "Commodities - Precious Metals" Then GetRefMktGroup = 4
        If MktName = "Commodities - Industrial Metals" Then GetRefMktGroup = 4
        If MktName = "Commodities - Agriculture" Then GetRefMktGroup = 4
        If MktName = "Commodities - Livestock" Then GetRefMktGroup = 4

        'Euro Bonds
        If MktName = "Bond EUR - Global" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - Corporates" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - High Yield" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - Convertibles" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - Gov. 1-5" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - Gov 1-3" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - Gov 3-5" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - Gov. 5-10" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - Gov 5-7" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - Gov 7-10" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - Gov >10" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - Inflation Linked" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate AAA 1-3" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate AAA 3-5" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate AAA 5-7" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate AAA 7-10" Then GetRefMktGroup = 5

        If MktName = "Bond EUR - corporate AA 1-3" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate AA 3-5" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate AA 5-7" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate AA 7-10" Then GetRefMktGroup = 5

        If MktName = "Bond EUR - corporate A 1-3" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate A 3-5" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate A 5-7" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate A 7-10" Then GetRefMktGroup = 5

        If MktName = "Bond EUR - corporate BBB 1-3" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate BBB 3-5" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate BBB 5-7" Then GetRefMktGroup = 5
        If MktName = "Bond EUR - corporate BBB 7-10" Then GetRefMktGroup = 5

        'USD bonds
        If MktName = "Bond USD - Gov. 1-3" Then GetRefMktGroup = 6
        If MktName = "Bond USD - Gov. 3-7" Then GetRefMktGroup = 6
        If MktName = "Bond USD - Gov. 7-10" Then GetRefMktGroup = 6
        If MktName = "Bond USD - Inflation Linked" Then GetRefMktGroup = 6
        If MktName = "Bond USD - Corporates" Then GetRefMktGroup = 6
        If MktName = "Bond USD - High Yield" Then GetRefMktGroup = 6
        If MktName = "Bond USD - Convertibles" Then GetRefMktGroup = 6

        'GBP bonds
        If MktName = "Bond GBP - Corp 1-3" Then GetRefMktGroup = 7
        If MktName = "Bond GBP - Corp 3-5" Then GetRefMktGroup = 7
        If MktName = "Bond GBP - Corp 5-7" Then GetRefMktGroup = 7
        If MktName = "Bond GBP - Corp 7-10" Then GetRefMktGroup = 7

        'Equity Asia
        If MktName = "Equity Asia Pacific ex Japan" Then GetRefMktGroup = 8

        If MktName = "Equity Asia - Japan" Then GetRefMktGroup = 8
        If MktName = "Equity Asia - Australia" Then GetRefMktGroup = 8
        If MktName = "Equity Asia - Hong Kong" Then GetRefMktGroup = 8
        If MktName = "Equity Asia - Singapore" Then GetRefMktGroup = 8

        'Equity Emerging Mkts
        If MktName = "Equity Em. Mkts - Global" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - Eastern Europe" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - Middle East" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - Brazil" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - China" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - India" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - Korea" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - Latin America" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - Russia" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - South Africa" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - Taiwan" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - Thailand" Then GetRefMktGroup = 9
        If MktName = "Equity Em. Mkts - Turkey" Then GetRefMktGroup = 9

        'Equity Global
        If MktName = "Equity Global - Cons. Discret." Then GetRefMktGroup = 10
        If MktName = "Equity Global - Consumer Staples" Then GetRefMktGroup = 10
        If MktName = "Equity Global - Energy" Then GetRefMktGroup = 10
        If MktName = "Equity Global - Financial" Then GetRefMktGroup = 10
        If MktName = "Equity Global - Helathcare" Then GetRefMktGroup = 10
        If MktName = "Equity Global - Industrial Goods" Then GetRefMktGroup = 10
        If MktName = "Equity Global - Infrastructure" Then GetRefMktGroup = 10
        If MktName = "Equity Global - Technology" Then GetRefMktGroup = 10
        If MktName = "Equity Global - Telecom" Then GetRefMktGroup = 10
        If MktName = "Equity Global - Utilities" Then GetRefMktGroup = 10
        If MktName = "Equity Global World Index" Then GetRefMktGroup = 10

        'Equity Themes
        If MktName = "Equity Theme - Ageing Population" Then GetRefMktGroup = 11
        If MktName = "Equity Theme - AI, Robotics" Then GetRefMktGroup = 11
        If MktName = "Equity Theme - Clean Energy" Then GetRefMktGroup = 11
        If MktName = "Equity Theme - Digital Security" Then GetRefMktGroup = 11
        If MktName = "Equity Theme - Healthcare Innovation" Then GetRefMktGroup = 11
        If MktName = "Equity Theme - Smart Mobility" Then GetRefMktGroup = 11
        If MktName = "Equity Theme - Water" Then GetRefMktGroup = 11

        'Other Bonds
        If MktName = "Bond - Emerging Markets" Then GetRefMktGroup = 12

        'Private Equity
        If MktName = "Private Equity" Then GetRefMktGroup = 13

    End Function

    ''' <summary>
    ''' Returns the names offered for a group number as a zero-based array sized exactly for that
    ''' case. Each list is a selection, not the full set that GetRefMktGroup maps to the group:
    ''' "Equity USA - Mid cap" is in group 2 there but does not appear here. Groups 12 and 13 also
    ''' list names that GetRefMktGroup puts in groups 3, 4, 5 and 6. Any other number yields a
    ''' one-element array holding Nothing.
    ''' </summary>
    Public Function GetListOfSubMkts(ByVal GroupNumber As Integer) As String()

        Dim TmpArray() As String
        ReDim TmpArray(0)
        Select Case GroupNumber

            Case 1

                ' ReDim without Preserve replaces the placeholder array; the new upper bound of 11
                ' gives twelve names.
                ReDim TmpArray(11)
                TmpArray(0) = "Equity EU - Large cap"
                TmpArray(1) = "Equity EUR - Banks"
                TmpArray(2) = "Equity EUR - Basic Resources"
                TmpArray(3) = "Equity EUR - Food and Bev"
                TmpArray(4) = "Equity EUR - Health Care"
                TmpArray(5) = "Equity EUR - Industrial Goods and Serv"
                TmpArray(6) = "Equity EUR - Insurance"
                TmpArray(7) = "Equity EUR - Retail"
                TmpArray(8) = "Equity EUR - Technology"
                TmpArray(9) = "Equity EUR - Telecom"
                TmpArray(10) = "Equity EUR - Travel and Leisure"
                TmpArray(11) = "Equity EUR - Utilities"

            Case 2

                ReDim TmpArray(8)
                TmpArray(0) = "Equity - Canada"
                TmpArray(1) = "Equity USA - Large cap"
                TmpArray(2) = "Equity USA - Small cap"
                TmpArray(3) = "Equity USA - Consumer"
                TmpArray(4) = "Equity USA - Financial Services"
                TmpArray(5) = "Equity USA - Health/Biotechnology"
                TmpArray(6) = "Equity USA - Industrials"
                TmpArray(7) = "Equity USA - Technology"
                TmpArray(8) = "Equity USA - Utilities"

            Case 3

                ReDim TmpArray(4)
                TmpArray(0) = "Real Estate - Global"
                TmpArray(1) = "Real Estate - EuroZone"
                TmpArray(2) = "Real Estate - USA"
                TmpArray(3) = "Real Estate - Asia"
                TmpArray(4) = "Real Estate - UK"

            Case 4

                ReDim TmpArray(6)
                TmpArray(0) = "Commodities - All"
                TmpArray(1) = "Commodities - Energy"
                TmpArray(2) = "Commodities - All ex Energy"
                TmpArray(3) = "Commodities - Precious Metals"
                TmpArray(4) = "Commodities - Industrial Metals"
                TmpArray(5) = "Commodities - Agriculture"
                TmpArray(6) = "Commodities - Livestock"

            Case 5

                ReDim TmpArray(12)
                TmpArray(0) = "Bond EUR - High Yield"
                TmpArray(1) = "Bond EUR - Gov. 1-5"
                TmpArray(2) = "Bond EUR - Gov. 5-10"
                TmpArray(3) = "Bond EUR - Gov 7-10"
                TmpArray(4) = "Bond EUR - corporate AAA 1-3"
                TmpArray(5) = "Bond EUR - corporate AAA 5-7"
                TmpArray(6) = "Bond EUR - corporate AA 1-3"
                TmpArray(7) = "Bond EUR - corporate AA 5-7"
                TmpArray(8) = "Bond EUR - corporate A 1-3"
                TmpArray(9) = "Bond EUR - corporate A 5-7"
                TmpArray(10) = "Bond EUR - corporate BBB 1-3"
                TmpArray(11) = "Bond EUR - corporate BBB 5-7"
                TmpArray(12) = "Bond EUR - Inflation Linked"

            Case 6

                ReDim TmpArray(4)
                TmpArray(0) = "Bond USD - Gov. 1-3"
                TmpArray(1) = "Bond USD - Gov. 7-10"
                TmpArray(2) = "Bond USD - Corporates"
                TmpArray(3) = "Bond USD - High Yield"
                TmpArray(4) = "Bond USD - Inflation Linked"

            Case 7

                ReDim TmpArray(3)
                TmpArray(0) = "Bond GBP - Corp 1-3"
                TmpArray(1) = "Bond GBP - Corp 3-5"
                TmpArray(2) = "Bond GBP - Corp 5-7"
                TmpArray(3) = "Bond GBP - Corp 7-10"

            Case 8

                ReDim TmpArray(4)
                TmpArray(0) = "Equity Asia Pacific ex Japan"
                TmpArray(1) = "Equity Asia - Japan"
                TmpArray(2) = "Equity Asia - Australia"
                TmpArray(3) = "Equity Asia - Hong Kong"
                TmpArray(4) = "Equity Asia - Singapore"

            Case 9

                ReDim TmpArray(11)
                TmpArray(0) = "Equity Em. Mkts - Global"
                TmpArray(1) = "Equity Em. Mkts - Eastern Europe"
                TmpArray(2) = "Equity Em. Mkts - Middle East"
                TmpArray(3) = "Equity Em. Mkts - Brazil"
                TmpArray(4) = "Equity Em. Mkts - China"
                TmpArray(5) = "Equity Em. Mkts - India"
                TmpArray(6) = "Equity Em. Mkts - Korea"
                TmpArray(7) = "Equity Em. Mkts - Russia"
                TmpArray(8) = "Equity Em. Mkts - South Africa"
                TmpArray(9) = "Equity Em. Mkts - Taiwan"
                TmpArray(10) = "Equity Em. Mkts - Thailand"
                TmpArray(11) = "Equity Em. Mkts - Turkey"

            Case 10

                ReDim TmpArray(10)
                TmpArray(0) = "Equity Global - Cons. Discret."
                TmpArray(1) = "Equity Global - Consumer Staples"
                TmpArray(2) = "Equity Global - Energy"
                TmpArray(3) = "Equity Global - Financial"
                TmpArray(4) = "Equity Global - Helathcare"
                TmpArray(5) = "Equity Global - Industrial Goods"
                TmpArray(6) = "Equity Global - Infrastructure"
                TmpArray(7) = "Equity Global - Technology"
                TmpArray(8) = "Equity Global - Telecom"
                TmpArray(9) = "Equity Global - Utilities"
                TmpArray(10) = "Equity Global World Index"

            Case 11

                ReDim TmpArray(6)
                TmpArray(0) = "Equity Theme - Ageing Population"
                TmpArray(1) = "Equity Theme - AI, Robotics"
                TmpArray(2) = "Equity Theme - Clean Energy"
                TmpArray(3) = "Equity Theme - Digital Security"
                TmpArray(4) = "Equity Theme - Healthcare Innovation"
                TmpArray(5) = "Equity Theme - Smart Mobility"
                TmpArray(6) = "Equity Theme - Water"

            Case 12

                ReDim TmpArray(4)
                TmpArray(0) = "Bond - Emerging Markets"
                TmpArray(1) = "Bond EUR - High Yield"
                TmpArray(2) = "Bond USD - High Yield"
                TmpArray(3) = "Bond USD - Convertibles"
                TmpArray(4) = "Bond EUR - Convertibles"

            Case 13

                ReDim TmpArray(6)
                TmpArray(0) = "Private Equity"
                TmpArray(1) = "Commodities - All"
                TmpArray(2) = "Commodities - Agriculture"
                TmpArray(3) = "Real Estate - Global"
                TmpArray(4) = "Real Estate - EuroZone"
                TmpArray(5) = "Real Estate - Asia"
                TmpArray(6) = "Real Estate - UK"

        End Select

        GetListOfSubMkts = TmpArray

    End Function

    ''' <summary>
    ''' Multiplies matrix1 by matrix2, one row-by-column dot product per cell. No return type is
    ''' declared, so the Double(,) product is returned as Object and callers must cast it. The
    ''' bounds used are upper indices, not sizes. The inner dimension comes from matrix1 alone, so
    ''' matrix2 needs at least cols_A + 1 rows, and any extra rows are ignored.
    ''' </summary>
    Public Function MatrMult(ByVal matrix1 As Double(,), ByVal matrix2 As Double(,))

        Dim rows_A, cols_A, cols_B As Integer
        Dim i, j, k As Integer

        rows_A = matrix1.GetUpperBound(0) 'last row index of matrix1
        cols_A = matrix1.GetUpperBound(1) 'last column index of matrix1
        cols_B = matrix2.GetUpperBound(1) 'last column index of matrix2

        'Dimension product Matrix

        Dim PrdctArray(rows_A, cols_B) As Double
        Dim PrdctSum As Double

        ' For a 2x3 times 3x2 product, rows_A = 1, cols_A = 2 and cols_B = 1. PrdctArray is then
        ' 2x2, and each cell sums three products.
        For i = 0 To rows_A
            For j = 0 To cols_B
                PrdctSum = 0
                For k = 0 To cols_A
                    PrdctSum = PrdctSum + matrix1(i, k) * matrix2(k, j)
                Next
                PrdctArray(i, j) = PrdctSum
            Next
        Next

        MatrMult = PrdctArray

    End Function

    ''' <summary>
    ''' Returns a new array with the bounds swapped, where at(j, i) = a(i, j); a 2x3 input yields a
    ''' 3x2 output, and the input is left unchanged.
    ''' </summary>
    Public Function mTran(ByVal a As Double(,)) As Double(,)

        Dim i, j As Integer
        Dim at(UBound(a, 2), UBound(a, 1)) As Double

        For i = 0 To UBound(a, 1)
            For j = 0 To UBound(a, 2)
                at(j, i) = a(i, j)
            Next
        Next
        mTran = at

    End Function

    ''' <summary>
    ''' Computes the determinant by Gaussian elimination on a copy t. prod collects the pivots and
    ''' flips sign on each row swap, and non-square input returns 0. For [[2,1],[4,3]]: pivot 2
    ''' makes prod 2 and turns row 0 into [1, 0.5]; cell (1,1) becomes 3 - 0.5 * 4 = 1; pivot 1
    ''' keeps prod at 2, which is returned.
    ''' </summary>
    Public Function mDet(ByVal a As Double(,)) As Double

        If UBound(a, 1) <> UBound(a, 2) Then

            mDet = 0
            Exit Function

        End If

        Dim n As Long
        Dim w(,) As Double
        Dim prod As Double
        n = UBound(a, 1)
        ReDim w(n, n)
        Dim t(,) As Double
        Dim r As Integer
        Dim i, p, k As Integer
        prod = 1
        ReDim t(n, n)

        ' Copying into t means the elimination never writes to the caller's array a.
        For r = 0 To n
            For i = 0 To n
                t(r, i) = a(r, i)
            Next
        Next

        For r = 0 To n
            ' Only a pivot that is exactly zero starts the row search; a very small nonzero pivot
            ' is used as it is.
            If t(r, r) = 0 Then
                p = 0
                ' Searches rows from r downward for a nonzero entry in column r; row r itself
                ' fails the test because its entry is 0. mPermRow returns a swapped copy, and each
                ' swap negates prod.
                For k = r To UBound(t, 1)
                    If t(k, r) <> 0 Then

                        p = k
                        t = mPermRow(t, r, p)

                        prod = -1 * prod
                        Exit For

                    End If
                Next

                ' p stays 0 when no row from r down has a nonzero in column r, so the determinant
                ' is 0. A row that is found always lies below r, so a real find never leaves p at
                ' 0.
                If p = 0 Then
                    mDet = 0
                    Exit Function
                End If

            End If
            ' The pivot is multiplied into prod before row r is normalised, while t(r, r) still
            ' holds its original value.
            prod = prod * t(r, r)

            ' Row r is divided by its pivot from column n leftward to column r. The pivot cell
            ' goes last because every other cell is divided by it, and dividing it first would
            ' turn it into 1. Afterwards t(r, r) = 1.
            For k = 0 To n - r
                t(r, n - k) = t(r, n - k) / t(r, r)
            Next

            ' Rows n down to r + 1 are updated in columns n down to r + 1 by subtracting t(row, r)
            ' times the normalised row r. Column r of those rows is left alone: it holds the
            ' multiplier for the whole row, and later pivots read only columns to its right.
            For i = 0 To n - r - 1
                For k = 1 To n - r
                    t(n - i, n + 1 - k) = t(n - i, n + 1 - k) - t(r, n + 1 - k) * t(n - i, r)
                Next
            Next
        Next

        ' By the end t(n, n) has been divided by itself and equals 1, so the result is prod.
        mDet = prod * t(n, n)

    End Function

    ''' <summary>
    ''' Inverts by the adjugate: each entry is a signed cofactor divided by the determinant, stored
    ''' transposed as w(j, i). Non-square or singular input shows a message box and returns Nothing,
    ''' where singular means a determinant of exactly 0. For [[2,1],[4,3]] with d = 2, this gives
    ''' w(0,0) = 1.5, w(0,1) = -0.5, w(1,0) = -2 and w(1,1) = 1.
    ''' </summary>
    Public Function mInv(ByVal a As Double(,)) As Double(,)

        If UBound(a, 1) <> UBound(a, 2) Then
            MsgBox("matrix not square")
            Exit Function
        End If

        Dim n As Integer
        Dim d As Double

        n = UBound(a, 1)
        d = mDet(a)
        If d = 0 Then
            MsgBox("singular matrix")
            Exit Function
        End If

        Dim w(,) As Double, i, j As Integer
        ReDim w(n, n)

        For i = 0 To n
            For j = 0 To n
                ' mDel(a, i, i, j, j) removes row i and column j to give the minor, and (-1) ^ (i
                ' + j) gives its sign. This means one determinant per entry.
                w(j, i) = (-1) ^ (i + j) * mDet(mDel(a, i, i, j, j)) / d
            Next
        Next

        mInv = w

    End Function

    ''' <summary>
    ''' Swaps rows r1 and r2 in a clone of a and returns the clone, so a itself is not modified.
    ''' When r1 is not strictly below r2, or an index is out of range, a is returned as it is.
    ''' Callers must therefore pass the smaller index first; mDet does, since the row it finds
    ''' always lies below r.
    ''' </summary>
    Public Function mPermRow(ByVal a As Double(,), ByVal r1 As Integer, ByVal r2 As Integer) As Double(,)

        If r1 >= r2 Or r1 < 0 Or r2 > UBound(a, 1) Then
            mPermRow = a
            Exit Function
        End If

        Dim b As Double(,), q As Integer
        b = CType(a.Clone(), Double(,))

        For q = 0 To UBound(a, 2)
            b(r1, q) = a(r2, q)
            b(r2, q) = a(r1, q)
        Next

        mPermRow = b

    End Function

    ''' <summary>
    ''' Removes the inclusive row range r1..r2 and shifts the rows after r2 up to r1, in a new
    ''' array. Reversed or out-of-range bounds, or a range that covers every row, show a message box
    ''' and return Nothing. With rows 0 to 3, r1 = 1 and r2 = 2, the result has two rows holding the
    ''' old rows 0 and 3.
    ''' </summary>
    Public Function mDelRow(ByVal a As Double(,), ByVal r1 As Integer, ByVal r2 As Integer) As Double(,)

        If r1 > r2 Or r1 < 0 Or r2 > UBound(a, 1) Or r2 - r1 + 1 = UBound(a, 1) + 1 Then
            MsgBox("matrix reference error")
            Exit Function
        End If

        Dim w As Double(,), v As Double(,), i, j, k As Integer
        ' The row upper bound shrinks by the number removed, r2 - r1 + 1, while the columns keep
        ' their bounds. v and w name the same array.
        ReDim w(UBound(a, 1) - (r2 - r1 + 1), UBound(a, 2))
        v = w

        If r1 > 0 Then
            For i = 0 To (r1 - 1)
                For j = 0 To UBound(a, 2)
                    v(i, j) = a(i, j)
                Next
            Next
        End If

        ' i runs over the rows after r2. When r2 is the last row this range is empty and nothing
        ' is shifted.
        For i = 0 To (UBound(a, 1) - r2 - 1)
            For k = 0 To UBound(a, 2)
                v(i + r1, k) = a(i + r2 + 1, k)
            Next
        Next

        mDelRow = v

    End Function

    ''' <summary>
    ''' Column version of mDelRow: it removes columns c1..c2 inclusive and shifts later columns
    ''' left. Bad bounds, or a range covering every column, give the same message box and a Nothing
    ''' result.
    ''' </summary>
    Public Function mDelCol(ByVal a As Double(,), ByVal c1 As Integer, ByVal c2 As Integer) As Double(,)

        If c1 > c2 Or c1 < 0 Or c2 > UBound(a, 2) Or c2 - c1 + 1 = UBound(a, 2) + 1 Then
            MsgBox("matrix reference error")
            Exit Function
        End If

        Dim w As Double(,), v As Double(,), i, j, k As Integer
        ReDim w(UBound(a, 1), UBound(a, 2) - (c2 - c1 + 1))
        v = w

        If c1 > 0 Then
            For i = 0 To (c1 - 1)
                For j = 0 To UBound(a, 1)
                    v(j, i) = a(j, i)
                Next
            Next
        End If

        For i = 0 To (UBound(a, 2) - c2 - 1)
            For k = 0 To UBound(a, 1)
                v(k, i + c1) = a(k, i + c2 + 1)
            Next
        Next

        mDelCol = v

    End Function

    ''' <summary>
    ''' Removes rows r1..r2 and then columns c1..c2. Each step runs only when its start index is 0
    ''' or more, so a negative r1 or c1 skips that dimension. When both are negative the function
    ''' value is never set and Nothing is returned. mInv passes i, i, j, j to cut out one row and
    ''' one column.
    ''' </summary>
    Public Function mDel(ByVal a As Double(,), ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer) As Double(,)

        If r1 >= 0 Then
            mDel = a
            ' Rows are removed first. Column positions are not affected by removing rows, so c1
            ' and c2 still refer to the intended columns.
            mDel = mDelRow(mDel, r1, r2)
            If c1 >= 0 Then
                mDel = mDelCol(mDel, c1, c2)
            End If
        ElseIf c1 >= 0 Then
            mDel = a
            mDel = mDelCol(mDel, c1, c2)
        End If

    End Function

    ''' <summary>
    ''' For each i from factor down to 1, adds 1 + ... + i, so the result is a sum of triangular
    ''' numbers. For factor 3 that is 6 + 3 + 1 = 10, and factor 0 or less gives 0.
    ''' </summary>
    Public Function MaxAdj(ByVal factor As Integer) As Double

        Dim MaxA As Double = 0
        For i = factor To 1 Step -1
            For ii = i To 1 Step -1
                MaxA = MaxA + ii
            Next
        Next
        MaxAdj = MaxA

    End Function

    ''' <summary>
    ''' Multiplies from number down to 1 in a Double: 5 gives 120, and 0 or any negative number
    ''' gives 1. A Double does not overflow past 12! the way Integer would, but anything above 170!
    ''' becomes infinity.
    ''' </summary>
    Public Function Factorial(ByVal number As Integer) As Double

        Dim MaxA As Double = 1
        For i = number To 1 Step -1
            MaxA = MaxA * i
        Next
        Factorial = MaxA

    End Function

    ''' <summary>
    ''' Bubble sort by RelWgh, largest first, done in place. An array is a reference type, so even
    ''' passed ByVal the caller's array is reordered, and the same array is returned. Only strictly
    ''' greater values swap, so equal weights keep their input order. Every pass covers the whole
    ''' array with no early stop, and an empty array comes back unchanged.
    ''' </summary>
    Public Function SortSicavReportDataByRelWgh(ByVal Dati() As DatiPerReportSicavPortfolio) As DatiPerReportSicavPortfolio()

        Dim MySwappedItem As DatiPerReportSicavPortfolio

        For i = 0 To Dati.Count - 1
            For j = 1 To Dati.Count - 1
                If Dati(j).RelWgh > Dati(j - 1).RelWgh Then

                    ' Structure assignment copies the whole element, so the swap through
                    ' MySwappedItem exchanges complete records.
                    MySwappedItem = Dati(j - 1)
                    Dati(j - 1) = Dati(j)
                    Dati(j) = MySwappedItem

                End If
            Next
        Next

        SortSicavReportDataByRelWgh = Dati

    End Function

    ''' <summary>
    ''' Same descending in-place bubble sort, keyed on AmtArea; ties keep their input order and the
    ''' caller's array is reordered.
    ''' </summary>
    Public Function SortGeoAreaByTtlAmt(ByVal Aree() As AreeGeografiche) As AreeGeografiche()

        Dim MySwappedItem As AreeGeografiche

        For i = 0 To Aree.Count - 1
            For j = 1 To Aree.Count - 1
                If Aree(j).AmtArea > Aree(j - 1).AmtArea Then

                    MySwappedItem = Aree(j - 1)
                    Aree(j - 1) = Aree(j)
                    Aree(j) = MySwappedItem

                End If
            Next
        Next

        SortGeoAreaByTtlAmt = Aree

    End Function

    ''' <summary>
    ''' Same descending in-place bubble sort, keyed on SectorAmt.
    ''' </summary>
    Public Function SortSectorsByTtlAmt(ByVal Aree() As Settori) As Settori()

        Dim MySwappedItem As Settori

        For i = 0 To Aree.Count - 1
            For j = 1 To Aree.Count - 1
                If Aree(j).SectorAmt > Aree(j - 1).SectorAmt Then

                    MySwappedItem = Aree(j - 1)
                    Aree(j - 1) = Aree(j)
                    Aree(j) = MySwappedItem

                End If
            Next
        Next

        SortSectorsByTtlAmt = Aree

    End Function

    ''' <summary>
    ''' Sorts by RtgAmt in descending order in place, as the other sorts do, then returns a new
    ''' array holding only the entries with a non-empty RtgName, still in sorted order. The caller's
    ''' array ends up sorted but keeps its unnamed entries.
    ''' </summary>
    Public Function SortRatingsByTtlAmt(ByVal Rtgs() As Ratings) As Ratings()

        Dim MySwappedItem As Ratings

        For i = 0 To Rtgs.Count - 1
            For j = 1 To Rtgs.Count - 1
                If Rtgs(j).RtgAmt > Rtgs(j - 1).RtgAmt Then

                    MySwappedItem = Rtgs(j - 1)
                    Rtgs(j - 1) = Rtgs(j)
                    Rtgs(j) = MySwappedItem

                End If
            Next
        Next

        'Rimuove gli elementi dell'array senza nome
        Dim TmpNewArray() As Ratings
        ' ReDim to -1 gives an empty array rather than Nothing. GetUpperBound(0) + 1 is then 0 for
        ' the first kept element, and the result is empty, not Nothing, when no entry has a name.
        ReDim TmpNewArray(-1)
        For i = 0 To Rtgs.Count - 1
            ' A Nothing RtgName compares equal to "" in VB, so entries whose name was never set
            ' are dropped as well.
            If Rtgs(i).RtgName <> "" Then
                ReDim Preserve TmpNewArray(TmpNewArray.GetUpperBound(0) + 1)
                TmpNewArray(TmpNewArray.GetUpperBound(0)) = Rtgs(i)
            End If
        Next

        Return TmpNewArray

    End Function

End Module
