' Fills a two-column market grid with the names and codes of one asset class, regresses a chosen
' market against an entered equity ticker, and loads a fund's details and saved benchmark mix into
' a second grid. Choosing an asset class in ComboForce1 rebuilds GridAllMkts1 through one of the
' Add...ToGrid1 methods. Clicking a row then reads that row's code, runs GetRegressionResults over
' a twelve-month window, and shows the market name, adjusted beta and Rho in txtMkt1, txtBeta1 and
' txtRho1. btnForceBench1 copies the shown values onward, so it relies on a row click having
' filled them first. btnFndToMatch works on its own, going from an ISIN and currency through web
' lookups to the rows of GrigliaBenchmark.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles
Imports System.ComponentModel
Imports EvteRio.Windows.iGridLib

Imports System.Math
Imports System.Drawing.Drawing2D


Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds GridAllMkts1 with the fixed list of bond markets, grouped EUR, GBP, emerging and
    ''' USD. The grid shows rows in the order they are added here, whatever the codes are.
    ''' </summary>
    Private Sub AddBondMktsToGrid1()
        ' Clearing first means that picking "Fixed Income" again replaces the list instead of
        ' appending a second copy.
        GridAllMkts1.Rows.Clear()

        'EUR Markets
        '1 riga
        GridAllMkts1.Rows.Add()
        ' Rows.Add appends at the bottom, so Rows.Count - 1 is always the row just added. Column 0
        ' takes the name the user sees.
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Corporates"
        ' Column 1 holds the market code. GridAllMkts1_CellClick reads it back and passes it to
        ' the price lookup, so a code typed wrongly here only shows up as a failed regression.
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU01"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Global"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU02"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Gov. 1-5"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU03"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Gov. 5-10"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU04"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Gov 1-3"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU05"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Gov 3-5"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU06"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Gov 5-7"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU07"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Gov 7-10"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU08"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Gov >10"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU09"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Inflation Linked"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU28"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate A 1-3"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU10"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate A 3-5"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU11"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate A 5-7"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU12"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate A 7-10"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU13"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate AA 1-3"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU14"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate AA 3-5"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU15"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate AA 5-7"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU16"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate AA 7-10"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU17"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate AAA 1-3"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU18"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate AAA 3-5"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU19"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate AAA 5-7"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU20"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate AAA 7-10"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU21"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate BBB 1-3"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU22"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate BBB 3-5"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU23"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate BBB 5-7"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU24"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - corporate BBB 7-10"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU25"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - High Yield"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU26"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond EUR - Convertibles"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OEU27"

        'GBP Bonds
        '1 riga
        GridAllMkts1.Rows.Add()
        ' The GBP rows follow straight after the EUR rows, with no separator row, so the group
        ' comments are the only marker between currencies.
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond GBP - Corp 1-3"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OGB01"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond GBP - Corp 3-5"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OGB02"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond GBP - Corp 5-7"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OGB03"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond GBP - Corp 7-10"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OGB04"

        'Emerging Markets
        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond - Emerging Markets"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OPE01"

        'USD Bond Markets
        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond USD - Corporates"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OUS01"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond USD - Gov. 1-3"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OUS02"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond USD - Gov. 3-7"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OUS05"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond USD - Gov. 7-10"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OUS03"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond USD - Inflation Linked"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OUS07"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond USD - High Yield"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OUS04"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Bond USD - Convertibles"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "OUS06"


    End Sub
    ''' <summary>
    ''' Same append-and-fill pattern as the bond list, giving six commodity rows, the last one
    ''' covering all commodities.
    ''' </summary>
    Private Sub AddCommoditiesToGrid1()
        GridAllMkts1.Rows.Clear()

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Commodities - Agriculture"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MtP01"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Commodities - Energy"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MtP02"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Commodities - Industrial Metals"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MtP03"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Commodities - Livestock"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MtP04"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Commodities - Precious Metals"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MtP05"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Commodities - All"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MtP06"

    End Sub
    ''' <summary>
    ''' Same pattern as the other list builders, giving five regional real-estate rows.
    ''' </summary>
    Private Sub AddRealEstateToGrid1()
        GridAllMkts1.Rows.Clear()

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Real Estate - Asia"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "IMM01"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Real Estate - EuroZone"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "IMM02"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Real Estate - Global"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "IMM03"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Real Estate - UK"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "IMM04"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Real Estate - USA"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "IMM05"

    End Sub


    ''' <summary>
    ''' Same pattern, giving seven money-market rows, one per currency.
    ''' </summary>
    Private Sub AddMoneyMarketsToGrid1()
        GridAllMkts1.Rows.Clear()
        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "EUR Money Market"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MM01"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "USD Money Market"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MM02"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "GBP Money Market"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MM03"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "AUD Money Market"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MM04"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "CAD Money Market"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MM05"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "CHF Money Market"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MM06"

        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "SEK Money Market"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "MM07"
    End Sub
    ''' <summary>
    ''' A single-row list, so the grid holds only one choice for this asset class.
    ''' </summary>
    Private Sub AddPrivateEquityToGrid1()
        GridAllMkts1.Rows.Clear()
        '1 riga
        GridAllMkts1.Rows.Add()
        GridAllMkts1(0, GridAllMkts1.Rows.Count - 1).Value = "Private Equity"
        GridAllMkts1(1, GridAllMkts1.Rows.Count - 1).Value = "Pre01"
    End Sub
    ''' <summary>
    ''' Builds a CandidateBenchmark for one market code against one ticker. It chains three
    ''' PriceFunctions calls: date-aligned prices, then log returns of those pairs, then a linear
    ''' fit whose outputs are copied into the result.
    ''' </summary>
    Private Function GetRegressionResults(ByVal MktCode As String, ByVal Yticker As String) As PublicStructures.CandidateBenchmark

        Dim CandBench As PublicStructures.CandidateBenchmark
        Dim OutPut() As SyncdSeries
        Dim rrd() As PairOfReturns
        Dim reglineare As LinearRegr

        ' The window runs from 13 months before today to 1 month before today. That covers twelve
        ' months and leaves out the most recent month.
        Dim Istart As Date = DateAdd(DateInterval.Month, -13, Today)
        Dim Iclose As Date = DateAdd(DateInterval.Month, -1, Today)

        ' The order is fixed. LogReturns needs the synced series, and SlopeIntercept needs the
        ' return pairs.
        OutPut = PriceFunctions.GetSyncedPrices(MktCode, Yticker, Istart, Iclose)
        rrd = PriceFunctions.LogReturns(OutPut)
        reglineare = PriceFunctions.SlopeIntercept(rrd)

        ' Only the regression outputs and the market identity are set. The other fields of the
        ' structure keep their default values.
        With CandBench
            .MktCode = MktCode
            .Alpha = reglineare.Alfa
            .Beta = reglineare.Beta
            .AdjBeta = reglineare.AdjBeta
            .Rho = reglineare.Rho
            ' The name is looked up again from the code rather than taken from the clicked grid
            ' cell.
            .MktName = GetMktName(.MktCode)
        End With

        Return CandBench

    End Function

    ''' <summary>
    ''' Runs the whole single-market analysis when any cell in a data row is clicked, in either
    ''' column.
    ''' </summary>
    Private Sub GridAllMkts1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridAllMkts1.CellClick

        ' A RowIndex of -1 means the click landed on a header, which has no market code to read.
        If e.RowIndex < 0 Then Exit Sub

        ' The ticker box is checked before any network call, so an empty box never triggers
        ' validation or price downloads.
        If AVsymbol.Text = "" Then
            MsgBox("Please enter a valid equity ticker before running analysis", MsgBoxStyle.Information)
            Exit Sub
        End If

        'verifica se il ticker AV è valido
        LblValidation.Text = "Validating AV ticker..."
        ' Validation runs before the regression. An invalid ticker stops here and clears the
        ' status label that was just set.
        If YahooValidTicker(AVsymbol.Text) = False Then
            MsgBox("Invalid AV ticker", MsgBoxStyle.Information)
            LblValidation.Text = ""
            Exit Sub
        End If
        LblValidation.Text = ""

        ' Clears any values copied by btnForceBench1 earlier, so they cannot sit next to results
        ' for a different market.
        txtMktStock.Text = ""
        txtStockBeta.Text = ""

        lblStatus2.Text = "analysing..."
        ' Refresh repaints the label at once. The regression below runs on the UI thread, and
        ' without the repaint the text might not appear until the work is done.
        lblStatus2.Refresh()

        Dim rowidx As Integer
        Dim MktCode As String
        Dim MktName As String
        Dim Yticker As String = AVsymbol.Text

        ' The row comes from the event arguments, not from the current cell. Column 1 must hold
        ' the market code and column 0 the display name, as every Add...ToGrid1 method writes
        ' them.
        rowidx = e.RowIndex
        MktCode = GridAllMkts1.Item(1, rowidx).Value
        MktName = GridAllMkts1.Item(0, rowidx).Value

        ' This is where the price download and the regression happen, so the click handler waits
        ' here until the work is done.
        Dim Results As PublicStructures.CandidateBenchmark = (GetRegressionResults(MktCode, Yticker))
        txtMkt1.Text = MktName
        ' The beta box shows AdjBeta, not the raw Beta, rounded to 4 decimals. Rho is rounded to
        ' 3.
        txtBeta1.Text = FormatNumber(Results.AdjBeta, 4)
        txtRho1.Text = FormatNumber(Results.Rho, 3)

        lblStatus2.Text = ""

    End Sub

    ''' <summary>
    ''' Maps the combo text to a list builder. Text that matches none of the five captions leaves
    ''' the grid as it was.
    ''' </summary>
    Private Sub ComboForce1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboForce1.SelectedIndexChanged
        ' The comparison is exact and case-sensitive, so the captions in the combo must match
        ' these strings character for character.
        If ComboForce1.Text = "Equities" Then
            GridAllMkts1.Rows.Clear()
            AddEquitiesToGrid1()
        End If
        If ComboForce1.Text = "Fixed Income" Then
            GridAllMkts1.Rows.Clear()
            AddBondMktsToGrid1()
        End If

        If ComboForce1.Text = "Commodities" Then
            GridAllMkts1.Rows.Clear()
            AddCommoditiesToGrid1()
        End If

        If ComboForce1.Text = "Private Equity" Then
            GridAllMkts1.Rows.Clear()
            AddPrivateEquityToGrid1()
        End If

        If ComboForce1.Text = "Real Estate" Then
            GridAllMkts1.Rows.Clear()
            AddRealEstateToGrid1()
        End If

    End Sub

    ''' <summary>
    ''' Copies the market and beta shown from the last row click into the stock fields, then moves
    ''' TabEquityBench to its second page (index 1). If no row has been clicked, whatever those
    ''' boxes hold is copied.
    ''' </summary>
    Private Sub btnForceBench1_Click(sender As Object, e As EventArgs) Handles btnForceBench1.Click
        txtMktStock.Text = txtMkt1.Text
        txtStockBeta.Text = txtBeta1.Text
        TabEquityBench.SelectedIndex = 1
    End Sub
    ''' <summary>
    ''' Loads a fund by ISIN and currency, fills the fund labels, and, if a benchmark is already
    ''' saved for the fund, builds an editable grid of its components.
    ''' </summary>
    Private Sub btnFndToMatch_Click(sender As Object, e As EventArgs) Handles btnFndToMatch.Click

        lblFndCrncy.Text = ""
        lblFndIsin.Text = ""
        lblFndName.Text = ""
        txtFndPrice.Text = ""
        txtNavDate.Text = ""
        ' iGrid columns are cleared as well as rows, because the grid's columns are rebuilt from
        ' scratch further down.
        GrigliaBenchmark.Rows.Clear()
        GrigliaBenchmark.Cols.Clear()

        '-------------------------
        'controlla Isin e preleva raccomandazione
        Dim FndIsin As String = txtFndIsin.Text
        Dim FndCrncy As String = txtFndCrncy.Text

        ' Only the length is checked, so any 12-character text passes on to the web lookups.
        If FndIsin = "" Or Len(FndIsin) <> 12 Then
            MsgBox("Please, enter a valid ISIN code (12 chrs)", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'recupera la riga con tutte le informazioni del fondo
        Dim MyFndUrl As String = WebFunctions.GetFundUrl(FndIsin, FndCrncy)
        Dim MyFndName As String = WebFunctions.GetFundName(FndIsin, FndCrncy)
        '-------------------------

        '----------formatta per Morningstar
        Dim outPut1 As Fund
        Dim FndLoadedMsg As String
        Dim ExistingbenchMsg As String
        Dim CurrBenchListMF() As PublicStructures.BenchMarksList

        ' A missing URL lets the user go on with manual entry. The labels are filled from the
        ' input boxes and the fund name is left empty.
        If MyFndUrl = "no data" Then
            ' Messaggio se non troviamo il fondo nel DB
            FndLoadedMsg = "Il fondo con ISIN " & FndIsin & " non è presente nel database di Ixrolio.it" & vbCr
            FndLoadedMsg = FndLoadedMsg & "Usare il pulsante 'Submit FUND' " & vbCr
            FndLoadedMsg = FndLoadedMsg & "per richiederne l'inserimento" & vbCr
            MsgBox(FndLoadedMsg, MsgBoxStyle.Information)

            MsgBox("E' possibile proseguire inserendo le informazioni del fondo manualmente", MsgBoxStyle.Information)
            ' Submission is enabled only on this path, where no fund record was found.
            btnSubmitFund.Enabled = True            'abilita il tasto della sottomissione

            lblFndCrncy.Text = txtFndCrncy.Text
            lblFndName.Text = ""
            lblFndIsin.Text = txtFndIsin.Text

        Else

            'lookup
            'recupera le informazioni in base ai dati che sono stati inseriti
            outPut1 = WebFunctions.MorningstarIT_basic(MyFndUrl)

            'assegna le informazioni nelle textbox
            lblFndCrncy.Text = outPut1.CRNCY
            ' When the stored name lookup fails, the name from the fund page is used with "amp;"
            ' removed, which turns "A &amp; B" into "A & B".
            If MyFndName = "no data" Then
                lblFndName.Text = Replace(outPut1.NAME, "amp;", "&")
            Else
                lblFndName.Text = MyFndName
            End If

            lblFndIsin.Text = outPut1.ISIN
            txtFndPrice.Text = outPut1.PRICE_VAL
            ' The NAV date is shown in the long date format of the current culture.
            txtNavDate.Text = FormatDateTime(outPut1.PRICE_DT, DateFormat.LongDate)

            '-----------------------
            'CARICA BENCHMARK GIà ASSEGNATI A QUESTO FONDO
            CurrBenchListMF = GetSavedBenchmarkFund(FndIsin, FndCrncy, True)
            ' Only the first element is tested. An empty AssetName there is taken to mean that no
            ' benchmark is saved for this fund.
            If CurrBenchListMF(0).AssetName = "" Then
                'messaggio benchmark non trovato per questo fondo
                ExistingbenchMsg = "Please assign a benchmark replica to current fund" & vbCr
                ExistingbenchMsg = ExistingbenchMsg & "Use automatic benchmarking tool or the fund analyzer tool"
                MsgBox(ExistingbenchMsg, MsgBoxStyle.OkOnly, "Choose a benchmark")

                ' Sends the user to the second page of TabControl2 to pick a benchmark.
                TabControl2.SelectedIndex = 1

            Else

                '-----------------------------------
                'costruisce griglia benchmarks
                Dim FundBenchmarksForm As New iGDropDownList

                ' The dropdown list built here is attached below to the MktName column, so each
                ' name cell can be edited by picking from it.
                FundBenchmarksForm = BuildMktsList()

                Dim grid As iGrid = GrigliaBenchmark

                'set grid properties and columns
                grid.Header.Visible = False
                ' Only the data cells are shown, with no column header and no row header.
                grid.RowHeader.Visible = False
                grid.Cols.Clear()
                grid.Rows.Clear()
                grid.BorderStyle = 3
                grid.RowHeader.Visible = False

                grid.GridLines.Horizontal.DashStyle = DashStyle.Solid
                grid.GridLines.Horizontal.Width = 1
                grid.GridLines.Horizontal.Color = Color.LightGray
                grid.GridLines.Vertical.Width = 1
                grid.GridLines.Vertical.Color = Color.LightGray
                grid.BackColor = Color.LightYellow
                grid.BorderStyle = 3

                'primo campo dell'array, col=0
                Dim dvSourceCol As iGCol = grid.Cols.Add()
                ' Column "Remove" is a 20-pixel read-only image column. The rows below set each of
                ' its cells to an image from ImageList1.
                dvSourceCol.CellStyle.ImageList = ImageList1
                dvSourceCol.CellStyle.BackColor = Color.White
                dvSourceCol.CellStyle.SingleClickEdit = 0
                dvSourceCol.CellStyle.ReadOnly = 1
                dvSourceCol.Width = 20
                dvSourceCol.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
                dvSourceCol.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                ' Cells are later reached by these keys, not by position, so renaming a key means
                ' changing every Cells("...") call that uses it.
                dvSourceCol.Key = "Remove"

                'secondo campo dell'array, col=1
                dvSourceCol = grid.Cols.Add()
                dvSourceCol.Width = 50
                dvSourceCol.CellStyle.SingleClickEdit = 1
                dvSourceCol.CellStyle.Type = iGCellType.Text
                dvSourceCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
                ' Weight cells hold text, so the value shown is a formatted percent string, not a
                ' number.
                dvSourceCol.Key = "Weight"

                'terzo campo dell'array, col=2
                dvSourceCol = grid.Cols.Add()
                dvSourceCol.Width = 200

                dvSourceCol.CellStyle.DropDownControl = FundBenchmarksForm
                dvSourceCol.CellStyle.SingleClickEdit = 1
                dvSourceCol.CellStyle.Type = iGCellType.Text
                dvSourceCol.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                dvSourceCol.CellStyle.ReadOnly = 0
                ' MktName and MktCode are both editable text, so the two can be changed apart from
                ' each other.
                dvSourceCol.Key = "MktName"

                'quarto campo dell'array, col=3
                dvSourceCol = grid.Cols.Add()
                dvSourceCol.Width = 50
                dvSourceCol.CellStyle.SingleClickEdit = 1
                dvSourceCol.CellStyle.Type = iGCellType.Text
                dvSourceCol.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                dvSourceCol.CellStyle.ReadOnly = 0
                dvSourceCol.Key = "MktCode"

                'carica dati esistenti nel grido
                If CurrBenchListMF(0).CurrBenchCode <> "" And CurrBenchListMF(0).CurrBenchWgh > 0 Then
                    ' The row load needs a non-empty code and a positive weight in the first
                    ' element. When it passes, every element from 0 up to the upper bound is
                    ' added, with no check on the later ones.
                    Dim nbencMF As Integer = CurrBenchListMF.GetUpperBound(0)
                    For r As Integer = 0 To nbencMF
                        Dim dvRow As iGRow = grid.Rows.Add()
                        dvRow.AutoHeight()

                        dvRow.Cells("Remove").ImageList = ImageList1
                        ' Every loaded row gets the same image index in the Remove column.
                        dvRow.Cells("Remove").ImageIndex = 33

                        ' A weight of exactly 1 is shown with one decimal, so it reads as 100.0%.
                        ' Any other weight gets two decimals, so 0.35 becomes 35.00%, with the
                        ' decimal sign taken from the current culture.
                        If CurrBenchListMF(r).CurrBenchWgh = 1 Then dvRow.Cells("Weight").Value = FormatPercent(CurrBenchListMF(r).CurrBenchWgh, 1)
                        If CurrBenchListMF(r).CurrBenchWgh <> 1 Then dvRow.Cells("Weight").Value = FormatPercent(CurrBenchListMF(r).CurrBenchWgh, 2)
                        ' The name column is rebuilt from the saved code through GetMktName, so it
                        ' matches the lookup used for the regression results.
                        dvRow.Cells("MktName").Value = GetMktName(CurrBenchListMF(r).CurrBenchCode)
                        dvRow.Cells("MktCode").Value = CurrBenchListMF(r).CurrBenchCode
                    Next
                End If


            End If
        End If

    End Sub

End Class
