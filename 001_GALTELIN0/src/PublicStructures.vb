' Declares the value types the routines pass around: user settings holding file locations, market
' database records, expected return, volatility and correlation rows keyed by market code,
' strategic model inputs and results, and rows for portfolio reports. Declarations wrapped in #If
' False are left out of compilation by the preprocessor. Being Structures, these types are copied
' on assignment, so editing a copy, as GetMktExpRetVol does with its ExpRetVol, changes nothing
' elsewhere; array and List fields, however, still point to the same object after a copy. Many
' weights and figures are held as String and must be converted before any arithmetic.
Partial Public Module PublicStructures

#If False Then ' one copy stands in PublicStructures.2.vb
    ''' <summary>
    ''' Holds file locations as folder and file name pairs, which the lookups join with a backslash:
    ''' MkdbPath and MkdbFile for the market database, EfrvPath and EfrvFile for the expected
    ''' returns file. The alternative return files are read from DfltFolder. DfltRfMktReturn is the
    ''' only field that is not a string.
    ''' </summary>
    Structure UserSettings
        Dim DbPath As String
        Dim DbFile As String
        Dim MkdbPath As String
        Dim MkdbFile As String
        Dim sMkdbPath As String
        Dim sMkdbFile As String
        Dim AwDbPath As String
        Dim AwDbFile As String
        Dim IcsPFDbPath As String
        Dim IcsPFDbFile As String
        Dim ExchRatesPath As String
        Dim ExchRatesFile As String
        Dim RatingDataPath As String
        Dim RatingDataFile As String
        Dim FtpSendReportsYES As String
        Dim FtpUrl As String
        Dim FtpLogin As String
        Dim FtpPwd As String
        Dim FtpRemoteDir As String
        Dim FtpLocalDir As String
        Dim DEVELOP As String
        Dim EfrvPath As String
        Dim EfrvFile As String
        Dim UseRetsFromFile As String
        Dim PMrounding As String
        Dim DfltRfMktReturn As Double
        Dim DfltFolder As String
    End Structure
