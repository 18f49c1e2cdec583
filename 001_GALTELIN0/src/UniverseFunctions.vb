''' <summary>
''' Reads a saved-universe text file at DBfilePath plus a backslash plus DBfileName, line by line,
''' and turns each line into a PrefFund through DataBaseFunctions.ParseSavedUniverse.
''' GetListOfUniverseNames returns the distinct universe names in order of first appearance.
''' GetFundsInUniverse returns the funds whose universe name matches the one given. Both return
''' Nothing when the file is missing or yields no result, so callers must test for Nothing before
''' indexing.
''' </summary>
Module UniverseFunctions
    Public Function GetListOfUniverseNames(ByVal DBfilePath As String, ByVal DBfileName As String) As String()
        ' With no file the function never assigns its result, so it returns Nothing.
        If FileIO.FileSystem.FileExists(DBfilePath + "\" + DBfileName) = False Then

        Else
            Dim DBReader As New System.IO.StreamReader(DBfilePath + "\" + DBfileName)
            Dim FundsString As String
            Dim TextLine As PublicStructures.PrefFund
            Dim intOclist As Boolean
            Dim arrOclist() As String
            Do While DBReader.EndOfStream = False
                FundsString = DBReader.ReadLine
                TextLine = DataBaseFunctions.ParseSavedUniverse(FundsString)

                ' The array stays Nothing until the first line is read, so an empty file also
                ' returns Nothing.
                If IsNothing(arrOclist) Then
                    ReDim arrOclist(0)
                    arrOclist(0) = TextLine.UniverseName
                Else
                    intOclist = False
                    ' A linear scan of the names already collected skips any name seen before, so
                    ' lines naming universes A, B, A, C give A, B, C.
                    For k As Integer = 0 To arrOclist.GetUpperBound(0)
                        If TextLine.UniverseName = arrOclist(k) Then
                            intOclist = True
                            Exit For
                        End If
                    Next
                    If intOclist = False Then
                        ReDim Preserve arrOclist(arrOclist.GetUpperBound(0) + 1)
                        arrOclist(arrOclist.GetUpperBound(0)) = TextLine.UniverseName
                    End If
                End If

            Loop
            DBReader.Close()
            GetListOfUniverseNames = arrOclist
        End If
    End Function

    Public Function GetFundsInUniverse(ByVal UniverseName As String, ByVal DBfilePath As String, ByVal DBfileName As String) As PublicStructures.PrefFund()
        If FileIO.FileSystem.FileExists(DBfilePath + "\" + DBfileName) = False Then

        Else
            Dim DBReader As New System.IO.StreamReader(DBfilePath + "\" + DBfileName)
            Dim FundsString As String
            Dim TextLine As PublicStructures.PrefFund
            Dim arrOclist() As PublicStructures.PrefFund

            Do While DBReader.EndOfStream = False
                FundsString = DBReader.ReadLine
                TextLine = DataBaseFunctions.ParseSavedUniverse(FundsString)

                ' Only the universe name, ISIN and currency are copied into the result, and the
                ' array grows by one element for each matching line.
                If TextLine.UniverseName = UniverseName Then
                    If IsNothing(arrOclist) Then
                        ReDim arrOclist(0)
                        arrOclist(0).UniverseName = TextLine.UniverseName
                        arrOclist(0).Isin = TextLine.Isin
                        arrOclist(0).Crncy = TextLine.Crncy
                    Else
                        ReDim Preserve arrOclist(arrOclist.GetUpperBound(0) + 1)
                        arrOclist(arrOclist.GetUpperBound(0)).UniverseName = TextLine.UniverseName
                        arrOclist(arrOclist.GetUpperBound(0)).Crncy = TextLine.Crncy
                        arrOclist(arrOclist.GetUpperBound(0)).Isin = TextLine.Isin

                    End If
                End If
            Loop
            DBReader.Close()
            GetFundsInUniverse = arrOclist
        End If
    End Function


End Module
