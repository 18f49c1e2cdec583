' Fills two grids from line-based risk files and saves each grid back to a file the user picks:
' the custom grid holds one market per line, the auto grid one classification rule per line. Both
' loaders take their default folder and file name from saved user settings and offer a browse
' prompt when that file is missing. DataBaseFunctions turns each line into a structure and back.
' On save, each row is read back into a structure by cell index, so the column order in the
' loaders and in the Selected...Data helpers must stay the same.
Imports System.IO
Imports GALTELIN._0.PublicStructures

Partial Public Class RiskProfiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both grids are filled before PreSettings, the consistency checks and the client settings
    ''' run.
    ''' </summary>
    Private Sub RiskProfiles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadCustomMarketRisks()
        LoadAutoMarketRisks()
        PreSettings()
        ConsistencyCheckP1()
        ConsistencyCheckP2()
        ConsistencyCheckP3()
        ConsistencyCheckP4()
        ConsistencyCheckP5()
        ConsistencyCheckP6()
        ConsistencyCheckP7()
        LoadClientRiskProfileSettings()
    End Sub

    Private Sub LoadCustomMarketRisks()
        Dim UserSettings As UserSettings = DataBaseFunctions.GetSavedUserSettings()

        OpenFileMkts.InitialDirectory = UserSettings.MkrpPath
        ' The default path joins folder and file with a backslash; for example, folder "Risk" and
        ' file "a.mkrp" give "Risk\a.mkrp".
        OpenFileMkts.FileName = OpenFileMkts.InitialDirectory & "\" & UserSettings.MkrpFile

        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then
            ' Only Yes opens the browse dialog. No exits at once, and Cancel reaches the existence
            ' check below with the missing default path, so it exits there too.
            Dim Dr As DialogResult = MessageBox.Show("Do you want to browse your disk?", _
                                                     "Default .mkrp file not found", MessageBoxButtons.YesNoCancel)
            If Dr = DialogResult.Yes Then OpenFileMkts.ShowDialog()
            If Dr = DialogResult.No Then Exit Sub
        End If

        Dim MKRPpath As String = OpenFileMkts.FileName
        ' This check also covers a browse dialog that was cancelled, since FileName then still
        ' holds the missing default.
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then Exit Sub
        Dim sr As StreamReader = New StreamReader(MKRPpath)
        ' Rows are cleared only once a file exists, so a failed lookup leaves the current rows in
        ' place.
        DataGridRisk.Rows.Clear()

        DataGridRisk.RowTemplate.Height = 20

        Do Until sr.EndOfStream
            Dim MarketRisk As MarketRisk
            Dim Data As String = sr.ReadLine
            ' Each line becomes one row, and its eight values are placed in the cell order that
            ' SelectedMarketRiskData reads by index 0 to 7.
            MarketRisk = DataBaseFunctions.ParseMarketRisk(Data)
            DataGridRisk.Rows.Add(New Object() {MarketRisk.MktCode, MarketRisk.MktName, MarketRisk.AssetClass, MarketRisk.Crncy, _
                                                MarketRisk.Risk, MarketRisk.Duration, MarketRisk.Rating, MarketRisk.MktType})
        Loop

        ' The Risk combo offers "Auto" plus five levels from "Very low" to "Very high".
        Dim RiskColumn As DataGridViewComboBoxColumn = DataGridRisk.Columns("Risk")
        RiskColumn.Items.Add("Auto")
        RiskColumn.Items.Add("Very low")
        RiskColumn.Items.Add("Low")
        RiskColumn.Items.Add("Medium")
        RiskColumn.Items.Add("High")
        RiskColumn.Items.Add("Very high")

        sr.Close()

    End Sub

    Private Sub BtnSaveFile_Click(sender As Object, e As EventArgs) Handles BtnSaveFile.Click
        ' Any result other than OK ends the method before a file is opened.
        If Not SaveFileMkrp.ShowDialog() = Windows.Forms.DialogResult.OK Then Exit Sub
        ' StreamWriter on a path creates the file or overwrites an existing one.
        Dim sw As StreamWriter = New StreamWriter(SaveFileMkrp.FileName)
        Dim MarketRisk As MarketRisk
        ' Rows are written one line each, in grid order, in the format LoadCustomMarketRisks reads
        ' back.
        For i As Integer = 0 To (DataGridRisk.Rows.Count - 1)
            MarketRisk = SelectedMarketRiskData(DataGridRisk.Rows.Item(i))
            sw.WriteLine(DataBaseFunctions.EncodeMarketRisk(MarketRisk))
        Next
        sw.Close()
    End Sub

    Private Function SelectedMarketRiskData(riga As DataGridViewRow) As PublicStructures.MarketRisk
        Dim MarketRisk As New PublicStructures.MarketRisk
        ' For a row whose Index is negative, the structure is returned with its default field
        ' values.
        If riga.Index >= 0 Then
            MarketRisk.MktCode = riga.Cells(0).Value
            MarketRisk.MktName = riga.Cells(1).Value
            MarketRisk.AssetClass = riga.Cells(2).Value
            MarketRisk.Crncy = riga.Cells(3).Value
            MarketRisk.Risk = riga.Cells(4).Value
            MarketRisk.Duration = riga.Cells(5).Value
            MarketRisk.Rating = riga.Cells(6).Value
            MarketRisk.MktType = riga.Cells(7).Value
        End If
        Return MarketRisk
    End Function

    Private Function SelectedAutoMarketRiskData(riga As DataGridViewRow) As PublicStructures.AutoMarketRisk
        Dim MarketRisk As New PublicStructures.AutoMarketRisk
        ' This mirrors SelectedMarketRiskData, with six cells matching the order used in
        ' LoadAutoMarketRisks.
        If riga.Index >= 0 Then
            MarketRisk.AssetClass = riga.Cells(0).Value
            MarketRisk.Duration = riga.Cells(1).Value
            MarketRisk.Rating = riga.Cells(2).Value
            MarketRisk.MarketType = riga.Cells(3).Value
            MarketRisk.Domestic = riga.Cells(4).Value
            MarketRisk.Fx = riga.Cells(5).Value
        End If
        Return MarketRisk
    End Function

    Private Sub LoadAutoMarketRisks()
        Dim UserSettings As UserSettings = DataBaseFunctions.GetSavedUserSettings()

        OpenFileAuto.InitialDirectory = UserSettings.AmrpPath
        OpenFileAuto.FileName = OpenFileAuto.InitialDirectory & "\" & UserSettings.AmrpFile

        ' The branches match LoadCustomMarketRisks: only a chosen, existing file gets past the
        ' check below.
        If Not FileIO.FileSystem.FileExists(OpenFileAuto.FileName) Then
            Dim Dr As DialogResult = MessageBox.Show("Do you want to browse your disk?", _
                                                     "Default .amrp file not found", MessageBoxButtons.YesNoCancel)
            If Dr = DialogResult.Yes Then OpenFileAuto.ShowDialog()
            If Dr = DialogResult.No Then Exit Sub
        End If

        Dim AMRPpath As String = OpenFileAuto.FileName
        If Not FileIO.FileSystem.FileExists(OpenFileAuto.FileName) Then Exit Sub
        Dim sr As StreamReader = New StreamReader(AMRPpath)
        ' The auto grid is cleared only after the file is confirmed to exist.
        DataGridAuto.Rows.Clear()

        DataGridAuto.RowTemplate.Height = 20

        Do Until sr.EndOfStream
            Dim AMarketRisk As AutoMarketRisk
            Dim Data As String = sr.ReadLine
            ' Each line fills six cells, and SelectedAutoMarketRiskData reads them back by index 0
            ' to 5.
            AMarketRisk = DataBaseFunctions.ParseAutomaticMarketRisk(Data)
            DataGridAuto.Rows.Add(New Object() {AMarketRisk.AssetClass, AMarketRisk.Duration, AMarketRisk.Rating, AMarketRisk.MarketType, _
                                                AMarketRisk.Domestic, AMarketRisk.Fx})
        Loop

        ' The Domestic and FX columns both get the five levels, with no "Auto" item as the custom
        ' Risk column has.
        Dim DomesticOrFXColumn As DataGridViewComboBoxColumn = DataGridAuto.Columns("Domestic")
        DomesticOrFXColumn.Items.Add("Very low")
        DomesticOrFXColumn.Items.Add("Low")
        DomesticOrFXColumn.Items.Add("Medium")
        DomesticOrFXColumn.Items.Add("High")
        DomesticOrFXColumn.Items.Add("Very high")
        DomesticOrFXColumn = DataGridAuto.Columns("FX")
        DomesticOrFXColumn.Items.Add("Very low")
        DomesticOrFXColumn.Items.Add("Low")
        DomesticOrFXColumn.Items.Add("Medium")
        DomesticOrFXColumn.Items.Add("High")
        DomesticOrFXColumn.Items.Add("Very high")

        sr.Close()
    End Sub

    Private Sub BtnSaveAuto_Click(sender As Object, e As EventArgs) Handles BtnSaveAuto.Click
        If Not SaveFileAuto.ShowDialog() = Windows.Forms.DialogResult.OK Then Exit Sub
        Dim sw As StreamWriter = New StreamWriter(SaveFileAuto.FileName)
        Dim MarketRisk As PublicStructures.AutoMarketRisk
        ' Each auto row is encoded as one line, in grid order, so the file can be loaded again by
        ' LoadAutoMarketRisks.
        For i As Integer = 0 To (DataGridAuto.Rows.Count - 1)
            MarketRisk = SelectedAutoMarketRiskData(DataGridAuto.Rows.Item(i))
            sw.WriteLine(DataBaseFunctions.EncodeAutomaticMarketRisk(MarketRisk))
        Next
        sw.Close()
    End Sub


End Class
