Imports EvteRio.Windows.iGridLib
''' <summary>
''' Functions over the asset allocation file named in the user settings. Each line holds one asset
''' row, and an allocation is every row that shares the same AA_name.
''' </summary>
Module AssetAllocationFunctions
    ''' <summary>
    ''' Check whether the asset allocation name exists in the .efaa file
    ''' </summary>
    ''' <returns>True if the name exists. False if not</returns>
    Function ExistingAAname(ByVal AA_name As String) As Boolean
        Dim user As PublicStructures.UserSettings = GetSavedUserSettings()
        Dim path As String = user.EfaaPath
        Dim file As String = user.EfaaFile
        ExistingAAname = False
        ' A missing file leaves the result False.
        If Not FileIO.FileSystem.FileExists(path & "\" & file) Then Exit Function

        Dim s As IO.StreamReader = New IO.StreamReader(path & "\" & file)
        Dim r As String = ""
        Dim DD As PublicStructures.SavedAssetAllocation

        ExistingAAname = False
        ' Blank lines are skipped. The loop stops at the first row with the name and closes the
        ' reader before returning.
        Do Until s.EndOfStream
            r = s.ReadLine
            If r <> "" Then
                DD = ParseSavedAssetAllocationData(r)
                If DD.AA_name = AA_name Then
                    ExistingAAname = True
                    s.Close()
                    Exit Function
                End If
            End If
        Loop
        s.Close()
    End Function
    ''' <summary>
    ''' Save Asset Allocation in .dat file
    ''' </summary>
    ''' <param name="AA_name">Name of the ASSET allocation</param>
    ''' <param name="AllocationToSave">Allocation to be saved</param>
    Sub SaveAssetAllocation(ByVal AA_name As String, ByVal AllocationToSave() As PublicStructures.SavedAssetAllocation)
        Dim user As PublicStructures.UserSettings = GetSavedUserSettings()
        Dim writer As IO.StreamWriter = New IO.StreamWriter(user.EfaaPath & "\" & user.EfaaFile & "_temp")
        Dim path As String = user.EfaaPath
        Dim file As String = user.EfaaFile
        Dim DurrentData As PublicStructures.SavedAssetAllocation
        If Not FileIO.FileSystem.FileExists(path & "\" & file) Then
            MsgBox("UNABLE to save! Please check .efaa file global settings", MsgBoxStyle.Critical, "Data NOT saved")
            writer.Close()
            Exit Sub
        End If
        Dim reader As IO.StreamReader = New IO.StreamReader(path & "\" & file)
        'add all of the saved data in the .efaa file and add further data in the temp file
        Do Until reader.EndOfStream
            writer.WriteLine(reader.ReadLine)
        Loop
        reader.Close()
        reader.Dispose()

        Dim Reviewline As String, TempFilename As String, OriginalFileName As String
        ' The name written for each row is that element's own AA_name.
        For g = 0 To AllocationToSave.GetUpperBound(0)
            DurrentData.AA_name = AllocationToSave(g).AA_name
            ' Every row of one save gets today's date, without zero padding: month 3, day 5 gives
            ' "-3-5", not "-03-05". DateFromString reads this form back.
            DurrentData.AA_date = Year(Today).ToString & "-" & Month(Today).ToString & "-" & DateAndTime.Day(Today).ToString
            DurrentData.AssetClass = AllocationToSave(g).AssetClass
            DurrentData.Curncy = AllocationToSave(g).Curncy
            DurrentData.ExpRet12m = AllocationToSave(g).ExpRet12m
            DurrentData.ExpSigma12m = AllocationToSave(g).ExpSigma12m
            DurrentData.GeoArea = AllocationToSave(g).GeoArea
            DurrentData.Leverage = AllocationToSave(g).Leverage
            DurrentData.MktCode = AllocationToSave(g).MktCode
            DurrentData.MktName = AllocationToSave(g).MktName
            DurrentData.PosNum = AllocationToSave(g).PosNum
            DurrentData.TtlPos = AllocationToSave(g).TtlPos
            DurrentData.WghSign = AllocationToSave(g).WghSign
            DurrentData.WghValue = AllocationToSave(g).WghValue

            Reviewline = EncodeAssetAllocationData(DurrentData)
            writer.WriteLine(Reviewline)

        Next

        reader.Close()
        writer.Close()

        ' The original is deleted before the rename, so between the two calls only the temp file
        ' holds the data. RenameFile takes just the new name because it keeps the folder.
        My.Computer.FileSystem.DeleteFile(path & "\" & file)
        TempFilename = path & "\" & file & "_temp"
        OriginalFileName = file
        My.Computer.FileSystem.RenameFile(TempFilename, OriginalFileName)
        MsgBox("Asset Allocation succesfully saved")

    End Sub
    ''' <summary>
    ''' Loads the full list of assets for all the asset allocations within the database files (.dat)
    ''' </summary>
    ''' <param name="DBfilePath">Path of the database</param>
    ''' <param name="DBfileName">Name of the database with .dat extension</param>
    ''' <returns>Array of SavedAssetAllocation structure</returns>
    ''' <remarks>USE IT ONLY IF NECESSARY</remarks>
    Function GetFullListOfAA(ByVal DBfilePath As String, ByVal DBfileName As String) As PublicStructures.SavedAssetAllocation()
        Dim result() As PublicStructures.SavedAssetAllocation
        Dim CurrentRow As String

        ' Returns Nothing when the file is missing or empty.
        If Not FileIO.FileSystem.FileExists(DBfilePath & "\" & DBfileName) Then Exit Function
        Dim reader As IO.StreamReader = New IO.StreamReader(DBfilePath & "\" & DBfileName)

        ' Unlike the other readers, blank lines are parsed too and produce entries.
        Do Until reader.EndOfStream
            CurrentRow = reader.ReadLine
            If IsNothing(result) Then
                ReDim result(0)
            Else
                ' The array grows by one per row, and each ReDim Preserve copies it, so the work
                ' grows with the square of the row count.
                ReDim Preserve result(result.GetUpperBound(0) + 1)
            End If
            result(result.GetUpperBound(0)) = ParseSavedAssetAllocationData(CurrentRow)
        Loop
        reader.Close()
        GetFullListOfAA = result
    End Function
    ''' <summary>
    ''' Loads the saved data for the selected Asset Allocation name
    ''' </summary>
    ''' <param name="AAname">Name of the asset allocation to load</param>
    ''' <param name="DBfilePath">Path of the database</param>
    ''' <param name="DBfileName">Name of the database with .dat extension</param>
    ''' <returns>Array of SavedAssetAllocation structure</returns>
    ''' <remarks>If the AA name is not in the database, the function returns NOTHING</remarks>
    Function GetSelectedAA(ByVal AAname As String, ByVal DBfilePath As String, ByVal DBfileName As String) As PublicStructures.SavedAssetAllocation()
        Dim result() As PublicStructures.SavedAssetAllocation
        Dim CurrentData As PublicStructures.SavedAssetAllocation
        Dim CurrentRow As String

        ' Returns Nothing when the file is missing or no row has the name. Matching rows come back
        ' in file order.
        If Not FileIO.FileSystem.FileExists(DBfilePath & "\" & DBfileName) Then Exit Function
        Dim reader As IO.StreamReader = New IO.StreamReader(DBfilePath & "\" & DBfileName)

        Do Until reader.EndOfStream
            CurrentRow = reader.ReadLine
            If CurrentRow <> "" Then
                CurrentData = ParseSavedAssetAllocationData(CurrentRow)
                If AAname = CurrentData.AA_name Then
                    If IsNothing(result) Then
                        ReDim result(0)
                        result(0) = CurrentData
                    Else
                        ReDim Preserve result(result.GetUpperBound(0) + 1)
                        result(result.GetUpperBound(0)) = CurrentData
                    End If
                End If
            End If
        Loop
        reader.Close()
        GetSelectedAA = result
    End Function
    ''' <summary>
    ''' Loads Asset Allocation names from the database (.dat)
    ''' </summary>
    ''' <param name="DBfilePath">Path of the database</param>
    ''' <param name="DBfileName">Name of the database with .dat extension</param>
    ''' <returns>Array of SavedAAnames structure</returns>
    Function GetListOfAAnames(ByVal DBfilePath As String, ByVal DBfileName As String) As PublicStructures.SavedAAnames()
        Dim result() As PublicStructures.SavedAAnames
        Dim CurrentData As PublicStructures.SavedAssetAllocation
        Dim CurrentRow As String

        ' Returns Nothing when the file is missing or holds no non-blank rows.
        If Not FileIO.FileSystem.FileExists(DBfilePath & "\" & DBfileName) Then Exit Function
        Dim reader As IO.StreamReader = New IO.StreamReader(DBfilePath & "\" & DBfileName)
        Dim alreadyExisting As Boolean

        Do Until reader.EndOfStream
            CurrentRow = reader.ReadLine
            If CurrentRow <> "" Then
                CurrentData = ParseSavedAssetAllocationData(CurrentRow)
                If IsNothing(result) Then
                    ReDim result(0)
                    result(0).AAname = CurrentData.AA_name
                    result(0).AAdate = DateFromString(CurrentData.AA_date)
                Else
                    alreadyExisting = False
                    ' Linear search keeps one entry per name. The date kept is that of the first
                    ' row with that name in file order.
                    For s = 0 To result.GetUpperBound(0)
                        If CurrentData.AA_name = result(s).AAname Then
                            alreadyExisting = True
                            Exit For
                        End If
                    Next
                    If Not alreadyExisting Then
                        ReDim Preserve result(result.GetUpperBound(0) + 1)

                        result(result.GetUpperBound(0)).AAname = CurrentData.AA_name
                        result(result.GetUpperBound(0)).AAdate = DateFromString(CurrentData.AA_date)
                    End If

                End If
            End If
        Loop
        reader.Close()
        GetListOfAAnames = result
    End Function
    ''' <summary>
    ''' Delete Asset Allocation in efaa database files (.dat)
    ''' </summary>
    ''' <param name="AAName">Name of the ASSET allocation to be deleted</param>
    Sub DeleteAssetAllocation(ByVal AAName As String)
        Dim user As PublicStructures.UserSettings = GetSavedUserSettings()
        ' ExistingAAname also returns False for a missing file, so the next check triggers only if
        ' the file disappears after this call.
        If Not ExistingAAname(AAName) Then
            Exit Sub
        End If
        Dim writer As IO.StreamWriter = New IO.StreamWriter(user.EfaaPath & "\" & user.EfaaFile & "_temp")
        Dim path As String = user.EfaaPath
        Dim file As String = user.EfaaFile
        If Not FileIO.FileSystem.FileExists(path & "\" & file) Then
            MsgBox("UNABLE to save! Please check .efaa file global settings", MsgBoxStyle.Critical, "Data NOT saved")
            writer.Close()
            Exit Sub
        End If
        Dim reader As IO.StreamReader = New IO.StreamReader(path & "\" & file)
        Dim DD As PublicStructures.SavedAssetAllocation
        'add all of the saved data in the .efaa file and add further data in the temp file
        'skipping to copy AAname portfolio name
        Do Until reader.EndOfStream
            DD = ParseSavedAssetAllocationData(reader.ReadLine)
            ' Rows with the target name, and rows that parse to an empty name (blank lines
            ' included), are dropped. Kept rows are re-encoded rather than copied verbatim.
            If DD.AA_name <> AAName And DD.AA_name <> "" Then
                writer.WriteLine(EncodeAssetAllocationData(DD))
            End If
        Loop
        reader.Close()
        reader.Dispose()
        reader.Close()
        writer.Close()

        ' Same delete-then-rename swap as SaveAssetAllocation.
        My.Computer.FileSystem.DeleteFile(path & "\" & file)

        Dim TempFilename As String = path & "\" & file & "_temp"
        Dim OriginalFileName As String = file
        My.Computer.FileSystem.RenameFile(TempFilename, OriginalFileName)
        MsgBox("Asset Allocation succesfully canceled")

    End Sub

End Module
