' Part of the Portfolio_analyser form: it declares private structures for frontier portfolios,
' market holdings, subtotals, asset-allocation rows and trade recommendations, and handles a
' search panel for Italian shares. A keyword search downloads Borsa Italiana HTML, parses it into
' StockPrice records and rebuilds a two-column grid. Clicking a grid row copies that stock into
' the form's labels, fetches its price and collapses the panel again. The panel's open or closed
' state is not stored in a field; it is read from AV_panel_IT.Height, where 24 means collapsed.
' The company-profile panel uses Height 35 as its collapsed flag in the same way.
Imports System.Data.OleDb
Imports System.IO.File
Imports System.Xml.XPath
Imports EvteRio
Imports EvteRio.Windows
Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar


Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One point of an efficient frontier, with its one-year expected return and volatility and the
    ''' markets that make it up.
    ''' </summary>
    Private Structure GridPortfolio
        Dim ExpRet1y As Double
        Dim ExpVol1y As Double
        Dim FrontType As String
        Dim ListOfMkts() As MktHolding
    End Structure

    Private Structure MktHolding
        Dim MktName As String
        ''' <summary>
        ''' Weight is kept as text here, unlike the Double MktWgh in LocalListOfBenchs, so it must
        ''' be converted before any arithmetic.
        ''' </summary>
        Dim MktWgh As String
    End Structure

    Private Structure Subtotals
        Dim MktName As String
        Dim TtlAmnt As Double
    End Structure

    ''' <summary>
    ''' One asset-allocation row: the holding amount next to the total amount of its reference
    ''' market, with percentages of the total and of the benchmark.
    ''' </summary>
    Private Structure AA_Grid
        Dim RefBenhmark As String
        Dim AssetName As String
        Dim HoldingAmount As Double
        Dim RefMktTtlAmount As Double
        Dim HoldingCrncy As String
        Dim ReferenceCrncy As String
        Dim PctTotal As Double
        Dim PctBenchmark As Double
    End Structure

    ''' <summary>
    ''' A rebalancing line comparing actual, adjusted and target weights; Action with BuySellPct and
    ''' BuySellValue express the trade, and TreeLevel is kept with each line.
    ''' </summary>
    Private Structure Reccomendation

        Dim MktName As String
        Dim AssetID As String
        Dim AssetCrncy As String
        Dim ActualWgh As Double
        Dim AdjWgh As Double
        Dim ActValue As Double
        Dim AdjValue As Double
        Dim TargetWgh As Double
        Dim Action As String
        Dim BuySellPct As Double
        Dim BuySellValue As Double
        Dim TreeLevel As Integer

    End Structure

    ''' <summary>
    ''' Declared without Private, unlike the other structures, so it can be used outside this class.
    ''' </summary>
    Structure LocalListOfBenchs
        Dim MornCat As String
        Dim MktName As String 'Nome del benchmark
        Dim MktCode As String 'codice dell'indice del benchmark
        Dim MktWgh As Double 'Peso percentuale dell'indice benchmark nel portafoglio
        Dim ErrorCode As String 'Error code restituito durante la validazione sul sito di morningstar
    End Structure

    ''' <summary>
    ''' Toggles the search panel. A height of 24 is the collapsed flag: opening sets 175, so the
    ''' next click takes the closing branch. The same block is repeated in Resize2_Click and
    ''' iGridBorsaItaliana_Click, so any new size or position must be changed in all three places,
    ''' or the Height test stops matching.
    ''' </summary>
    Private Sub AV_title_ITA_Click(sender As Object, e As EventArgs) Handles AV_title_ITA.Click
        If (AV_panel_IT.Height = 24) Then
            'inizio animazione apertura
            PanelCompanyProfile.Visible = False
            FrameRicerca.Width = 380
            FrameRicerca.Height = 200
            AV_panel_IT.Width = 340
            AV_panel_IT.Height = 175
            AV_panel_IT.Location = New Drawing.Point(6, 17)
            AV_panel_IT.BorderStyle = BorderStyle.FixedSingle
            AV_panel_IT.BackColor = Color.Beige
            AV_panel_IT.BringToFront()
            Resize2.Image = My.Resources.previous
            AV_title_ITA.Text = "Chiudi ricerca AZIONI ITALIANE"
            'fine animazione apertura
        Else
            'inizio animazione chiusura
            PanelCompanyProfile.Visible = True
            FrameRicerca.Width = 220
            FrameRicerca.Height = 50
            AV_panel_IT.Width = 100
            AV_panel_IT.Height = 24
            AV_panel_IT.Location = New Drawing.Point(112, 17)
            AV_panel_IT.BorderStyle = BorderStyle.None
            AV_panel_IT.BackColor = Color.Beige
            Resize2.Image = My.Resources.Search_16
            AV_title_ITA.Text = "Azioni italiane"
            'fine animazione chiusura
        End If
    End Sub
    ''' <summary>
    ''' Same toggle as AV_title_ITA_Click, so the icon and the title both open and close the panel.
    ''' </summary>
    Private Sub Resize2_Click(sender As Object, e As EventArgs) Handles Resize2.Click
        If (AV_panel_IT.Height = 24) Then

            'inizio animazione apertura
            PanelCompanyProfile.Visible = False
            FrameRicerca.Width = 380
            FrameRicerca.Height = 200
            AV_panel_IT.Width = 340
            AV_panel_IT.Height = 175
            AV_panel_IT.Location = New Drawing.Point(6, 17)
            AV_panel_IT.BorderStyle = BorderStyle.FixedSingle
            AV_panel_IT.BackColor = Color.Beige
            AV_panel_IT.BringToFront()
            Resize2.Image = My.Resources.previous
            AV_title_ITA.Text = "Chiudi ricerca AZIONI ITALIANE"
            'fine animazione apertura
        Else
            'inizio animazione chiusura
            PanelCompanyProfile.Visible = True
            FrameRicerca.Width = 220
            FrameRicerca.Height = 50
            AV_panel_IT.Width = 100
            AV_panel_IT.Height = 24
            AV_panel_IT.Location = New Drawing.Point(112, 17)
            AV_panel_IT.BorderStyle = BorderStyle.None
            AV_panel_IT.BackColor = Color.Beige
            Resize2.Image = My.Resources.Search_16
            AV_title_ITA.Text = "Azioni italiane"
            'fine animazione chiusura
        End If
    End Sub
    ''' <summary>
    ''' Runs a fresh search and rebuilds the result grid from nothing on every click.
    ''' </summary>
    Private Sub btnBorsaItaliana_Click(sender As Object, e As EventArgs) Handles btnBorsaItaliana.Click

        Dim newKeyword As String = txtKeywordBorsaItaliana.Text
        Dim i As Integer
        Dim HTMLCODE As String = GetHtmlCode(URL_BorsaItalianaSearch(newKeyword))
        Dim newStockArray() As StockPrice = ParseStockSearchData(HTMLCODE)
        Dim newrow As iGRow

        iGridBorsaItaliana.BorderStyle = iGBorderStyle.Flat
        iGridBorsaItaliana.BorderColor = Color.Gray
        iGridBorsaItaliana.BorderWidth = 1

        iGridBorsaItaliana.GridLines.Horizontal.Color = Color.LightGray
        iGridBorsaItaliana.GridLines.Vertical.Color = Color.LightGray

        ' Columns are cleared as well as rows, so the "isin" and "name" keys are re-created each
        ' time; the row-click handler reads cells by these keys.
        iGridBorsaItaliana.Cols.Clear()
        iGridBorsaItaliana.Rows.Clear()

        With iGridBorsaItaliana

            Dim cIsin As iGCol = .Cols.Add
            With cIsin
                .Visible = True
                .Text = "ISIN"
                .Width = 90
                .CellStyle.Type = iGCellType.[Default]
                .CellStyle.ReadOnly = iGBool.True
                .CellStyle.BackColor = Color.LightGray
                .ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleLeft
                .Key = "isin"
            End With

            Dim cName As iGCol = .Cols.Add
            With cName
                .Text = "Nome"
                .Width = 170
                .CellStyle.Type = iGCellType.[Default]
                ' The name column is editable, so a name the user types is what gets copied into
                ' lblStockName on click.
                .CellStyle.ReadOnly = iGBool.False
                .CellStyle.BackColor = Color.White
                .ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleLeft
                .CellStyle.ImageAlign = iGContentAlignment.MiddleLeft
                .Key = "name"
            End With

        End With

        ' A zero-length result array has an upper bound of -1, so the loop adds no rows and the
        ' grid shows only headers.
        For i = 0 To newStockArray.GetUpperBound(0)

            newrow = iGridBorsaItaliana.Rows.Add
            newrow.Cells("isin").Value = newStockArray(i).ISIN
            newrow.Cells("name").Value = newStockArray(i).Name

        Next
    End Sub

    ''' <summary>
    ''' Copies the clicked row into the stock fields, prices it and collapses the search panel.
    ''' </summary>
    Private Sub iGridBorsaItaliana_Click(sender As Object, e As EventArgs) Handles iGridBorsaItaliana.Click
        Dim rowIdx As Integer
        Dim StockRef As StockPrice

        ' CurCell is Nothing when no cell is current, for example on an empty grid, and the
        ' handler then does nothing.
        If IsNothing(iGridBorsaItaliana.CurCell) Then
            Exit Sub
        End If

        rowIdx = iGridBorsaItaliana.CurCell.RowIndex

        ' StockPrice is used as a value here, filled field by field without New.
        StockRef.ISIN = CStr(iGridBorsaItaliana.Cells(rowIdx, "isin").Value)
        StockRef.Name = CStr(iGridBorsaItaliana.Cells(rowIdx, "name").Value)

        AVsymbol.Text = StockRef.ISIN
        lblStockName.Text = StockRef.Name
        ' Currency is fixed to EUR for these stocks; the cross rate is worked out from the
        ' portfolio currency to EUR.
        lblStockCrncy.Text = "EUR"
        lblCrossRate.Text = EUR_FX_CrossRate(PtfCrncy.Text, lblStockCrncy.Text)

        'Impostazione Beta a 1 e categoria Equity EU - Italy
        txtMktStock.Text = "Equity EU - Italy"
        ' Beta and market category are fixed instead of looked up, so benchmarking is switched off
        ' for this stock.
        txtStockBeta.Text = 1
        btnBenchmarking.Enabled = False
        'Ottenere il price dalla pagina HTML di Borsa Italiana
        Dim tempPrice As StockPrice
        tempPrice = GetBorsaItalianaStockPrice(StockRef)
        StockRef.LastPrice = tempPrice.LastPrice
        StockRef.PrezzoUfficiale = tempPrice.PrezzoUfficiale
        StockRef.PriceDate = tempPrice.PriceDate

        ' Uses LastPrice when it is positive, otherwise falls back to PrezzoUfficiale. Prices
        ' above 10 get two decimals and others get three: 12.3456 shows as 12.35, 9.87654 as
        ' 9.877, and exactly 10 as 10.000.
        If StockRef.LastPrice > 0.0# Then

            If StockRef.LastPrice > 10.0# Then
                lblLastPrice.Text = FormatNumber(StockRef.LastPrice, 2)
            Else
                lblLastPrice.Text = FormatNumber(StockRef.LastPrice, 3)
            End If
        Else
            If StockRef.PrezzoUfficiale > 10.0# Then
                lblLastPrice.Text = FormatNumber(StockRef.PrezzoUfficiale, 2)
            Else
                lblLastPrice.Text = FormatNumber(StockRef.PrezzoUfficiale, 3)
            End If
        End If

        'Chiusura della finestra di ricerca di borsa Italiana
        If (AV_panel_IT.Height = 24) Then
            'inizio animazione apertura
            PanelCompanyProfile.Visible = False
            FrameRicerca.Width = 380
            FrameRicerca.Height = 200
            AV_panel_IT.Width = 340
            AV_panel_IT.Height = 175
            AV_panel_IT.Location = New Drawing.Point(6, 17)
            AV_panel_IT.BorderStyle = BorderStyle.FixedSingle
            AV_panel_IT.BackColor = Color.Beige
            AV_panel_IT.BringToFront()
            Resize2.Image = My.Resources.previous
            AV_title_ITA.Text = "Chiudi ricerca AZIONI ITALIANE"
            'fine animazione apertura
        Else
            'inizio animazione chiusura
            PanelCompanyProfile.Visible = True
            FrameRicerca.Width = 220
            FrameRicerca.Height = 50
            AV_panel_IT.Width = 100
            AV_panel_IT.Height = 24
            AV_panel_IT.Location = New Drawing.Point(112, 17)
            AV_panel_IT.BorderStyle = BorderStyle.None
            AV_panel_IT.BackColor = Color.Beige
            Resize2.Image = My.Resources.Search_16
            AV_title_ITA.Text = "Azioni italiane"
            'fine animazione chiusura
        End If
        'chiusura finestra ricerca borsa italiana

    End Sub
    ''' <summary>
    ''' The button text is changed and repainted before the profile request, so the wait message
    ''' shows while the call blocks the form.
    ''' </summary>
    Private Sub btnCompanyProfile_Click(sender As Object, e As EventArgs) Handles btnCompanyProfile.Click
        Dim Profile As CompanyProfile

        btnCompanyProfile.Text = "attendere..."
        btnCompanyProfile.Refresh()
        ' The profile is fetched on every click, including the click that hides the panel.
        Profile = GetAV_CompanyOverview(AVsymbol.Text)
        ' Height 35 marks the collapsed profile panel; expanding sets 190, so clicks alternate
        ' between the two branches.
        If (PanelCompanyProfile.Height = 35) Then
            'ridisplaya il profilo societario
            With PanelCompanyProfile
                .Width = 360
                .Height = 190
                .BorderStyle = BorderStyle.Fixed3D
                .BackColor = Color.WhiteSmoke
                .Location = New Drawing.Point(4, 4)
            End With
            With btnCompanyProfile
                .Image = Nothing
                .Text = "Nascondi profilo societario"
                .Height = 20
            End With
        Else
            'nasconde il profilo societario
            With PanelCompanyProfile
                .Width = 137
                .Height = 35
                .BorderStyle = BorderStyle.None
                .BackColor = Color.Transparent
                .Location = New Drawing.Point(229, 15)
            End With
            With btnCompanyProfile
                .Image = My.Resources.fund_analyser_24
                .Text = "Profilo societario"
                .Height = 29
            End With
        End If

        ' Labels are filled in both branches, so even a hide click refreshes them with the current
        ' symbol's data.
        lblDescrizione.Text = Profile.Description
        lblNome.Text = Profile.Name
        lblBorsa.Text = Profile.Exchange
        lblPaese.Text = Profile.Country
        lblSettore.Text = Profile.Sector
        lblIndustria.Text = Profile.Industry
        ' CStr formats the numbers with the current culture, so decimal separators follow the
        ' machine settings.
        lblPE.Text = CStr(Profile.PE_ratio)
        lblEPS.Text = CStr(Profile.EPS)
        lblDvd.Text = CStr(Profile.DvdPerShare)
        ' FormatPercent multiplies by 100: a yield of 0.035 shows as 3.50%.
        lblDvdYld.Text = FormatPercent(Profile.DvdYield, 2)
        lblTargetPrice.Text = CStr(Profile.ConsensusTargetPrice)

    End Sub

End Class
