' Builds the customer grid on the management form and prepares per-client portfolio data.
' LoadPtfList reads the saved user settings to find the stored portfolio file and returns only the
' portfolios whose client code matches. GetGroupedPortfolioTris can first mark a portfolio to
' market with online FX and price lookups. It then sums each position's beta-adjusted exposure by
' reference market and turns those sums into weights of the total. PopulateListOfClients rebuilds
' the grid's columns from scratch before adding one row per stored customer, so calling it again
' refreshes the list.
Partial Public Class ManageCustomers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the saved portfolios that belong to ClientCode, copied into a new array that grows
    ''' one cell per match. The file location is not passed in; it is taken from the current user
    ''' settings on every call.
    ''' </summary>
    Private Function LoadPtfList(ByVal ClientCode As Integer) As PublicStructures.SavedPortfolio()

        Dim CurrentSettings As PublicStructures.UserSettings
        CurrentSettings = DataBaseFunctions.GetSavedUserSettings

        Dim SavedPortfolios() As PublicStructures.SavedPortfolio
        SavedPortfolios = ClientPortfolioFunctions.GetListOfPortfolios(CurrentSettings.CptfPath, CurrentSettings.CptfFile)

        Dim SelectedPortfolios() As PublicStructures.SavedPortfolio


        ' A missing portfolio list skips the scan, so the function returns Nothing.
        If Not IsNothing(SavedPortfolios) Then

            ' Scorro tutte tutte le .cptf del disco ...

            For i = 0 To SavedPortfolios.GetUpperBound(0)

                ' Se el portafoglio ha un codice tutto ok
                If SavedPortfolios(i).ClientCode <> "" Then

                    ' Se trovo un portafoglio appartenente al cliente specificato ...
                    If SavedPortfolios(i).ClientCode = ClientCode Then


                        ' The first match allocates the array; each later match grows it by one
                        ' with ReDim Preserve. If nothing matches, SelectedPortfolios stays
                        ' Nothing and that is what the caller receives.
                        If IsNothing(SelectedPortfolios) Then
                            ' Se e' il primo portafoglio inizializzo l'array
                            ReDim SelectedPortfolios(0)

                            ' Only these seven fields are carried over; any other member of the
                            ' structure keeps its default value in the result.
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).ClientCode = SavedPortfolios(i).ClientCode
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).ClientRiskProfile = SavedPortfolios(i).ClientRiskProfile
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).FirstDate = SavedPortfolios(i).FirstDate
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).ListOfReviews = SavedPortfolios(i).ListOfReviews
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).NumOfReviews = SavedPortfolios(i).NumOfReviews
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).PtfCrncy = SavedPortfolios(i).PtfCrncy
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).PtfName = SavedPortfolios(i).PtfName
                        Else

                            ' Redim dell'array con aggiunta di 1 cella 
                            ReDim Preserve SelectedPortfolios(SelectedPortfolios.GetUpperBound(0) + 1)

                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).ClientCode = SavedPortfolios(i).ClientCode
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).ClientRiskProfile = SavedPortfolios(i).ClientRiskProfile
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).FirstDate = SavedPortfolios(i).FirstDate
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).ListOfReviews = SavedPortfolios(i).ListOfReviews
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).NumOfReviews = SavedPortfolios(i).NumOfReviews
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).PtfCrncy = SavedPortfolios(i).PtfCrncy
                            SelectedPortfolios(SelectedPortfolios.GetUpperBound(0)).PtfName = SavedPortfolios(i).PtfName
                        End If

                    End If
                End If

            Next
        End If


        ' Callers must handle Nothing, which covers both "no saved portfolios" and "no portfolio
        ' for this client".
        Return SelectedPortfolios

    End Function
    ''' <summary>
    ''' Groups portfolio lines by reference market and returns one allocation entry per market,
    ''' weighted by share of total exposure. The updates made when m2m is True are written into the
    ''' elements of the passed array, so the caller sees the new FX rates, prices and exposures.
    ''' </summary>
    Private Function GetGroupedPortfolioTris(ByVal portfolio() As PublicStructures.ClientPortfolio, ByVal m2m As Boolean) As PublicStructures.AssetAllocation()

        Dim OutputTris() As PublicStructures.AssetAllocation
        Dim RefTris() As PublicStructures.ReferenceBenchmark
        Dim CurPrice As Double
        Dim ListOfPrices() As PublicStructures.MktPrices
        Dim TotalPtfValue As Double
        Dim BondInfo As PublicStructures.BondInfo


        ' With m2m False, or with no internet connection, no lookups happen and the grouping uses
        ' the RefMktAdjExposure values already stored in each line.
        If m2m = True Then
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Aggiorno il Portfolio con il FX Rate rispetto a EUR
            ' e i valori degli asset ...
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If WebFunctions.InternetConnection = True Then

                For i = 0 To portfolio.GetUpperBound(0)

                    ' Assegno il FX Rate rispetto a EUR .... 
                    portfolio(i).FxCrossRate = YahooFunctions.EUR_FX_CrossRate(portfolio(i).PtfCrncy, portfolio(i).AssetCrncy)

                    ' Reset per line so a price found for the previous asset cannot leak into this
                    ' one.
                    CurPrice = 0

                    Select Case portfolio(i).AssetType

                        Case "Single stock"

                            CurPrice = YahooFunctions.GetYLastPrice(portfolio(i).AssetID)

                            ' A lookup that yields zero or less leaves the previously stored
                            ' LastPrice in place.
                            If IsNumeric(CurPrice) And CurPrice > 0 Then
                                portfolio(i).LastPrice = CurPrice
                            End If

                        Case "Fund"

                            ListOfPrices = WebFunctions.GetFndEtpPrices(portfolio(i).AssetID, portfolio(i).AssetCrncy)
                            ' The last element of the returned price series is taken as the
                            ' current price.
                            If Not IsNothing(ListOfPrices) Then CurPrice = ListOfPrices(ListOfPrices.GetUpperBound(0)).PriceVal

                            If IsNumeric(CurPrice) And CurPrice > 0 Then
                                portfolio(i).LastPrice = CurPrice
                            End If

                        Case "ETP"

                            ListOfPrices = WebFunctions.GetFndEtpPrices(portfolio(i).AssetID, portfolio(i).AssetCrncy)

                            ' 20170921 Problema con NYSE trama di prezzi zero inseriti nello storico
                            If Not IsNothing(ListOfPrices) Then CurPrice = ListOfPrices(ListOfPrices.GetUpperBound(0)).PriceVal

                            If IsNumeric(CurPrice) And CurPrice > 0 Then
                                portfolio(i).LastPrice = CurPrice
                            End If

                        Case "Bond"
                            ''''''''''''''''''''''''''''''''''''''''''
                            ' Separo le diverse piattaforme ed eseguo
                            ' lo scraping in ordine di conversione ...
                            ''''''''''''''''''''''''''''''''''''''''''
                            BondInfo = WebFunctions.GetEuroMotPrice(portfolio(i).AssetID)
                            If IsNumeric(BondInfo.LastPrice) And BondInfo.LastPrice > 0 Then
                                CurPrice = BondInfo.LastPrice

                            Else
                                BondInfo = WebFunctions.GetBerlinPrice(portfolio(i).AssetID)

                                If IsNumeric(BondInfo.LastPrice) And BondInfo.LastPrice > 0 Then
                                    CurPrice = BondInfo.LastPrice

                                Else
                                    BondInfo = WebFunctions.GetEtlxPrice(portfolio(i).AssetID)

                                    If IsNumeric(BondInfo.LastPrice) And BondInfo.LastPrice > 0 Then
                                        CurPrice = BondInfo.LastPrice

                                    Else
                                    End If

                                End If
                            End If

                            If CurPrice > 0 Then
                                ' The bond quote is scaled down by 100 before it is stored, e.g. a
                                ' quote of 98.5 becomes 0.985.
                                portfolio(i).LastPrice = CurPrice / 100
                            End If

                        Case Else
                            ' Unknown asset types skip the recomputation below, so their exposure
                            ' stays as it was.
                            Continue For
                    End Select

                    ' Ricalcolo il controvalore con il nuovo valore del Price
                    portfolio(i).LastPriceAdj = portfolio(i).LastPrice / portfolio(i).FxCrossRate
                    ' GBp is pence, so the value becomes pounds: LastPrice 250 with FxCrossRate
                    ' 0.85 gives 294.12, then 2.9412.
                    If portfolio(i).AssetCrncy = "GBp" Then portfolio(i).LastPriceAdj = portfolio(i).LastPriceAdj / 100

                    ' Exposure is quantity times adjusted price times beta: 100 units at 2.9412
                    ' with beta 1.2 gives 352.94.
                    portfolio(i).RefMktAdjExposure = portfolio(i).Qty * portfolio(i).LastPriceAdj * portfolio(i).Beta
                Next

            End If



        End If


        ' Genero un array che raggruppa il portafoglio per
        ' benchmark riportando il valore del controvalore 
        ' in EUR dei mercati ... 
        TotalPtfValue = 0

        ' The total runs over every line, including unpriced ones, and is the denominator for the
        ' weights below.
        For i = 0 To portfolio.GetUpperBound(0)
            TotalPtfValue = TotalPtfValue + portfolio(i).RefMktAdjExposure
        Next

        ' Each line either adds to an existing market entry or appends a new one, so markets keep
        ' the order in which they first appear.
        For j = 0 To portfolio.GetUpperBound(0)
            ' Se l'array richiesto è vuoto procedi ....
            If IsNothing(RefTris) Then
                ' Inizializzo l'array ....
                ReDim RefTris(0)

                RefTris(RefTris.GetUpperBound(0)).BenchmarkName = portfolio(j).RefMarket
                RefTris(RefTris.GetUpperBound(0)).RefCrncy = portfolio(j).PtfCrncy
                RefTris(RefTris.GetUpperBound(0)).TtlRefCrncyAmnt = portfolio(j).RefMktAdjExposure
            Else
                ''''''''''''''''''''''''''''''''''''''
                '    VERIFICO SE ESISTE IL MERCATO
                ''''''''''''''''''''''''''''''''''''''

                For z = 0 To RefTris.GetUpperBound(0)
                    If portfolio(j).RefMarket = RefTris(z).BenchmarkName Then
                        RefTris(z).TtlRefCrncyAmnt = RefTris(z).TtlRefCrncyAmnt + portfolio(j).RefMktAdjExposure
                        ' The currency is overwritten by the latest matching line, so a market
                        ' ends up with the currency of its last position.
                        RefTris(z).RefCrncy = portfolio(j).PtfCrncy
                        ' Esecuzione del c o m m a n d   E X I T   F O R
                        GoTo myExitFor
                    End If
                Next z

                ' This runs only when the inner loop found no matching market; a match jumps past
                ' it to myExitFor.
                ReDim Preserve RefTris(RefTris.GetUpperBound(0) + 1)
                RefTris(RefTris.GetUpperBound(0)).BenchmarkName = portfolio(j).RefMarket
                RefTris(RefTris.GetUpperBound(0)).RefCrncy = portfolio(j).PtfCrncy
                RefTris(RefTris.GetUpperBound(0)).TtlRefCrncyAmnt = portfolio(j).RefMktAdjExposure
            End If