#End If

    ''' <summary>
    ''' Holds only three of the fields of Market, all as strings, with the same names.
    ''' </summary>
    Structure PMdata
        Dim Des As String
        Dim MktCode As String
        Dim Duration As String
    End Structure

#If False Then ' one copy stands in PublicStructures.2.vb
    ''' <summary>
    ''' One line of the market database as ParseMarketData returns it. Des is the key the GetMkt
    ''' lookups compare against, and MktCode is the key for GetMktName.
    ''' </summary>
    Structure Market
        Dim Des As String
        Dim MktType As String
        Dim AssetClass As String
        Dim Area As String
        Dim Crncy As String
        Dim MktCode As String
        Dim Duration As String
    End Structure
#End If

#If False Then ' one copy stands in PublicStructures.2.vb
    ''' <summary>
    ''' Expected return and volatility of one market for each horizon. GetMktExpRetVol picks a
    ''' record by Des, then may replace ExpRet9m using a row matched on Code.
    ''' </summary>
    Structure SavedRetsAndVols
        Dim Des As String
        Dim Code As String
        Dim ExpRet3m As Double
        Dim ExpRet6m As Double
        Dim ExpRet9m As Double
        Dim ExpRet12m As Double
        Dim SDExpRet As Double
        Dim SkExpRet As Double
        Dim ExpVol3m As Double
        Dim ExpVol6m As Double
        Dim ExpVol9m As Double
        Dim ExpVol12m As Double
        Dim SDexpVol As Double
        Dim SkexpVol As Double
    End Structure
#End If

    ''' <summary>
    ''' Every field except EntryID is a String, including weights, expected returns and prices, so
    ''' each needs a culture-aware conversion before arithmetic.
    ''' </summary>
    Structure MktMainList
        Dim EntryID As Long
        Dim MktName As String
        Dim Currency As String
        Dim GrossWgh As String
        Dim NetWgh As String, LevWgh As String, RelWgh As String, AbsWgh As String
        Dim ExpRet_3m As String
        Dim ExpRet_6m As String
        Dim ExpRet_9m As String, BndYld As String, RefPrice As String, Exposure As String
    End Structure

    Structure SimCorr
        Dim MarketsList As String
        Dim EqmktsList As String
        Dim CommoditiesList As String
        Dim Onemonth As String
        Dim TwoMonths As String
        Dim ThreeMonths As String
        Dim SixMonths As String
        Dim NineMonths As String
        Dim OneYear As String
        Dim TwoYears As String
        Dim ThreeYears As String
        Dim FiveYears As String
        Dim TenYears As String
        Dim Descricao As String
        Dim DtReference As String
    End Structure

    Structure SimilarMarkets
        Dim Market As String
        Dim CdRi As String
        Dim CdAa As String
        Dim CdR As String
        Dim SimCode As String
        Dim TypeOfReturn As Integer
    End Structure

    ''' <summary>
    ''' A name and weight pair in which the weight is text, so an unset MktWgh is Nothing rather
    ''' than zero.
    ''' </summary>
    Structure SimilarMarketsWithWeights
        Dim MktName As String
        Dim MktWgh As String
    End Structure

    Structure CustomizedView_old
        Dim Descricao As String
        Dim SetOfReturns As String
        Dim ReturnTimeHorizon As String
        Dim SetOfCorrels As String
        Dim CorrelTimeHorizon As String
        Dim MarketsView As String
        Dim cdRi As String
        Dim cdAa As String
        Dim cdR As String
        Dim UseofHist As Integer
        Dim UseofHistWgt As Double
    End Structure

    ''' <summary>
    ''' MktsList is an array, so copying the structure copies only the reference, and both copies
    ''' share one market list.
    ''' </summary>
    Structure SingleStrategicModel_old
        Dim ModelName As String
        Dim ModelTemplate As String
        Dim Benchmark As String
        Dim ModelID As Integer
        Dim DateofView As String
        Dim IsTxnsIndexed As Integer
        Dim MktsList() As SimilarMarketsWithWeights
        Dim Gamma As Double
        Dim DataBox As String
    End Structure

    Structure StrategicBlacklitterman
        Dim MktID As Integer
        Dim MktName As String
        Dim MktCode As String
        Dim MktGroup As String
        Dim SetOfReturns As String
        Dim MktReturn As Double
        Dim SetOfVols As String
        Dim MktVol As Double
        Dim SetOfCorrels As String
        Dim MktCorrels As String
    End Structure

    ''' <summary>
    ''' Groups a model definition with its computed results and six portfolio arrays, one field for
    ''' each range. StrategicModel instead keeps a single ModelPortfolios array.
    ''' </summary>
    Structure StrategicModel_old
        Dim ModelID As Integer
        Dim ModelData As SingleStrategicModel_old
        Dim ModelComputations As BL_returnsAggregatedResults
        Dim ModelPortfolioFull() As StrategicPortfolios
        Dim ModelPortfolioSimplifed() As StrategicPortfolios
        Dim ModelPortfolio65to85bps() As StrategicPortfolios
        Dim ModelPortfolio21to65bps() As StrategicPortfolios
        Dim ModelPortfolio9to25bps() As StrategicPortfolios
        Dim ModelPortfolio3to16bps() As StrategicPortfolios
        Dim ModelSensitivities() As TacticalSensitivity
    End Structure

    Structure EditVolsandCorrels
        Dim MktName As String
        Dim OneMesVol As String
        Dim TreMesesVol As String
        Dim seisVol As String
        Dim NoveVol As String
        Dim UmAnoCorrel As String
        Dim DoisAnosCorrel As String
        Dim TresAnosCorrel As String
        Dim CincoAnosCorrel As String
        Dim DezAnosCorrel As String
    End Structure

    ''' <summary>
    ''' Bundles named sets of return, correlation and volatility rows, each keyed by Code, together
    ''' with a creation time and a Guid.
    ''' </summary>
    Structure SavedRAVaDjObject
        Dim Name As String
        Dim CreateTimeStamp As DateTime
        Dim GuidID As Guid
        Dim Returns() As SavedReturns
        Dim Correls() As SavedCorrels
        Dim Vols() As SavedVols
    End Structure

    ''' <summary>
    ''' Holds twelve monthly correlation values for one market code, while VolRow holds five
    ''' horizons.
    ''' </summary>
    Structure CorrelRow
        Dim MktCode As String
        Dim Value1m As Double
        Dim Value2m As Double
        Dim Value3m As Double
        Dim Value4m As Double
        Dim Value5m As Double
        Dim Value6m As Double
        Dim Value7m As Double
        Dim Value8m As Double
        Dim Value9m As Double
        Dim Value10m As Double
        Dim Value11m As Double
        Dim Value12m As Double
    End Structure

    Structure VolRow
        Dim MktCode As String
        Dim Value1m As Double
        Dim Value3m As Double
        Dim Value6m As Double
        Dim Value9m As Double
        Dim Value12m As Double
    End Structure

    Structure MktReturn
        Dim MktCode As String
        Dim value As Double
    End Structure

    Structure MktVol
        Dim MktCode As String
        Dim value As Double
    End Structure

    Structure  MktCorrel
        Dim MktCode1 As String
        Dim MktCode2 As String
        Dim MktCorrel As Double
    End Structure

#If False Then ' one copy stands in PublicStructures.2.vb
    ''' <summary>
    ''' One row of an alternative return file. A default element has a Code of Nothing, which
    ''' GetMktExpRetVol treats as an empty slot to fill.
    ''' </summary>
    Structure SavedReturns
        Dim Code As String
        Dim ExpRet3m As Double
        Dim ExpRet6m As Double
        Dim ExpRet9m As Double
        Dim ExpRet12m As Double
    End Structure
#End If

    Structure SavedVols
        Dim Code As String
        Dim ExpVol3m As Double
        Dim ExpVol6m As Double
        Dim ExpVol9m As Double
        Dim ExpVol12m As Double
    End Structure

    Structure SavedCorrels
        Dim Code As String
        Dim Corr1m As Double
        Dim Corr2m As Double
        Dim Corr3m As Double
        Dim Corr4m As Double
        Dim Corr5m As Double
        Dim Corr6m As Double
        Dim Corr7m As Double
        Dim Corr8m As Double
        Dim Corr9m As Double
        Dim Corr10m As Double
        Dim Corr11m As Double
        Dim Corr12m As Double
    End Structure

    Structure SavedCorrelsMatrix
        Dim MktCodes() As String
        Dim MktCorrels() As Double
    End Structure

    Structure MktGroupsCodePairs
        Dim MktGroup As String
        Dim CodeAA As String
        Dim CodeRi As String
        Dim CodeR As String
    End Structure

    ''' <summary>
    ''' Both List fields start as Nothing in a new instance and must be created with New before
    ''' items are added.
    ''' </summary>
    Structure BL_Return
        Dim Return1 As List(Of Double)
        Dim Return2 As List(Of Double)
    End Structure

    Structure BL_Info
        Dim MktNames As String
        Dim MktRets As String
        Dim MktVols As String
        Dim MktCorrels As String
    End Structure

    Structure BL_returnsAggregatedResults
        Dim MarketsName() As String
        Dim Prior() As Double
        Dim VaR_MktReturns() As Double
        Dim PosteriorMu() As Double
        Dim RiskAversion() As Double
        Dim Gamma As Double
        Dim ExpVol As Double
    End Structure

    ''' <summary>
    ''' Two separate arrays that the type itself does not link, so any pairing of codes with weights
    ''' by index must be kept by the code that fills them.
    ''' </summary>
    Structure StrategicPortfolios
        Dim MktCodes() As String
        Dim MktWeights() As Double
    End Structure

    Structure TacticalSensitivity
        Dim MarketsName() As String
        Dim MktSens() As Double
    End Structure

    Structure CustomizedView
        Dim Descricao As String
        Dim SetOfReturns As String
        Dim ReturnTimeHorizon As String
        Dim SetOfVols As String
        Dim VolTimeHorizon As String
        Dim SetOfCorrels As String
        Dim CorrelTimeHorizon As String
        Dim MarketsView As String
    End Structure

    ''' <summary>
    ''' One default return and volatility for a market Code, held as Doubles and further qualified
    ''' by Template and SetOfRets.
    ''' </summary>
    Structure DfltRetsVols
        Dim Template As String
        Dim SetOfRets As String
        Dim Code As String
        Dim Ret As Double
        Dim Vol As Double
    End Structure

    ''' <summary>
    ''' As with SingleStrategicModel_old, MktsList is shared between copies because only the array
    ''' reference is copied.
    ''' </summary>
    Structure SingleStrategicModel
        Dim ModelName As String
        Dim ModelTemplate As String
        Dim Benchmark As String
        Dim ModelID As Integer
        Dim DateofView As String
        Dim IsTxnsIndexed As Integer
        Dim MktsList() As SimilarMarketsWithWeights
        Dim Gamma As Double
        Dim DataBox As String
    End Structure

    ''' <summary>
    ''' Copying a StrategicModel copies its nested structures field by field, but the
    ''' ModelPortfolios array and the arrays inside ModelComputations stay shared.
    ''' </summary>
    Structure StrategicModel
        Dim ModelData As SingleStrategicModel
        Dim ModelComputations As BL_returnsAggregatedResults
        Dim ModelPortfolios() As StrategicPortfolios
    End Structure

#If False Then ' one copy stands in PublicStructures.2.vb
    ''' <summary>
    ''' RelWgh is the only numeric field and is the key SortSicavReportDataByRelWgh orders by; the
    ''' other figures are text.
    ''' </summary>
    Structure DatiPerReportSicavPortfolio
        Dim MktName As String
        Dim PositionSizeMktCurrency As String
        Dim PositionSizeEUR As String
        Dim CashWgh As String
        Dim GrossWgh As String
        Dim NetWgh As String
        Dim LevWgh As String
        Dim RelWgh As Double
        Dim AbsWgh As String
        Dim ExpRetIn1m As String
        Dim ExpRetIn3m As String
        Dim ExpRetIn6m As String
        Dim ExpRetIn1y As String
        Dim ExpVolIn1m As String
        Dim ExpVolIn3m As String
        Dim ExpVolIn6m As String
        Dim ExpVolIn1y As String
        Dim MktArea As String
        Dim MktAsset As String
    End Structure
#End If

    Structure Mkt2MktCorrels
        Dim Mkt1 As String
        Dim Mkt2 As String
        Dim CorrIn1m_3m_6m_1y As String
    End Structure

    Structure TickerDbData
        Dim HistPxPath As String
        Dim HistPxFile As String
        Dim PxFldCode As String
    End Structure

#If False Then ' one copy stands in PublicStructures.2.vb
    ''' <summary>
    ''' Each record carries figures for one market and for its area. AmtArea is the key
    ''' SortGeoAreaByTtlAmt orders by.
    ''' </summary>
    Structure AreeGeografiche
        Dim Area As String
        Dim MktCode As String
        Dim MktDes As String
        Dim MktScore As Double
        Dim MktGeoWgt As Double
        Dim MktAmt As Double
        Dim MktAmtPct As Double
        Dim AreaScore As Double
        Dim AreaGeoWgt As Double
        Dim AmtArea As Double
        Dim AreaAmtPct As Double
    End Structure
#End If

#If False Then ' one copy stands in PublicStructures.2.vb
    ''' <summary>
    ''' SectorAmt is the key SortSectorsByTtlAmt orders by, largest first.
    ''' </summary>
    Structure Settori
        Dim Asset As String
        Dim SectorCode As String
        Dim ScoreSector As Double
        Dim SectorAmt As Double
        Dim SectorAmtPct As Double
    End Structure
#End If

#If False Then ' one copy stands in PublicStructures.2.vb
    ''' <summary>
    ''' RtgAmt is the sort key. SortRatingsByTtlAmt drops any record whose RtgName is empty or
    ''' Nothing.
    ''' </summary>
    Structure Ratings
        Dim RtgCode As String
        Dim RtgName As String
        Dim RtgScore As Double
        Dim RtgAmt As Double
        Dim RtgAmtPct As Double
    End Structure
#End If


End Module
