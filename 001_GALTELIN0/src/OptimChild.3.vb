' Shows a portfolio allocation passed in by a parent form and adds market details and expected
' return and volatility for each holding. The constructor passes a string matrix to the write-only
' ValueFromParent setter, which writes each row into ListMain with #1 to #6 markers. The Load
' handler then fills DataGridMarkets from the markets file and adds return and volatility columns
' from the .efrv file. Finally it parses ListMain back into AssetAllocation records to build
' TreeMain. Load depends on the setter having run first, and the lookup helpers depend on
' DataGridMarkets being filled, matching markets by the description in column 4.
Imports System.ComponentModel.Design
Imports GALTELIN._0.GlobVars
Imports System.IO
Imports GALTELIN._0.DBsReps
Imports GALTELIN._0.ModPrn
Imports GALTELIN._0.ChartFunctions
Partial Public Class OptimChild
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clone gives the form its own copy of the outer array. The setter then writes the list
    ''' straight away, before Load runs.
    ''' </summary>
    Sub New(ByVal initialValue As String(,))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ValueFromParent = initialValue.Clone()

    End Sub
    Public WriteOnly Property ValueFromParent As Object
        Set(value As Object)
            ' Rows are expected to have six columns: market code, weight, sign, leverage,
            ' portfolio return and portfolio volatility, in the order of the header added below.
            Dim mcodes(,) As String = CType(value, String(,))
            ListMain.Items.Clear()
            ListMain.Items.Add("1Mkt - 2Wgh - 3Sign - 4Lev - 5PtRet - 6PtVol")


            ' The row count comes from total elements divided by six; e.g. a 3x6 matrix has Length
            ' 18, giving rows 0 to 2.
            For i As Double = 0 To (mcodes.Length / 6) - 1
                ' Each field is wrapped in numbered markers so Load can pull it back out with
                ' ExtractString between two markers in a row, e.g. the weight sits between #2 and
                ' #3.
                ListMain.Items.Add("#1" & mcodes(i, 0) & "#2" & mcodes(i, 1) & "#3" & mcodes(i, 2) & "#4" & mcodes(i, 3) & "#5" & mcodes(i, 4) & "#6" & mcodes(i, 5) & "#6")
            Next
            ' Portfolio return and volatility are read from the first row only, so the rows are
            ' expected to carry the same values in columns 4 and 5; an empty matrix fails here.
            LblExpRet.Text = FormatPercent(CDbl(mcodes(0, 4)), 2)
            LblExpVol.Text = FormatPercent(CDbl(mcodes(0, 5)), 2)


            Return
        End Set
    End Property

    ''' <summary>
    ''' Status images are taken from the project resources when the form instance is created.
    ''' </summary>
    Dim ImgCover As Bitmap = My.Resources.worldgdp
    Dim ProfileNotOkImg As Bitmap = My.Resources.remove
    Dim ProfileOkImg As Bitmap = My.Resources.si16
    Dim IsSuitable As Bitmap = My.Resources.bulk_test_24
    Dim NotSuitable As Bitmap = My.Resources.no241

    Private Sub OptimChild_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim SavedSettings As PublicStructures.UserSettings = DataBaseFunctions.GetSavedUserSettings()
        Dim ans As New DialogResult

        OpenFileMkts.InitialDirectory = SavedSettings.MkdbPath
        OpenFileMkts.FileName = OpenFileMkts.InitialDirectory & "\" & SavedSettings.MkdbFile

        ' Yes opens the picker and No abandons loading entirely. Cancel falls through to the
        ' existence check below, which exits if the file is still missing.
        If FileIO.FileSystem.FileExists(OpenFileMkts.FileName) = False Then
            ans = MessageBox.Show("Cercare nel disco locale?", "File Markets.mkdb non trovato", MessageBoxButtons.YesNoCancel)
            If ans = DialogResult.Yes Then
                OpenFileMkts.ShowDialog()
            End If
            If ans = DialogResult.No Then
                Exit Sub
            End If
        End If

        Dim path As String = OpenFileMkts.FileName
        ' This is checked again because the picker may have been closed without choosing an
        ' existing file.
        If Not FileIO.FileSystem.FileExists(OpenFileMkts.FileName) Then
            Exit Sub
        End If

        Dim FuncArchStreamReader As New StreamReader(path)
        Dim line As String = ""

        Dim MktDs As PublicStructures.Market

        DataGridMarkets.Rows.Clear()
        DataGridMarkets.RowTemplate.Height = 18

        While FuncArchStreamReader.EndOfStream = False
            line = FuncArchStreamReader.ReadLine()

            MktDs = DataBaseFunctions.ParseMarketData(line)
            ' Grid columns 0 to 6 hold code, asset class, global flag, rank, description, area and
            ' currency. The lookups below rely on this order, and columns 7 to 9 are filled from
            ' the .efrv file.
            DataGridMarkets.Rows.Add(MktDs.MktCode, MktDs.AssetClass, CStr(MktDs.isGlobal), CStr(MktDs.Rank), MktDs.Des, MktDs.Area, MktDs.Crncy)

        End While
        FuncArchStreamReader.Close()


        'ora importo i valori di aspettativa rendimento e volatilità per ogni sottostante
        OpenFileEfrv.InitialDirectory = SavedSettings.EfrvPath
        OpenFileEfrv.FileName = OpenFileEfrv.InitialDirectory & "\" & SavedSettings.EfrvFile

        If FileIO.FileSystem.FileExists(OpenFileEfrv.FileName) = False Then
            ans = MessageBox.Show("Cercare nel disco locale?", ".efrv file non trovato", MessageBoxButtons.YesNoCancel)
            If ans = DialogResult.Yes Then
                OpenFileEfrv.ShowDialog()

            End If
            If ans = DialogResult.No Then
                Exit Sub
            End If
        End If

        path = OpenFileEfrv.FileName
        If Not FileIO.FileSystem.FileExists(OpenFileEfrv.FileName) Then
            Exit Sub

        End If

        Dim SavedEfrv As New StreamReader(path)
        Dim CheckDate As Date = WebFunctions.LastDate("MM01")

        Dim ParsedEfrv As PublicStructures.SavedRetsAndVols


        While SavedEfrv.EndOfStream = False
            line = SavedEfrv.ReadLine()
            ParsedEfrv = DataBaseFunctions.ParseSavedRetsAndVols(line)

            For r As Integer = 0 To DataGridMarkets.Rows.Count - 1
                ' Rows are matched by market code in column 0 and the first matching row wins;
                ' .efrv lines for codes not in the grid change nothing.
                If DataGridMarkets.Item(0, r).Value = ParsedEfrv.Code Then
                    DataGridMarkets.Item(7, r).Value = FormatDateTime(ParsedEfrv.LastUpdate, DateFormat.ShortDate)
                    DataGridMarkets.Item(8, r).Value = PublicFunctions.FormatPct(ParsedEfrv.ExpRet9m)
                    DataGridMarkets.Item(9, r).Value = PublicFunctions.FormatPct(ParsedEfrv.ExpVol1w)
                    Exit For
                End If
            Next

        End While
        SavedEfrv.Close()

        Dim NumAllocs As Integer = ListMain.Items.Count
        ' Item 0 of ListMain is the header, so allocation i is parsed from item i+1 and only the
        ' first NumAllocs-1 entries are filled.
        Dim AssetListAlloc(NumAllocs - 1) As PublicStructures.AssetAllocation 'indice da zero = numero di allocazioni
        For i As Integer = 0 To NumAllocs - 2

            AssetListAlloc(i).MktCodes = DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#1", "#2")
            AssetListAlloc(i).MktName = GetMktName(AssetListAlloc(i).MktCodes)
            AssetListAlloc(i).WghValues = DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#2", "#3")
            AssetListAlloc(i).WghSigns = DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#3", "#4")
            AssetListAlloc(i).Leverage = DataBaseFunctions.ExtractString(ListMain.Items(i + 1), "#4", "#5")
            ' The asset class is found by looking the market name up in the grid's description
            ' column, so the markets grid must already be filled.
            AssetListAlloc(i).AssetClass = GetAstClass(GetMktName(AssetListAlloc(i).MktCodes))
            Dim EfrvReturnAndSigma As PublicStructures.SavedRetsAndVols = PublicFunctions.GetMktExpRetVol(AssetListAlloc(i).MktName, GetSelectedRefReturn())
            ' The .efrv figures are in percent, hence the division by 100 before the 9-month
            ' return and 1-week volatility are rescaled to one year.
            AssetListAlloc(i).ExpRet12m = PortfolioFunctions.ReturnBaseChanged(EfrvReturnAndSigma.ExpRet9m / 100, "9m", "1y")
            AssetListAlloc(i).ExpSigma12m = PortfolioFunctions.SigmaBasedChangedIID(EfrvReturnAndSigma.ExpVol1w / 100, "1w", "1y")
            AssetListAlloc(i).GeoArea = GetGeoArea(AssetListAlloc(i).MktName)
            AssetListAlloc(i).Curncy = GetMktCrncy(AssetListAlloc(i).MktName)
        Next
        TreeMain.Nodes.Clear()
        For i As Integer = 0 To NumAllocs - 2
            TreeMain.Nodes.Add(FormatPercent(AssetListAlloc(i).WghValues, 2) & " -> " & AssetListAlloc(i).MktName)
        Next

        For i As Integer = 0 To NumAllocs - 2
            TreeMain.Nodes(i).Nodes.Add("Asset Class: " & AssetListAlloc(i).AssetClass)
            TreeMain.Nodes(i).Nodes.Add("Area: " & AssetListAlloc(i).GeoArea)
            TreeMain.Nodes(i).Nodes.Add("Valuta: " & AssetListAlloc(i).Curncy)
            ' The position text depends on sign and leverage, e.g. sign -1 with leverage 2 gives
            ' Leva al ribasso. A sign of 0 adds no position node.
            If AssetListAlloc(i).WghSigns < 0 Then
                If AssetListAlloc(i).Leverage > 1 Then TreeMain.Nodes(i).Nodes.Add("Posizione: Leva al ribasso")
                If AssetListAlloc(i).Leverage = 1 Then TreeMain.Nodes(i).Nodes.Add("Posizione: Al ribasso")
                If AssetListAlloc(i).Leverage < 1 Then TreeMain.Nodes(i).Nodes.Add("Posizione: Ribasso parziale")
            End If
            If AssetListAlloc(i).WghSigns > 0 Then
                If AssetListAlloc(i).Leverage > 1 Then TreeMain.Nodes(i).Nodes.Add("Posizione: Leva al rialzo")
                If AssetListAlloc(i).Leverage = 1 Then TreeMain.Nodes(i).Nodes.Add("Posizione: Al rialzo")
                If AssetListAlloc(i).Leverage < 1 Then TreeMain.Nodes(i).Nodes.Add("Posizione: Parziale rialzo")
            End If

            TreeMain.Nodes(i).Nodes.Add("1y ExpRet: " & FormatPercent(AssetListAlloc(i).ExpRet12m, 2))
            TreeMain.Nodes(i).Nodes.Add("1y ExpVol: " & FormatPercent(AssetListAlloc(i).ExpSigma12m, 2))
            ' Sub-allocation shows SI only for long positions with leverage exactly 1; a short
            ' position or any other leverage shows NO.
            If AssetListAlloc(i).WghSigns < 0 Or AssetListAlloc(i).Leverage <> 1 Then TreeMain.Nodes(i).Nodes.Add("Sub-allocazione: NO") Else TreeMain.Nodes(i).Nodes.Add("Sub-allocazione: SI")
        Next


    End Sub
    ''' <summary>
    ''' Returns the expected volatility of the first grid row whose description equals MarketName.
    ''' The percent sign is stripped from column 9 before conversion, so a text such as "12.5%"
    ''' becomes 12.5; the result is 0 if no row matches.
    ''' </summary>
    Private Function GetExpVol(ByVal MarketName As String) As Double
        Dim ExpVol As Double = 0
        For r As Integer = 0 To DataGridMarkets.Rows.Count - 1
            If DataGridMarkets.Item(4, r).Value = MarketName Then
                ExpVol = Replace(DataGridMarkets.Item(9, r).Value, "%", "")
                ' Jumps past the loop so that the first match is kept.
                GoTo ExitCycle
            End If
        Next
ExitCycle:
        Return ExpVol
    End Function
    ''' <summary>
    ''' Uses the same lookup by description in column 4 and returns the market code, or an empty
    ''' string when nothing matches.
    ''' </summary>
    Private Function GetMktCode(ByVal MarketName As String) As String
        Dim MktCode As String = ""
        For r As Integer = 0 To DataGridMarkets.Rows.Count - 1
            If DataGridMarkets.Item(4, r).Value = MarketName Then
                MktCode = DataGridMarkets.Item(0, r).Value
                GoTo ExitCycle
            End If
        Next
ExitCycle:
        Return MktCode
    End Function
    ''' <summary>
    ''' Uses the same lookup and returns the asset class from column 1, or an empty string when no
    ''' row matches.
    ''' </summary>
    Private Function GetAstClass(ByVal MarketName As String) As String
        Dim MktAstClass As String = ""
        For r As Integer = 0 To DataGridMarkets.Rows.Count - 1
            If DataGridMarkets.Item(4, r).Value = MarketName Then
                MktAstClass = DataGridMarkets.Item(1, r).Value
                GoTo ExitCycle
            End If
        Next
ExitCycle:
        Return MktAstClass
    End Function
End Class
