''' <summary>
''' Reads a portfolio file that holds one row per line, turning each row into a ClientPortfolio with
''' ParseSavedPortfolioData and grouping rows by portfolio name. GetListOfPortfolios summarises each
''' distinct portfolio. GetPortfolioRevisions gathers one portfolio's distinct review dates, and
''' MostRecentDate picks the latest of them. LoadPortfolioComposition returns a portfolio's rows,
''' checking first with IsExistingPortfolio and, for the last review only, making an extra pass
''' through GetPortfolioRevisions. DeletePortfolio copies every other row to a "_temp" file and
''' swaps it in for the original. Stored dates are year-month-day strings that DateFromString
''' converts before any comparison.
''' </summary>
Module ClientPortfolioFunctions
    ''' <summary>
    ''' Returns a default structure when the file is missing; otherwise the header fields come from
    ''' the first row whose name matches.
    ''' </summary>
    Function GetPortfolioRevisions(ByVal PortfolioName As String, ByVal DBfilePath As String, ByVal DBfileName As String) As PublicStructures.SavedPortfolio
        If Not FileIO.FileSystem.FileExists(DBfilePath & "\" & DBfileName) Then Exit Function
        Dim reader As IO.StreamReader = New IO.StreamReader(DBfilePath & "\" & DBfileName)

        Dim result As PublicStructures.SavedPortfolio
        Dim CurrentData As PublicStructures.ClientPortfolio
        Dim CurrentRow As String

        ' An empty PtfName marks that no matching row has been seen yet, so only the first match
        ' fills in currency, first date, risk profile and client code.
        result.PtfName = ""
        Do Until reader.EndOfStream
            CurrentRow = reader.ReadLine
            CurrentData = ParseSavedPortfolioData(CurrentRow)
            If CurrentData.PtfName = PortfolioName Then
                If result.PtfName = "" Then
                    result.PtfName = PortfolioName
                    result.PtfCrncy = CurrentData.PtfCrncy
                    result.FirstDate = CurrentData.CreationDate
                    result.ClientRiskProfile = CurrentData.ClientRiskProfile
                    result.ClientCode = CurrentData.ClientCode
                End If
                Dim alreadyExisting As Boolean

                ' Review dates are deduplicated by their converted Date value, so rows from the
                ' same review add one entry between them.
                If result.ListOfReviews Is Nothing Then
                    ReDim Preserve result.ListOfReviews(0)
                    result.ListOfReviews(0) = DateFromString(CurrentData.LastChange)
                Else
                    alreadyExisting = False
                    For s = 0 To result.ListOfReviews.GetUpperBound(0)
                        If DateFromString(CurrentData.LastChange) = result.ListOfReviews(s) Then
                            alreadyExisting = True
                            Exit For
                        End If
                    Next
                    If Not alreadyExisting Then
                        ReDim Preserve result.ListOfReviews(result.ListOfReviews.GetUpperBound(0) + 1)
                        result.ListOfReviews(result.ListOfReviews.GetUpperBound(0)) = CurrentData.LastChange
                    End If
                End If
            End If
        Loop
        reader.Close()
        reader.Dispose()
        ' Counts distinct review dates and gives zero when no row matched. For example, rows
        ' changed on "2020-1-5", "2020-1-5" and "2021-3-2" give 2.
        result.NumOfReviews = If(result.ListOfReviews Is Nothing, 0, result.ListOfReviews.GetUpperBound(0) + 1)
        GetPortfolioRevisions = result
    End Function
    ''' <summary>
    ''' Gives one entry per distinct non-empty portfolio name, in the order each is first seen, with
    ''' fields from that first row. Returns Nothing when the file is missing or no named row exists.
    ''' Each row is checked against every entry collected so far.
    ''' </summary>
    Function GetListOfPortfolios(ByVal DBfilePath As String, ByVal DBfileName As String) As PublicStructures.SavedPortfolio()
        Dim result() As PublicStructures.SavedPortfolio
        Dim CurrentData As PublicStructures.ClientPortfolio
        Dim CurrentRow As String
        Dim alreadyExisting As Boolean = False
        If Not FileIO.FileSystem.FileExists(DBfilePath & "\" & DBfileName) Then Exit Function
        Dim reader As IO.StreamReader = New IO.StreamReader(DBfilePath & "\" & DBfileName)

        Do Until reader.EndOfStream
            CurrentRow = reader.ReadLine
            If CurrentRow <> "" Then
                CurrentData = ParseSavedPortfolioData(CurrentRow)
                If CurrentData.PtfName <> "" Then
                    If result Is Nothing Then
                        ReDim result(0)
                        result(0).PtfName = CurrentData.PtfName
                        result(0).ClientCode = CurrentData.ClientCode
                        result(0).ClientRiskProfile = CurrentData.ClientRiskProfile
                        result(0).PtfCrncy = CurrentData.PtfCrncy
                        result(0).FirstDate = CurrentData.CreationDate
                    Else
                        alreadyExisting = False
                        For s = 0 To result.GetUpperBound(0)
                            If result(s).PtfName = CurrentData.PtfName Then
                                alreadyExisting = True
                                Exit For
                            End If
                        Next
                        If Not alreadyExisting Then
                            ReDim Preserve result(result.GetUpperBound(0) + 1)
                            result(result.GetUpperBound(0)).PtfName = CurrentData.PtfName
                            result(result.GetUpperBound(0)).ClientCode = CurrentData.ClientCode
                            result(result.GetUpperBound(0)).ClientRiskProfile = CurrentData.ClientRiskProfile
                            result(result.GetUpperBound(0)).PtfCrncy = CurrentData.PtfCrncy
                            result(result.GetUpperBound(0)).FirstDate = CurrentData.CreationDate
                        End If
                    End If
                End If
            End If
        Loop
        reader.Close()
        GetListOfPortfolios = result
    End Function
    ''' <summary>
    ''' Expects the year as the first four characters. The month is what ExtractString returns for
    ''' the markers "year-" and "-". The day comes from the last one or two characters. For
    ''' "2021-3-15" the last two characters are "15", which is numeric and above 0, so the day is
    ''' 15.
    ''' </summary>
    Function DateFromString(ByVal DateAsString As String) As Date
        Dim DateY As Integer = Mid(DateAsString, 1, 4)
        Dim DateM As Integer = ExtractString(DateAsString, DateY & "-", "-")
        Dim DateD As Integer
        ' For "2021-3-5" the last two characters are "-5": IsNumeric accepts them, but -5 is not
        ' above 0, so the single last character "5" is used as the day.
        If IsNumeric(Mid(DateAsString, Len(DateAsString) - 1)) And Mid(DateAsString, Len(DateAsString) - 1) > 0 Then
            DateD = Mid(DateAsString, Len(DateAsString) - 1)
        Else
            DateD = Mid(DateAsString, Len(DateAsString))
        End If
        DateFromString = DateSerial(DateY, DateM, DateD)
    End Function
    ''' <summary>
    ''' Returns Nothing when the portfolio is absent. With OnlyLastReview, only rows whose converted
    ''' LastChange equals the latest review date are kept, so "2021-03-05" and "2021-3-5" count as
    ''' the same review.
    ''' </summary>
    Function LoadPortfolioComposition(ByVal FilePath As String, ByVal FileName As String, ByVal PortfolioName As String, ByVal OnlyLastReview As Boolean) As PublicStructures.ClientPortfolio()
        Dim result() As PublicStructures.ClientPortfolio
        Dim PtfExists As Boolean = IsExistingPortfolio(PortfolioName, FilePath, FileName)
        If Not PtfExists Then
            Exit Function
        End If

        Dim reviews As PublicStructures.SavedPortfolio
        Dim MRdate As Date
        Dim CurrentRow As String
        Dim ClientPtf As PublicStructures.ClientPortfolio


        ' The most recent date is only needed, and only computed, when the rows are filtered to
        ' the last review; this costs a separate full read of the file before the main pass.
        If OnlyLastReview Then
            reviews = GetPortfolioRevisions(PortfolioName, FilePath, FileName)
            MRdate = MostRecentDate(reviews.ListOfReviews)
        End If
        Dim reader As IO.StreamReader = New IO.StreamReader(FilePath & "\" & FileName)

        Do Until reader.EndOfStream
            CurrentRow = reader.ReadLine
            ClientPtf = ParseSavedPortfolioData(CurrentRow)
            If ClientPtf.PtfName = PortfolioName Then
                If OnlyLastReview Then
                    If DateFromString(ClientPtf.LastChange) = MRdate Then
                        If result Is Nothing Then
                            ReDim Preserve result(0)
                            result(0) = ClientPtf
                        Else
                            ReDim Preserve result(result.GetUpperBound(0) + 1)
                            result(result.GetUpperBound(0)) = ClientPtf
                        End If
                    End If
                Else
                    If result Is Nothing Then
                        ReDim Preserve result(0)
                        result(0) = ClientPtf
                    Else
                        ReDim Preserve result(result.GetUpperBound(0) + 1)
                        result(result.GetUpperBound(0)) = ClientPtf
                    End If
                End If
            End If
        Loop
        reader.Close()
        LoadPortfolioComposition = result
    End Function
    ''' <summary>
    ''' Returns False when the file is missing or no row matches; it stops reading at the first row
    ''' with the given name.
    ''' </summary>
    Function IsExistingPortfolio(ByVal PortfolioName As String, ByVal DBfilePath As String, ByVal DBfileName As String) As Boolean
        If Not FileIO.FileSystem.FileExists(DBfilePath & "\" & DBfileName) Then Exit Function
        Dim reader As IO.StreamReader = New IO.StreamReader(DBfilePath & "\" & DBfileName)
        Dim CurrentData As PublicStructures.ClientPortfolio
        Dim CurrentRow As String
        IsExistingPortfolio = False
        Do Until reader.EndOfStream
            CurrentRow = reader.ReadLine
            CurrentData = ParseSavedPortfolioData(CurrentRow)
            If CurrentData.PtfName = PortfolioName Then
                IsExistingPortfolio = True
                reader.Dispose()
                reader.Close()
                Exit Function
            End If
        Loop
        reader.Close()
    End Function

    ''' <summary>
    ''' Starts from 1 January 1900, so a list holding only earlier dates gives that floor. For
    ''' example {2020-1-5, 2021-3-2} gives 2021-3-2.
    ''' </summary>
    Function MostRecentDate(ByVal ListOfDates() As Date) As Date
        Dim Result As Date = DateSerial(1900, 1, 1)
        For g = 0 To ListOfDates.GetUpperBound(0)
            If Result < ListOfDates(g) Then
                Result = ListOfDates(g)
            End If
        Next
        MostRecentDate = Result
    End Function
    ''' <summary>
    ''' Reads the file's location from the saved user settings and returns quietly when the
    ''' portfolio is not present. Other rows are written to a temp file, the original is deleted and
    ''' the temp file is renamed to the original name.
    ''' </summary>
    Sub DeletePortfolio(ByVal PtfName As String)
        Dim user As PublicStructures.UserSettings = GetSavedUserSettings()
        If Not IsExistingPortfolio(PtfName, user.CptfPath, user.CptfFile) Then
            Exit Sub
        End If
        Dim reviews As PublicStructures.ClientPortfolio()
        ' Only the name of the first loaded row is used later; the existence check above keeps
        ' this array from being Nothing.
        reviews = LoadPortfolioComposition(user.CptfPath, user.CptfFile, PtfName, True)
        Dim writer As IO.StreamWriter = New IO.StreamWriter(user.CptfPath & "\" & user.CptfFile & "_temp")
        Dim path As String = user.CptfPath
        Dim file As String = user.CptfFile
        If Not FileIO.FileSystem.FileExists(path & "\" & file) Then
            writer.Close()
            Exit Sub
        End If
        Dim reader As IO.StreamReader = New IO.StreamReader(path & "\" & file)
        Dim DD As PublicStructures.ClientPortfolio
        'copy all of the saved data in the portfolio file into the temp file
        'skipping the rows of the portfolio to delete
        Do Until reader.EndOfStream
            ' Rows of the deleted portfolio are dropped. Every other row is written back through
            ' EncodePortfolioData rather than copied as read, so the rewritten file takes that
            ' encoder's layout.
            DD = ParseSavedPortfolioData(reader.ReadLine)
            If DD.PtfName = reviews(0).PtfName Then
                'hence delete it
            Else
                writer.WriteLine(EncodePortfolioData(DD))
            End If
        Loop
        reader.Dispose()
        reader.Close()
        ' Both streams must be closed before the original is deleted and the temp file renamed, or
        ' the files stay locked.
        writer.Close()
        My.Computer.FileSystem.DeleteFile(path & "\" & file)
        Dim TempFilename As String = path & "\" & file & "_temp"
        Dim OriginalFileName As String = file
        ' RenameFile takes only the new file name, not a full path, so the bare file name is
        ' passed.
        My.Computer.FileSystem.RenameFile(TempFilename, OriginalFileName)
        MsgBox("Portfolio succesfully canceled")
    End Sub

End Module
