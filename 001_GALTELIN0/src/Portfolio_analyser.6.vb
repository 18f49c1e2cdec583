' Checks a market name against a fixed list of allowed categories, and lets the user copy the
' selected row of the equity markets grid into the stock market and beta text boxes on the form.
' Option Strict Off is what lets the click handler assign untyped cell values straight to a String
' and a Double. Without it, those lines would need explicit conversions to compile. The two
' routines share only the form's controls. Neither calls the other in this code.
Option Strict Off
Imports System.Math
Imports System.Drawing.Color
Imports EvteRio.Windows.iGridLib
Imports System.Data.OleDb
Imports System.Globalization.CultureInfo
Imports Microsoft.Office.Interop

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when MktName equals one of the literal names below. Anything else returns
    ''' False, including a name with extra spaces or different spelling. A Nothing argument compares
    ''' as an empty string in VB, so it also gives False.
    ''' </summary>
    Private Function IsValidMktName(MktName As String) As Boolean
        ' The flag starts False and is only ever set to True. Every test below runs without an
        ' early exit, so the order of the lines does not change the result.
        Dim IsValid As Boolean = False

        ' Each name must match character for character, in spelling and punctuation, as written
        ' here. For example, "Equity EU - Netherland" passes, but "Equity EU - Netherlands" does
        ' not.
        If MktName = "Equity EU - Large cap" Then IsValid = True
        If MktName = "Equity EU - Mid cap" Then IsValid = True

        If MktName = "Equity EU - Austria" Then IsValid = True
        If MktName = "Equity EU - Belgium" Then IsValid = True
        If MktName = "Equity EU - Denmark" Then IsValid = True
        If MktName = "Equity EU - France" Then IsValid = True
        If MktName = "Equity EU - Germany" Then IsValid = True
        If MktName = "Equity EU - Italy" Then IsValid = True
        If MktName = "Equity EU - Netherland" Then IsValid = True
        If MktName = "Equity EU - Norway" Then IsValid = True
        If MktName = "Equity EU - Spain" Then IsValid = True
        If MktName = "Equity EU - Sweden" Then IsValid = True
        If MktName = "Equity EU - Swizerland" Then IsValid = True
        If MktName = "Equity EU - UK" Then IsValid = True

        'SETTORI EU
        If MktName = "Equity EUR - Automobiles & Parts" Then IsValid = True
        If MktName = "Equity EUR - Banks" Then IsValid = True
        If MktName = "Equity EUR - Basic Resources" Then IsValid = True
        If MktName = "Equity EUR - Chemicals" Then IsValid = True
        If MktName = "Equity EUR - Construction and Materials" Then IsValid = True
        If MktName = "Equity EUR - Financial Services" Then IsValid = True
        If MktName = "Equity EUR - Food and Bev" Then IsValid = True
        If MktName = "Equity EUR - Health Care" Then IsValid = True
        If MktName = "Equity EUR - Industrial Goods and Serv" Then IsValid = True
        If MktName = "Equity EUR - Insurance" Then IsValid = True
        If MktName = "Equity EUR - Media" Then IsValid = True
        If MktName = "Equity EUR - Oil and Gas" Then IsValid = True
        If MktName = "Equity EUR - Pers. And Houshold Goods" Then IsValid = True
        If MktName = "Equity EUR - Retail" Then IsValid = True
        If MktName = "Equity EUR - Technology" Then IsValid = True
        If MktName = "Equity EUR - Telecom" Then IsValid = True
        If MktName = "Equity EUR - Travel and Leisure" Then IsValid = True
        If MktName = "Equity EUR - Utilities" Then IsValid = True

        'NORTH AMERICA
        If MktName = "Equity - Canada" Then IsValid = True
        If MktName = "Equity USA - Large cap" Then IsValid = True
        If MktName = "Equity USA - Mid cap" Then IsValid = True
        If MktName = "Equity USA - Small cap" Then IsValid = True
        'SETTORI USA
        If MktName = "Equity USA - Consumer" Then IsValid = True
        If MktName = "Equity USA - Financial Services" Then IsValid = True
        If MktName = "Equity USA - Health/Biotechnology" Then IsValid = True
        If MktName = "Equity USA - Industrials" Then IsValid = True
        If MktName = "Equity USA - Technology" Then IsValid = True
        If MktName = "Equity USA - Utilities" Then IsValid = True

        'REAL ESTATE
        If MktName = "Real Estate - Global" Then IsValid = True
        If MktName = "Real Estate - EuroZone" Then IsValid = True
        If MktName = "Real Estate - USA" Then IsValid = True
        If MktName = "Real Estate - Asia" Then IsValid = True
        If MktName = "Real Estate - UK" Then IsValid = True

        'MONTARIO
        If MktName = "EUR Money Market" Then IsValid = True
        If MktName = "AUD Money Market" Then IsValid = True
        If MktName = "CAD Money Market" Then IsValid = True
        If MktName = "CHF Money Market" Then IsValid = True
        If MktName = "GBP Money Market" Then IsValid = True
        If MktName = "SEK Money Market" Then IsValid = True
        If MktName = "USD Money Market" Then IsValid = True

        'COMMODITIES
        If MktName = "Commodities - All" Then IsValid = True
        If MktName = "Commodities - Energy" Then IsValid = True
        If MktName = "Commodities - Precious Metals" Then IsValid = True
        If MktName = "Commodities - Industrial Metals" Then IsValid = True
        If MktName = "Commodities - Agriculture" Then IsValid = True
        If MktName = "Commodities - Livestock" Then IsValid = True

        'BOND EUR
        If MktName = "Bond EUR - Global" Then IsValid = True
        If MktName = "Bond EUR - Corporates" Then IsValid = True
        If MktName = "Bond EUR - High Yield" Then IsValid = True
        If MktName = "Bond USD - High Yield" Then IsValid = True
        If MktName = "Bond - Emerging Markets" Then IsValid = True

        ' "Bond EUR - Gov. 1-5" has a period after "Gov", while "Bond EUR - Gov 1-3" has none.
        ' They are separate entries, and the input must carry or omit the period exactly as
        ' listed.
        If MktName = "Bond EUR - Gov. 1-5" Then IsValid = True
        If MktName = "Bond EUR - Gov 1-3" Then IsValid = True
        If MktName = "Bond EUR - Gov 3-5" Then IsValid = True
        If MktName = "Bond EUR - Gov. 5-10" Then IsValid = True
        If MktName = "Bond EUR - Gov 5-7" Then IsValid = True
        If MktName = "Bond EUR - Gov 7-10" Then IsValid = True
        If MktName = "Bond EUR - Gov >10" Then IsValid = True
        If MktName = "Bond EUR - Inflation Linked" Then IsValid = True

        If MktName = "Bond EUR - corporate AAA 1-3" Then IsValid = True
        If MktName = "Bond EUR - corporate AAA 3-5" Then IsValid = True
        If MktName = "Bond EUR - corporate AAA 5-7" Then IsValid = True
        If MktName = "Bond EUR - corporate AAA 7-10" Then IsValid = True
        If MktName = "Bond EUR - corporate AA 1-3" Then IsValid = True
        If MktName = "Bond EUR - corporate AA 3-5" Then IsValid = True
        If MktName = "Bond EUR - corporate AA 5-7" Then IsValid = True
        If MktName = "Bond EUR - corporate AA 7-10" Then IsValid = True
        If MktName = "Bond EUR - corporate A 1-3" Then IsValid = True
        If MktName = "Bond EUR - corporate A 3-5" Then IsValid = True
        If MktName = "Bond EUR - corporate A 5-7" Then IsValid = True
        If MktName = "Bond EUR - corporate A 7-10" Then IsValid = True
        If MktName = "Bond EUR - corporate BBB 1-3" Then IsValid = True
        If MktName = "Bond EUR - corporate BBB 3-5" Then IsValid = True
        If MktName = "Bond EUR - corporate BBB 5-7" Then IsValid = True
        If MktName = "Bond EUR - corporate BBB 7-10" Then IsValid = True
        If MktName = "Bond EUR - Convertibles" Then IsValid = True

        'BOND USD
        If MktName = "Bond USD - Gov. 1-3" Then IsValid = True
        If MktName = "Bond USD - Gov. 7-10" Then IsValid = True
        If MktName = "Bond USD - Corporates" Then IsValid = True
        If MktName = "Bond USD - Convertibles" Then IsValid = True
        If MktName = "Bond USD - Gov. 3-7" Then IsValid = True
        If MktName = "Bond USD - Inflation Linked" Then IsValid = True

        'BOND GBP
        If MktName = "Bond GBP - Corp 1-3" Then IsValid = True
        If MktName = "Bond GBP - Corp 3-5" Then IsValid = True
        If MktName = "Bond GBP - Corp 5-7" Then IsValid = True
        If MktName = "Bond GBP - Corp 7-10" Then IsValid = True

        'ASIA
        If MktName = "Equity Asia Pacific ex Japan" Then IsValid = True

        'ASIA_GEOGRAFICA
        If MktName = "Equity Asia - Japan" Then IsValid = True
        If MktName = "Equity Asia - Australia" Then IsValid = True
        If MktName = "Equity Asia - Hong Kong" Then IsValid = True
        If MktName = "Equity Asia - Singapore" Then IsValid = True

        'EMERGING MARKETS
        'GEOGRAFICA
        If MktName = "Equity Em. Mkts - Global" Then IsValid = True
        If MktName = "Equity Em. Mkts - Eastern Europe" Then IsValid = True
        If MktName = "Equity Em. Mkts - Middle East" Then IsValid = True
        If MktName = "Equity Em. Mkts - Latin America" Then IsValid = True
        If MktName = "Equity Em. Mkts - Brazil" Then IsValid = True
        If MktName = "Equity Em. Mkts - China" Then IsValid = True
        If MktName = "Equity Em. Mkts - India" Then IsValid = True
        If MktName = "Equity Em. Mkts - Korea" Then IsValid = True
        If MktName = "Equity Em. Mkts - Russia" Then IsValid = True
        If MktName = "Equity Em. Mkts - South Africa" Then IsValid = True
        If MktName = "Equity Em. Mkts - Taiwan" Then IsValid = True
        If MktName = "Equity Em. Mkts - Thailand" Then IsValid = True
        If MktName = "Equity Em. Mkts - Turkey" Then IsValid = True

        'Private Equity
        If MktName = "Private Equity" Then IsValid = True

        'GLOBAL SECTOR
        If MktName = "Equity Global - Cons. Discret." Then IsValid = True
        If MktName = "Equity Global - Consumer Staples" Then IsValid = True
        If MktName = "Equity Global - Energy" Then IsValid = True
        If MktName = "Equity Global - Financial" Then IsValid = True
        ' Accepted only with the spelling "Helathcare" shown. "Equity Global - Healthcare" would
        ' return False.
        If MktName = "Equity Global - Helathcare" Then IsValid = True
        If MktName = "Equity Global - Industrial Goods" Then IsValid = True
        If MktName = "Equity Global - Infrastructure" Then IsValid = True
        If MktName = "Equity Global - Technology" Then IsValid = True
        If MktName = "Equity Global - Telecom" Then IsValid = True
        If MktName = "Equity Global - Utilities" Then IsValid = True

        'WORLD
        If MktName = "Equity Global World Index" Then IsValid = True

        'THEME
        If MktName = "Equity Theme - Ageing Population" Then IsValid = True
        ' The comma inside "AI, Robotics" is part of the name, so a caller must keep it when
        ' building the string.
        If MktName = "Equity Theme - AI, Robotics" Then IsValid = True
        If MktName = "Equity Theme - Clean Energy" Then IsValid = True
        If MktName = "Equity Theme - Digital Security" Then IsValid = True
        If MktName = "Equity Theme - Healthcare Innovation" Then IsValid = True
        If MktName = "Equity Theme - Smart Mobility" Then IsValid = True
        If MktName = "Equity Theme - Water" Then IsValid = True

        ' One pass through the list compares MktName against every entry, so the cost grows with
        ' the length of the list even after a match is found.
        Return IsValid
    End Function

    ''' <summary>
    ''' Copies the market name and beta from the grid's current row into txtMktStock and
    ''' txtStockBeta. It writes nothing else.
    ''' </summary>
    Private Sub btnSelect1_Click(sender As Object, e As EventArgs) Handles btnSelect1.Click
        ' An empty grid has no row to read, so the handler leaves both text boxes unchanged.
        If GridEqtyMkts.RowCount < 1 Then Exit Sub

        ' The row comes from the current cell, not from a row selection. When no cell is current,
        ' -1 stands for "nothing chosen" and triggers the message below.
        Dim rowIdx As Integer = If(GridEqtyMkts.CurrentCell Is Nothing, -1, GridEqtyMkts.CurrentCell.RowIndex)

        If rowIdx < 0 Then
            ' The message is shown in Italian. It says no market is selected and asks the user to
            ' click the row header.
            MsgBox("Nessun mercato selezionato (cliccare sull'intestazione di riga)", vbInformation)
            Exit Sub
        End If

        ' With Option Strict Off, the cell's Object value is converted to String implicitly. An
        ' empty cell becomes Nothing, and txtMktStock is then cleared.
        Dim MktN As String = GridEqtyMkts(1, rowIdx).Value
        ' The implicit conversion to Double turns an empty (Nothing) cell into 0. A value that
        ' cannot be read as a number, such as non-numeric text or DBNull, raises an
        ' InvalidCastException, and the text boxes are left as they were.
        Dim StockBeta As Double = GridEqtyMkts(4, rowIdx).Value

        txtMktStock.Text = MktN
        ' FormatNumber rounds to four decimals and uses the current culture's separators. For
        ' example, 1.234567 is shown as "1.2346", and a missing beta read as 0 appears as
        ' "0.0000".
        txtStockBeta.Text = FormatNumber(StockBeta, 4)
    End Sub

End Class
