''' <summary>
''' Shows a grid of expected 12-month return and volatility for each market, read from the forecast
''' file named in the saved user settings. On load it reads the file line by line into an array of
''' SavedRetsAndVols, rebuilds the grid columns, and adds one row per parsed line, rescaling the
''' stored figures to a 12-month horizon.
''' </summary>
Public Class ForecastBrowser

    Private Sub ForecastBrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim UserInfos As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        Dim fname As String = UserInfos.EfrvPath + "\" + UserInfos.EfrvFile
        Dim sfile As System.IO.StreamReader
        Dim MyFile() As PublicStructures.SavedRetsAndVols

        ' If the file is absent, the grid is left untouched and no message is shown.
        If Not FileIO.FileSystem.FileExists(fname) Then

            Exit Sub

        End If

        sfile = New System.IO.StreamReader(fname)
        Dim line As String
        Do While Not sfile.EndOfStream
            line = sfile.ReadLine
            If IsNothing(MyFile) Then
                ReDim MyFile(0)
                MyFile(0) = DataBaseFunctions.ParseSavedRetsAndVols(line)
            Else
                ' Grows the array by one element per line and keeps earlier entries, so MyFile
                ' stays Nothing when the file has no lines.
                ReDim Preserve MyFile(MyFile.GetUpperBound(0) + 1)
                MyFile(MyFile.GetUpperBound(0)) = DataBaseFunctions.ParseSavedRetsAndVols(line)
            End If
        Loop
        sfile.Close()

        Me.iGridMkts.Rows.Clear()
        Me.iGridMkts.Cols.Clear()
        Me.iGridMkts.GridLines.Mode = EvteRio.Windows.iGridLib.iGGridLinesMode.Horizontal
        Me.iGridMkts.GridLines.Horizontal.Color = Color.Beige

        Dim Col As EvteRio.Windows.iGridLib.iGCol
        Col = Me.iGridMkts.Cols.Add
        Col.Text = "Market"
        Col.Width = 200
        Col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
        ' Rows below address cells by these keys, so keys and lookups must match.
        Col.Key = "MktName"

        Col = Me.iGridMkts.Cols.Add
        Col.Text = "ExpRet12m"
        Col.Width = 80
        Col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        ' Values are fractions shown as percentages, e.g. 0.053 displays as 5.3%.
        Col.CellStyle.FormatString = "{0:0.0%}"
        Col.Key = "ExpRet"

        Col = Me.iGridMkts.Cols.Add
        Col.Text = "ExpVol12m"
        Col.Width = 80
        Col.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleRight
        Col.CellStyle.FormatString = "{0:0.0%}"
        Col.Key = "ExpVol"

        If Not IsNothing(MyFile) Then
            Dim Row As EvteRio.Windows.iGridLib.iGRow
            For i = 0 To MyFile.GetUpperBound(0)
                Row = Me.iGridMkts.Rows.Add
                Row.Cells("MktName").Value = MyFile(i).Des
                ' Stored figures are percentages, hence the division by 100. The 9-month return
                ' and 1-week volatility are converted to 12-month values.
                Row.Cells("ExpRet").Value = PortfolioFunctions.ReturnBaseChanged(MyFile(i).ExpRet9m / 100, "9m", "12m")
                Row.Cells("ExpVol").Value = PortfolioFunctions.SigmaBasedChangedIID(MyFile(i).ExpVol1w / 100, "1w", "12m")
            Next
        Else
            ' Reached when the file exists but has no lines, and asks the user to download the
            ' latest market forecasts.
            MsgBox("Scarica le ultime previsioni sui mercati", MsgBoxStyle.Critical, "Nessun dato disponibile")
        End If

    End Sub

End Class
