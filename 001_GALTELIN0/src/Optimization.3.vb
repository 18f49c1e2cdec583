' Fills three grids on the form from text files whose folders and names come from the saved user
' settings. Each loader builds the default path from those settings and offers a file dialog when
' the file is missing. It then reads the file line by line, turns each line into a structure with
' a DataBaseFunctions parser, and adds one grid row per line. LoadMarkets then reads a second file
' and fills extra columns of the rows it just added, so the market pass has to run first. The two
' risk loaders also fill the choice lists of their combo-box columns.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Windows.Forms.DataVisualization
Imports EvteRio.Windows.iGridLib
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    Private Sub LoadMarkets()

        Dim UserSettings As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings
        Dim PathMkts As String
        Dim Answer As System.Windows.Forms.DialogResult

        OpenFileMkts.InitialDirectory = UserSettings.MkdbPath
        OpenFileMkts.FileName = OpenFileMkts.InitialDirectory & "\" & UserSettings.MkdbFile

        ' Only Yes opens the dialog and only No exits here. Cancel falls through, but the file
        ' name is unchanged, so the existence check below still exits.
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then
            Answer = MessageBox.Show("Vuoi cercare nel computer locale?", "File " & UserSettings.MkdbFile & " non trovato", MessageBoxButtons.YesNoCancel)
            If Answer = Windows.Forms.DialogResult.Yes Then OpenFileMkts.ShowDialog()
            If Answer = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        PathMkts = OpenFileMkts.FileName
        ' This second check catches both Cancel and a dialog the user closed without choosing a
        ' file, since the missing default name is still set in either case.
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then Exit Sub

        Dim StrMarket As String
        Dim Market As PublicStructures.Market
        Using signal As New System.IO.StreamReader(PathMkts)
        ' Clearing first means a reload replaces the rows instead of appending to them.
        DataGridMarkets.Rows.Clear()
        DataGridMarkets.RowTemplate.Height = 18
        Do While signal.EndOfStream = False
            StrMarket = signal.ReadLine
            Market = DataBaseFunctions.ParseMarketData(StrMarket)
            ' Only columns 0 to 6 are filled here; columns 7 to 9 stay empty until the second file
            ' supplies values for a matching code.
            DataGridMarkets.Rows.Add(Market.MktCode, Market.AssetClass, CStr(Market.isGlobal), CStr(Market.Rank), _
                                     Market.Des, Market.Area, Market.Crncy)
        Loop
        End Using

        '-------------------------------------------------
        ' Load the .efrv file and write the informations inside the GridMkts
        OpenFileEfrv.InitialDirectory = UserSettings.EfrvPath
        OpenFileEfrv.FileName = OpenFileEfrv.InitialDirectory & "\" & UserSettings.EfrvFile

        If Not FileIO.FileSystem.FileExists(OpenFileEfrv.FileName) Then
            Answer = MessageBox.Show("Vuoi cercare nel computer locale?", ".efrv file non trovato", MessageBoxButtons.YesNoCancel)
            If Answer = Windows.Forms.DialogResult.Yes Then OpenFileEfrv.ShowDialog()
            ' Answering No at this point leaves the market rows loaded but their date, return and
            ' volatility columns blank.
            If Answer = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        ' PathMkts is reused to hold the second file's path.
        PathMkts = OpenFileEfrv.FileName
        If Not FileIO.FileSystem.FileExists(OpenFileEfrv.FileName) Then Exit Sub

        Dim EfrvInfo As PublicStructures.SavedRetsAndVols
        Using signal2 As New System.IO.StreamReader(PathMkts)
        Do While signal2.EndOfStream = False
            StrMarket = signal2.ReadLine
            EfrvInfo = DataBaseFunctions.ParseSavedRetsAndVols(StrMarket)
            ' Each parsed line is matched by a linear scan of every row, comparing its code with
            ' column 0. With n lines and m rows this takes up to n times m comparisons.
            For i As Integer = 0 To DataGridMarkets.Rows.Count - 1
                ' Only the first row with the same code is updated. A code with no matching row is
                ' silently ignored, and a code repeated in the file overwrites the earlier values.
                If DataGridMarkets.Item(0, i).Value = EfrvInfo.Code Then   ' Found the match with the saved code in the mrkt file
                    ' Column 7 gets the last-update date, column 8 the 9-month expected return and
                    ' column 9 the 1-week expected volatility. Both numbers are turned into
                    ' strings before percent formatting.
                    DataGridMarkets.Item(7, i).Value = FormatDateTime(EfrvInfo.LastUpdate, DateFormat.ShortDate)
                    DataGridMarkets.Item(8, i).Value = PublicFunctions.FormatPct(CStr(EfrvInfo.ExpRet9m))
                    DataGridMarkets.Item(9, i).Value = PublicFunctions.FormatPct(CStr(EfrvInfo.ExpVol1w))
                    Exit For
                End If
            Next
        Loop
        End Using

    End Sub

    Private Sub LoadAutoMarketRisks()
        Dim UserSettings As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings
        Dim PathMkts As String
        Dim Answer As System.Windows.Forms.DialogResult

        OpenFileAuto.InitialDirectory = UserSettings.AmrpPath
        OpenFileAuto.FileName = OpenFileAuto.InitialDirectory & "\" & UserSettings.AmrpFile

        If Not FileIO.FileSystem.FileExists(OpenFileAuto.FileName) Then
            Answer = MessageBox.Show("Vuoi cercare nel computer locale?", "Default .amrp file non trovato", MessageBoxButtons.YesNoCancel)
            If Answer = Windows.Forms.DialogResult.Yes Then OpenFileAuto.ShowDialog()
            If Answer = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        PathMkts = OpenFileAuto.FileName
        If Not FileIO.FileSystem.FileExists(OpenFileAuto.FileName) Then Exit Sub

        Using signal As New System.IO.StreamReader(PathMkts)
        Dim StrAmr As String
        Dim Amr As PublicStructures.AutoMarketRisk
        ' Existing rows are removed first so each call shows only the current file's contents.
        DataGridAuto.Rows.Clear()
        DataGridAuto.RowTemplate.Height = 20
        Do While signal.EndOfStream = False
            StrAmr = signal.ReadLine
            Amr = DataBaseFunctions.ParseAutomaticMarketRisk(StrAmr)
            DataGridAuto.Rows.Add(Amr.AssetClass, Amr.Duration, Amr.Rating, Amr.MarketType, Amr.Domestic, Amr.Fx)
        Loop

        ' Adding items to the combobox cells
        Dim cb As DataGridViewComboBoxColumn = DataGridAuto.Columns("Domestic")
        ' The Domestic column offers five levels from "Very low" to "Very high", added after the
        ' rows are loaded.
        cb.Items.Add("Very low")
        cb.Items.Add("Low")
        cb.Items.Add("Medium")
        cb.Items.Add("High")
        cb.Items.Add("Very high")
        ' The FX column gets the same five levels as Domestic.
        cb = DataGridAuto.Columns("FX")
        cb.Items.Add("Very low")
        cb.Items.Add("Low")
        cb.Items.Add("Medium")
        cb.Items.Add("High")
        cb.Items.Add("Very high")
        End Using
    End Sub

    Private Sub LoadCustomMarketRisks()
        Dim UserSettings As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings
        Dim PathMkts As String
        Dim Answer As System.Windows.Forms.DialogResult

        OpenFileMkts.InitialDirectory = UserSettings.MkrpPath
        OpenFileMkts.FileName = OpenFileMkts.InitialDirectory & "\" & UserSettings.MkrpFile

        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then
            Answer = MessageBox.Show("Vuoi cercare nel computer locale?", "Default .mkrp file non trovato", MessageBoxButtons.YesNoCancel)
            If Answer = Windows.Forms.DialogResult.Yes Then OpenFileMkts.ShowDialog()
            If Answer = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        PathMkts = OpenFileMkts.FileName
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then Exit Sub

        Using signal As New System.IO.StreamReader(PathMkts)
        Dim StrMrk As String
        Dim Mrk As PublicStructures.MarketRisk
        ' Existing rows are removed first so each call shows only the current file's contents.
        DataGridRisk.Rows.Clear()
        DataGridRisk.RowTemplate.Height = 20
        Do While signal.EndOfStream = False
            StrMrk = signal.ReadLine
            Mrk = DataBaseFunctions.ParseMarketRisk(StrMrk)
            DataGridRisk.Rows.Add(Mrk.MktCode, Mrk.MktName, Mrk.AssetClass, Mrk.Crncy, Mrk.Risk, Mrk.Duration, Mrk.Rating, Mrk.MktType)
        Loop
        Dim cb As DataGridViewComboBoxColumn = DataGridRisk.Columns("Risk")
        ' Unlike the automatic grid, the Risk column offers "Auto" ahead of the same five levels.
        cb.Items.Add("Auto")
        cb.Items.Add("Very low")
        cb.Items.Add("Low")
        cb.Items.Add("Medium")
        cb.Items.Add("High")
        cb.Items.Add("Very high")
        End Using
    End Sub

End Class