myExitFor:

        Next

        ' Genero una nuova tris classica ....
        ReDim OutputTris(0 To RefTris.GetUpperBound(0))

        For k = 0 To RefTris.GetUpperBound(0)
            OutputTris(k).MktName = RefTris(k).BenchmarkName
            ' Leverage and sign are fixed at 1; only the weights carry information from the
            ' portfolio.
            OutputTris(k).Leverage = 1
            OutputTris(k).MktCodes = PublicFunctions.GetMktCode(OutputTris(k).MktName)
            OutputTris(k).AssetClass = PublicFunctions.GetMktClass(OutputTris(k).MktName)
            ' Example: market A lines of 60 and 40 and market B at 100 give a total of 200, so
            ' both weights are 0.5.
            OutputTris(k).WghValues = RefTris(k).TtlRefCrncyAmnt / TotalPtfValue
            OutputTris(k).WghSigns = 1
            OutputTris(k).GeoArea = PublicFunctions.GetMktArea(OutputTris(k).MktName)
        Next

        Return OutputTris

    End Function

    ''' <summary>
    ''' Resets the customer grid's look and columns, then fills one row per customer returned by the
    ''' database.
    ''' </summary>
    Public Sub PopulateListOfClients()

        Dim ClientList() As PublicStructures.Customer
        ClientList = DataBaseFunctions.GetAllClientData()

        Dim NewRow As EvteRio.Windows.iGridLib.iGRow

        With iGridListaClienti
            ' Appearance
            .Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.Flat

            ' Borders
            .BorderStyle = EvteRio.Windows.iGridLib.iGBorderStyle.Flat
            .BorderColor = System.Drawing.Color.DarkGray
            .BorderWidth = 1

            ' Columns
            .Rows.Clear()
            ' Rows and columns are cleared first so repeated calls do not stack duplicate columns
            ' or rows.
            .Cols.Clear()

            ' The column keys set below are what the row-filling loop uses to address cells, so a
            ' renamed key must be changed in both places.
            .Cols.Count = 5

            .Cols(0).Text = "Codice"
            .Cols(0).Key = "code"
            .Cols(0).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter

            .Cols(1).Text = "Nome"
            .Cols(1).Key = "name"
            .Cols(1).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft

            .Cols(2).Text = "Cognome"
            .Cols(2).Key = "surname"
            .Cols(2).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft

            .Cols(3).Text = "e-mail"
            .Cols(3).Key = "email"
            .Cols(3).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft

            .Cols(4).Text = "Profilo"
            .Cols(4).Key = "profile"
            .Cols(4).CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter

            ' Grid col widths ....
            .Cols(0).Width = 50
            .Cols(1).Width = 115
            .Cols(2).Width = 115
            .Cols(3).Width = 180
            .Cols(4).Width = 50

            ' Gridlines ....
            .GridLines.Mode = EvteRio.Windows.iGridLib.iGGridLinesMode.Both
            .GridLines.Horizontal.Color = Color.Beige
            .GridLines.Vertical.Color = Color.Beige

        End With

        ' When the database returns no customers, the grid shows only the headers.
        If Not IsNothing(ClientList) Then

            For i = 0 To ClientList.Length - 1

                ' Cells are set by column key, so the order of these assignments does not need to
                ' match the column order.
                NewRow = iGridListaClienti.Rows.Add

                NewRow.Cells("code").Value = ClientList(i).CustCode
                NewRow.Cells("name").Value = ClientList(i).CustName
                NewRow.Cells("surname").Value = ClientList(i).CustSurname
                NewRow.Cells("profile").Value = ClientList(i).RiskProfile
                NewRow.Cells("email").Value = ClientList(i).CustEmail

            Next
        End If

    End Sub

End Class
