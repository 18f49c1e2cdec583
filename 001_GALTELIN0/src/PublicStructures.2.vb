' Declares the plain value-type records that the rest of the program passes around: user settings,
' customers and risk profiles, portfolios and holdings, market and FX price series, correlations
' and return estimates, optimisation output, suitability results and questionnaires. A field
' declared with Dim inside a Structure is public, and Visual Basic allows no initializers on
' instance members of a structure. Each record therefore starts with Nothing strings and arrays,
' zero numbers, False flags and the minimum Date until code fills it. Several records nest others:
' AssetAllocation embeds MarketRisk, SuitabilityTest and RiskSources hold an AssetAllocation array
' plus a Customer, SetOfMktTimeSeries and FxAdjustedTimeSeries hold MktPricesAdj arrays, and
' QuestionnaireResults reaches ClientAnswerSingle through ClientAnswerFullSet. Assigning a
' structure copies its scalar and nested-structure fields, but an array field copies only its
' reference, so both copies share one array.
Partial Module PublicStructures

    ''' <summary>
    ''' One user's configuration in a single record: fourteen Path/File string pairs beside
    ''' DfltFolder, integer groups P1 to P7 and M1 to M5, contact strings, six Row strings and
    ''' integer weights. Nothing here joins a Path to its File, so code needing a full location must
    ''' combine each pair itself.
    ''' </summary>
    Public Structure UserSettings
        Dim DfltFolder As String
        Dim MkdbPath As String
        Dim MkdbFile As String
        Dim MkrpPath As String
        Dim MkrpFile As String
        Dim AmrpPath As String
        Dim AmrpFile As String
        Dim ClrpPath As String
        Dim ClrpFile As String
        Dim CldbPath As String
        Dim CldbFile As String
        Dim EfrvPath As String
        Dim EfrvFile As String
        Dim RfctPath As String
        Dim RfctFile As String
        Dim OptpPath As String
        Dim OptpFile As String
        Dim CptfPath As String
        Dim CptfFile As String
        Dim EfaaPath As String
        Dim EfaaFile As String
        Dim FnduPath As String
        Dim FnduFile As String
        Dim FndbPath As String
        Dim FndbFile As String
        Dim FxdbPath As String
        Dim FxdbFile As String
        Dim RpqsPath As String
        Dim RpqsFile As String
        Dim P1 As Integer
        Dim P2 As Integer
        Dim P3 As Integer
        Dim P4 As Integer
        Dim P5 As Integer
        Dim P6 As Integer
        Dim P7 As Integer
        Dim M1 As Integer
        Dim M2 As Integer
        Dim M3 As Integer
        Dim M4 As Integer
        Dim M5 As Integer
        Dim EncryptionKey As Integer
        Dim UserRole As String
        Dim UserName As String
        Dim UserPhone As String
        Dim UserEmail As String
        Dim UserCompany As String
        Dim Row1 As String
        Dim Row2 As String
        Dim Row3 As String
        Dim Row4 As String
        Dim Row5 As String
        Dim Row6 As String
        Dim PointSelected As Integer
        Dim PointGeneric As Integer
        ''' <summary>
        ''' RTwgh, RCwgh and COwgh are whole numbers and share their prefixes with the RT_, RC_ and
        ''' CO_ score and profile fields of QuestionnaireResults.
        ''' </summary>
        Dim RTwgh As Integer
        Dim RCwgh As Integer
        Dim COwgh As Integer
        ''' <summary>
        ''' A String rather than a Boolean, so any test on it compares text.
        ''' </summary>
        Dim FreeTrial As String
        Dim AV_API As String
    End Structure

    ''' <summary>
    ''' CustCode is an Integer, while ClientPortfolio and SavedPortfolio store ClientCode as a
    ''' String, so matching a customer to a portfolio needs a conversion. RiskProfile is likewise a
    ''' String, whereas ClientRiskProfile.ProfileNum is an Integer.
    ''' </summary>
    Public Structure Customer
        Dim CustCode As Integer
        Dim CustName As String
        Dim CustSurname As String
        Dim CustEmail As String
        Dim CustPhone As String
        Dim CustMobile As String
        Dim RiskProfile As String
        Dim CustBaseCrncy As String
    End Structure

    ''' <summary>
    ''' Five Min/Max integer pairs numbered 1 to 5 give bounds per level; nothing in the structure
    ''' checks that each Min is at or below its Max.
    ''' </summary>
    Public Structure ClientRiskProfile
        Dim ProfileNum As Integer
        Dim Risk1Min As Integer
        Dim Risk2Min As Integer
        Dim Risk3Min As Integer
        Dim Risk4Min As Integer
        Dim Risk5Min As Integer
        Dim Risk1Max As Integer
        Dim Risk2Max As Integer
        Dim Risk3Max As Integer
        Dim Risk4Max As Integer
        Dim Risk5Max As Integer
        ''' <summary>
        ''' SigmaMax is the only Double limit here. VarMax is an Integer and VarConf is a String,
        ''' while SuitabilityTest stores its Var limit and confidence as Doubles, so copying across
        ''' needs conversions.
        ''' </summary>
        Dim SigmaMax As Double
        Dim VarConf As String
        Dim VarTime As String
        Dim VarMax As Integer
        ''' <summary>
        ''' The rule switches and Priority are Strings, unlike the Boolean P*_Rule*_IsActive flags
        ''' of SuitabilityTest, so a text-to-flag step sits between them.
        ''' </summary>
        Dim Rule1ON As String
        Dim Rule2ON As String
        Dim Rule3ON As String
        Dim Priority As String
    End Structure

    ''' <summary>
    ''' Each record carries portfolio-level fields (name, client, profile, currency, dates) next to
    ''' one asset's fields, so a portfolio of three holdings is three records repeating the same
    ''' header. Dates here are Strings, unlike the Date fields of SavedPortfolio.
    ''' </summary>
    Public Structure ClientPortfolio
        Dim PtfName As String
        Dim ClientCode As String
        Dim ClientRiskProfile As String
        Dim PtfCrncy As String
        Dim CreationDate As String
        Dim LastChange As String
        Dim AssetType As String
        Dim AssetID As String
        Dim AssetName As String
        Dim AssetCrncy As String
        ''' <summary>
        ''' The rate, raw price and adjusted price are stored side by side; the structure computes
        ''' none of them, so whatever fills it must keep LastPriceAdj consistent with FxCrossRate.
        ''' </summary>
        Dim FxCrossRate As Double
        Dim Qty As Double
        Dim LastPrice As Double
        Dim LastPriceAdj As Double
        Dim RefMarket As String
        Dim Beta As Double
        Dim RefMktAdjExposure As Double
        Dim HoldingID As String
    End Structure

    ''' <summary>
    ''' Every attribute, including Risk and Duration, is a String, so comparisons and sorting on
    ''' them are textual: "10" sorts before "9".
    ''' </summary>
    Public Structure MarketRisk
        Dim MktCode As String
        Dim MktName As String
        Dim AssetClass As String
        Dim Crncy As String
        Dim Risk As String
        Dim Duration As String
        Dim Rating As String
        Dim MktType As String
    End Structure

    ''' <summary>
    ''' One position of an allocation. MktRiskProfile is a nested structure, so assigning a position
    ''' copies that profile as well rather than sharing it.
    ''' </summary>
    Public Structure AssetAllocation
        Dim MktCodes As String ' as a string with "-" as a separator 
        Dim MktName As String
        Dim MktRiskProfile As MarketRisk
        ''' <summary>
        ''' The Double weight and the Integer sign are separate fields, so code reading a position
        ''' must consider both rather than rely on the sign of WghValues alone.
        ''' </summary>
        Dim WghValues As Double
        Dim WghSigns As Integer
        Dim Leverage As Double
        Dim ExpSigma12m As Double
        Dim ExpRet12m As Double
        Dim AssetClass As String
        Dim GeoArea As String
        ''' <summary>
        ''' These bounds are not enforced against WghValues here; any check belongs to the code that
        ''' fills or edits the record.
        ''' </summary>
        Dim MinWgh As Double
        Dim MaxWgh As Double
        Dim MarginalRisk As Double
        Dim Curncy As String
    End Structure
    ''' <summary>
    ''' Shares MktCode, AssetClass, Crncy, Duration, Rating and MktType with MarketRisk, all as
    ''' Strings, so those fields copy across with no conversion.
    ''' </summary>
    Public Structure Market
        Dim MktCode As String
        Dim AssetClass As String
        Dim isGlobal As Boolean
        Dim Rank As Integer
        Dim Des As String
        Dim Area As String
        Dim Crncy As String
        Dim Duration As String
        Dim Rating As String
        Dim MktType As String
    End Structure
    ''' <summary>
    ''' Carries the same instrument fields as PrefInstr plus MktCrncy; its beta is named InstrBeta
    ''' where PrefInstr uses DefaultBeta.
    ''' </summary>
    Public Structure PrefList
        Dim MktCode As String
        Dim MktName As String
        Dim MktCrncy As String
        Dim InstrIsin As String
        Dim InstrCrncy As String
        Dim InstrName As String
        Dim InstrType As String
        Dim InstrBeta As Double
    End Structure

    ''' <summary>
    ''' Keeps plain and beta-adjusted figures in pairs (WghValue with WghBetaAdj, HoldingVal with
    ''' BetaAdjHoldingVal), so totals can be taken either way from the same records.
    ''' </summary>
    Public Structure HoldingsAssetAllocation
        Dim MktCode As String
        Dim MktName As String
        Dim AssetID As String
        Dim WghValue As Double
        Dim WghBetaAdj As Double
        Dim ExpSigma12m As Double
        Dim ExpRet12m As Double
        Dim HoldingVal As Double
        Dim BetaAdjHoldingVal As Double
        Dim AssetClass As String
        Dim GeoArea As String
    End Structure
    ''' <summary>
    ''' All six attributes, including Domestic and Fx, are Strings, so their tests are text
    ''' comparisons.
    ''' </summary>
    Public Structure AutoMarketRisk
        Dim AssetClass As String
        Dim Duration As String
        Dim Rating As String
        Dim MarketType As String
        Dim Domestic As String
        Dim Fx As String
    End Structure
    Public Structure PrefInstr
        Dim RefMktCode As String
        Dim RefMktName As String
        Dim InstrIsin As String
        Dim InstrCrncy As String
        Dim InstrName As String
        Dim InstrType As String
        Dim DefaultBeta As Double
    End Structure
    ''' <summary>
    ''' Beta and AdjBeta are stored separately next to Alpha and Rho; the record derives none from
    ''' another.
    ''' </summary>
    Public Structure CandidateBenchmark
        Dim MktCode As String
        Dim MktName As String
        Dim Beta As Double
        Dim AdjBeta As Double
        Dim Alpha As Double
        Dim Rho As Double
    End Structure
    ''' <summary>
    ''' Rho, Alpha, Beta and AdjBeta each come with an FxAdj twin, so one record holds two full sets
    ''' of statistics and the reader chooses a set by field name.
    ''' </summary>
    Public Structure CorrelatedFund
        Dim ISIN As String
        Dim CRNCY As String
        Dim Name As String
        Dim Type As String
        Dim MktName As String
        Dim MktCode As String
        Dim MktCrncy As String
        Dim Rho As Double
        Dim RhoFxAdj As Double
        Dim Alpha As Double
        Dim AlphaFxAdj As Double
        Dim Beta As Double
        Dim BetaFxAdj As Double
        Dim AdjBeta As Double
        Dim AdjBetaFxAdj As Double
        ''' <summary>
        ''' Unlike most dates in market lookups, this one is a Date, so it needs no parsing.
        ''' </summary>
        Dim AsOfDate As Date
        Dim FundHouse As String
        Dim Quantalys As String
    End Structure
    Public Structure InstrumentList
        Dim InstrName As String
        Dim InstrCode As String
        Dim InstrCrncy As String
    End Structure
    Public Structure BenchGlobalMkt
        Dim BenchGroupName As String
        Dim RefGlobalMkt As String
        Dim ExpRet_1y As Double
        Dim ExpVol_1y As Double
    End Structure
    ''' <summary>
    ''' One raw price point; MktPricesAdj repeats these fields and adds the conversion data.
    ''' </summary>
    Public Structure MktPrices
        Dim MktCode As String
        Dim MktName As String
        Dim MktCrncy As String
        Dim PriceVal As Double
        Dim PriceDt As Date
    End Structure

    ''' <summary>
    ''' Holds the raw PriceVal beside AdjPriceVal with the CrossRate and TargetCrncy used, so a
    ''' point can be checked or reconverted without refetching the raw price.
    ''' </summary>
    Public Structure MktPricesAdj
        Dim MktCode As String
        Dim MktName As String
        Dim MktCrncy As String
        Dim TargetCrncy As String
        Dim CrossRate As Double
        Dim PriceDt As Date
        Dim PriceVal As Double
        Dim AdjPriceVal As Double
    End Structure
    ''' <summary>
    ''' HistPrices is Nothing until code sizes it, and a copy of this structure shares the same
    ''' price array with the original.
    ''' </summary>
    Public Structure SetOfMktTimeSeries
        Dim MktName As String
        Dim MktCode As String
        Dim MktCrncy As String
        Dim TargetCrncy As String
        Dim HistPrices As MktPricesAdj()
    End Structure
    Public Structure FxRates
        Dim Fx1 As String
        Dim Fx2 As String
        Dim FxRate As Double
        Dim FxDate As Date
    End Structure
    ''' <summary>
    ''' HistFxRates is Nothing until assigned; PtfRefCrncy, FX1 and FX2 identify the series while
    ''' each FxRates element repeats its own pair.
    ''' </summary>
    Public Structure SetOfCrncyPairSeries
        Dim PtfRefCrncy As String
        Dim FX1 As String
        Dim FX2 As String
        Dim HistFxRates As FxRates()
    End Structure
    ''' <summary>
    ''' Holds only the three identifying fields of SetOfCrncyPairSeries, without any history.
    ''' </summary>
    Public Structure FxPairList
        Dim PtfRefCrncy As String
        Dim FX1 As String
        Dim FX2 As String
    End Structure
    ''' <summary>
    ''' Pairs an adjusted series with a Message string so one return value can carry both; Message
    ''' stays Nothing unless code sets it.
    ''' </summary>
    Public Structure FxAdjustedTimeSeries
        Dim AdjTimeSeries() As MktPricesAdj
        Dim Message As String
    End Structure
    ''' <summary>
    ''' Weights are Integers here, so a fractional weight such as 0.25 cannot be stored, unlike the
    ''' Double weights of AssetAllocation. NumOfMkts is a separate field, so nothing keeps it equal
    ''' to the array lengths.
    ''' </summary>
    Public Structure Individual
        Dim WghArray() As Integer
        Dim MktArray() As String
        Dim ExpRet As Double
        Dim ExpVol As Double
        Dim Sharpe As Double
        Dim NumOfMkts As Integer
        Dim SurvProb As Double
    End Structure
    ''' <summary>
    ''' The Sharpe and volatility statistics are stored values, not computed ones, so they go stale
    ''' if Individuals changes without recomputing them.
    ''' </summary>
    Public Structure Population
        Dim Individuals() As Individual
        Dim MaxSharpe As Double
        Dim MinSharpe As Double
        Dim AvgSharpe As Double
        Dim MaxVol As Double
        Dim MinVol As Double
        Dim AvgVol As Double
    End Structure
    ''' <summary>
    ''' Keeps weekly and yearly sigma as separate fields, with AutocorrAdjusted recording whether
    ''' the autocorrelation value was applied; the structure applies nothing itself.
    ''' </summary>
    Public Structure MarkowAssetClass
        Dim Name As String
        Dim Code As String
        Dim AssetClass As String
        Dim MinWgh As Double
        Dim MaxWgh As Double
        Dim ShortEnabled As Boolean
        Dim Leverage As Double
        Dim Return1y As Double
        Dim Sigma1w As Double
        Dim AutocorrValue As Double
        Dim AutocorrAdjusted As Boolean
        Dim Sigma1y As Double
    End Structure
    ''' <summary>
    ''' Seven blocks of twelve fields each, P1_ through P7_, with identical shape. Because they are
    ''' named fields rather than an array, code that fills or reads them must address each block by
    ''' name.
    ''' </summary>
    Public Structure SuitabilityTest
        Dim TestedPtfName As String
        Dim TestedPortfolio() As AssetAllocation
        Dim Ptf12mExpRet As Double
        Dim Ptf12mExpVol As Double
        Dim P1_IsSuitable As Boolean
        Dim P1_Rule1_IsActive As Boolean
        Dim P1_Rule1_IsSuitable As Boolean
        Dim P1_Rule2_IsActive As Boolean
        Dim P1_Rule2_IsSuitable As Boolean
        Dim P1_Rule3_IsActive As Boolean
        Dim P1_Rule3_IsSuitable As Boolean
        Dim P1_PriorityRule As String
        Dim P1_Var_Val As Double
        Dim P1_Var_Horizon As String
        Dim P1_Var_Confidence As Double
        Dim P1_Var_Limit As Double
        Dim P2_IsSuitable As Boolean
        Dim P2_Rule1_IsActive As Boolean
        Dim P2_Rule1_IsSuitable As Boolean
        Dim P2_Rule2_IsActive As Boolean
        Dim P2_Rule2_IsSuitable As Boolean
        Dim P2_Rule3_IsActive As Boolean
        Dim P2_Rule3_IsSuitable As Boolean
        Dim P2_PriorityRule As String
        Dim P2_Var_Val As Double
        Dim P2_Var_Horizon As String
        Dim P2_Var_Confidence As Double
        Dim P2_Var_Limit As Double
        Dim P3_IsSuitable As Boolean
        Dim P3_Rule1_IsActive As Boolean
        Dim P3_Rule1_IsSuitable As Boolean
        Dim P3_Rule2_IsActive As Boolean
        Dim P3_Rule2_IsSuitable As Boolean
        Dim P3_Rule3_IsActive As Boolean
        Dim P3_Rule3_IsSuitable As Boolean
        Dim P3_PriorityRule As String
        Dim P3_Var_Val As Double
        Dim P3_Var_Horizon As String
        Dim P3_Var_Confidence As Double
        Dim P3_Var_Limit As Double
        Dim P4_IsSuitable As Boolean
        Dim P4_Rule1_IsActive As Boolean
        Dim P4_Rule1_IsSuitable As Boolean
        Dim P4_Rule2_IsActive As Boolean
        Dim P4_Rule2_IsSuitable As Boolean
        Dim P4_Rule3_IsActive As Boolean
        Dim P4_Rule3_IsSuitable As Boolean
        Dim P4_PriorityRule As String
        Dim P4_Var_Val As Double
        Dim P4_Var_Horizon As String
        Dim P4_Var_Confidence As Double
        Dim P4_Var_Limit As Double
        Dim P5_IsSuitable As Boolean
        Dim P5_Rule1_IsActive As Boolean
        Dim P5_Rule1_IsSuitable As Boolean
        Dim P5_Rule2_IsActive As Boolean
        Dim P5_Rule2_IsSuitable As Boolean
        Dim P5_Rule3_IsActive As Boolean
        Dim P5_Rule3_IsSuitable As Boolean
        Dim P5_PriorityRule As String
        Dim P5_Var_Val As Double
        Dim P5_Var_Horizon As String
        Dim P5_Var_Confidence As Double
        Dim P5_Var_Limit As Double
        Dim P6_IsSuitable As Boolean
        Dim P6_Rule1_IsActive As Boolean
        Dim P6_Rule1_IsSuitable As Boolean
        Dim P6_Rule2_IsActive As Boolean
        Dim P6_Rule2_IsSuitable As Boolean
        Dim P6_Rule3_IsActive As Boolean
        Dim P6_Rule3_IsSuitable As Boolean
        Dim P6_PriorityRule As String
        Dim P6_Var_Val As Double
        Dim P6_Var_Horizon As String
        Dim P6_Var_Confidence As Double
        Dim P6_Var_Limit As Double
        Dim P7_IsSuitable As Boolean
        Dim P7_Rule1_IsActive As Boolean
        Dim P7_Rule1_IsSuitable As Boolean
        Dim P7_Rule2_IsActive As Boolean
        Dim P7_Rule2_IsSuitable As Boolean
        Dim P7_Rule3_IsActive As Boolean
        Dim P7_Rule3_IsSuitable As Boolean
        Dim P7_PriorityRule As String
        Dim P7_Var_Val As Double
        Dim P7_Var_Horizon As String
        Dim P7_Var_Confidence As Double
        Dim P7_Var_Limit As Double
        ''' <summary>
        ''' Five Double weights from VeryLow to VeryHigh, held once per test, outside the seven
        ''' numbered blocks.
        ''' </summary>
        Dim WghVeryLow As Double
        Dim WghLow As Double
        Dim WghMedium As Double
        Dim WghHigh As Double
        Dim WghVeryHigh As Double
        ''' <summary>
        ''' Embedded by value, so the test keeps its own copy of the customer's fields.
        ''' </summary>
        Dim ClientData As Customer
    End Structure

    ''' <summary>
    ''' Asset is a whole Instrument held by value, so each log entry keeps all of that instrument's
    ''' performance fields.
    ''' </summary>
    Public Structure BulkSuitabilityLog
        Dim Asset As Instrument
        Dim ErrorDes As String
        Dim PtfName As String
    End Structure

    Public Structure CoveredFund
        Dim Isin As String
        Dim Crncy As String
        Dim FndHouse As String
        Dim FndName As String
        Dim IsActive As Boolean
    End Structure
    ''' <summary>
    ''' AAdate is a Date here, while SavedAssetAllocation holds AA_date as a String, so matching the
    ''' two needs parsing.
    ''' </summary>
    Public Structure SavedAAnames
        Dim AAname As String
        Dim AAdate As Date
    End Structure
    ''' <summary>
    ''' A flattened AssetAllocation row with PosNum and TtlPos. It has no MarketRisk, MinWgh, MaxWgh
    ''' or MarginalRisk, so an AssetAllocation rebuilt from it leaves those at their defaults.
    ''' </summary>
    Public Structure SavedAssetAllocation
        Dim AA_name As String
        Dim AA_date As String
        Dim PosNum As Integer
        Dim TtlPos As Integer
        Dim MktCode As String
        Dim MktName As String
        Dim WghValue As Double
        Dim WghSign As Integer
        Dim Leverage As Double
        Dim ExpSigma12m As Double
        Dim ExpRet12m As Double
        Dim AssetClass As String
        Dim GeoArea As String
        Dim Curncy As String
    End Structure
    ''' <summary>
    ''' Same market pair and Rho as RhoPairs and Correlations; only this one carries LastUpdate, and
    ''' Correlations carries StartDate instead.
    ''' </summary>
    Public Structure SavedCorrelations
        Dim Mkt1 As String
        Dim Mkt2 As String
        Dim LastUpdate As Date
        Dim Rho As Double
    End Structure
    Public Structure RhoPairs
        Dim Mkt1 As String
        Dim Mkt2 As String
        Dim Rho As Double
    End Structure

    ''' <summary>
    ''' SavedReturns has the same fields minus ExpVol1w, so converting from it leaves volatility at
    ''' zero.
    ''' </summary>
    Public Structure SavedRetsAndVols
        Dim Code As String
        Dim Des As String
        Dim LastUpdate As Date
        Dim ExpRet9m As Double
        Dim ExpVol1w As Double
        Dim isManual As Boolean
    End Structure
    Public Structure SavedReturns
        Dim Code As String
        Dim Des As String
        Dim LastUpdate As Date
        Dim ExpRet9m As Double
        Dim isManual As Boolean
    End Structure
    Public Structure Correlations
        Dim StartDate As Date
        Dim Mkt1 As String
        Dim Mkt2 As String
        Dim Rho As Double
    End Structure
    ''' <summary>
    ''' Uses StartDate where the saved forms use LastUpdate, and adds EngName.
    ''' </summary>
    Public Structure RetsAndVols
        Dim StartDate As Date
        Dim Code As String
        Dim ExpRet9m As Double
        Dim ExpVol1w As Double
        Dim EngName As String
    End Structure

    Public Structure AutoCorrelation
        Dim StartDate As Date
        Dim Code As String
        Dim AutoCorr As Double
    End Structure

    ''' <summary>
    ''' Wraps the array so it can be passed as one value; PtfList is Nothing until assigned.
    ''' </summary>
    Public Structure PtfListForBulkAnalysis
        Dim PtfList() As SavedPortfolio
    End Structure

    ''' <summary>
    ''' NumOfReviews is a separate count, so nothing keeps it equal to the length of ListOfReviews.
    ''' </summary>
    Public Structure SavedPortfolio
        Dim PtfName As String
        Dim PtfCrncy As String
        Dim ClientRiskProfile As String
        Dim ClientCode As String
        Dim FirstDate As Date
        Dim NumOfReviews As Integer
        Dim ListOfReviews As Date()
    End Structure

    ''' <summary>
    ''' The return and volatility are stored beside AssetList, not derived from it.
    ''' </summary>
    Public Structure MarkowOpt
        Dim AssetList() As AssetAllocation
        Dim ExpRet12m As Double
        Dim ExpVol12m As Double
    End Structure

    ''' <summary>
    ''' NumOfAssets is stored apart from AssetList, so the two can differ unless the filling code
    ''' keeps them equal.
    ''' </summary>
    Public Structure AutoOpt
        Dim NumOfAssets As Integer
        Dim AssetList() As AssetAllocation
    End Structure

    ''' <summary>
    ''' Twelve fixed slots of Code, weight, sign and leverage, with NumOfAssets stored separately.
    ''' Slots beyond those filled keep Nothing codes and zero numbers, which readers must skip.
    ''' </summary>
    Public Structure OptimalPortfolios
        Dim ID As String
        Dim Code1 As String
        Dim Wgh1 As Double
        Dim Sign1 As Integer
        Dim Lev1 As Double
        Dim Code2 As String
        Dim Wgh2 As Double
        Dim Sign2 As Integer
        Dim Lev2 As Double
        Dim Code3 As String
        Dim Wgh3 As Double
        Dim Sign3 As Integer
        Dim Lev3 As Double
        Dim Code4 As String
        Dim Wgh4 As Double
        Dim Sign4 As Integer
        Dim Lev4 As Double
        Dim Code5 As String
        Dim Wgh5 As Double
        Dim Sign5 As Integer
        Dim Lev5 As Double
        Dim Code6 As String
        Dim Wgh6 As Double
        Dim Sign6 As Integer
        Dim Lev6 As Double
        Dim Code7 As String
        Dim Wgh7 As Double
        Dim Sign7 As Integer
        Dim Lev7 As Double
        Dim Code8 As String
        Dim Wgh8 As Double
        Dim Sign8 As Integer
        Dim Lev8 As Double
        Dim Code9 As String
        Dim Wgh9 As Double
        Dim Sign9 As Integer
        Dim Lev9 As Double
        Dim Code10 As String
        Dim Wgh10 As Double
        Dim Sign10 As Integer
        Dim Lev10 As Double
        Dim Code11 As String
        Dim Wgh11 As Double
        Dim Sign11 As Integer
        Dim Lev11 As Double
        Dim Code12 As String
        Dim Wgh12 As Double
        Dim Sign12 As Integer
        Dim Lev12 As Double
        Dim Ret1y As Double
        Dim Vol1y As Double
        Dim Ret_Vol As Double
        Dim NumOfAssets As Integer
    End Structure

    ''' <summary>
    ''' Shares its first four fields and ClientData with SuitabilityTest, adding only a count of
    ''' markets.
    ''' </summary>
    Public Structure RiskSources
        Dim TestedPtfName As String
        Dim TestedPortfolio() As AssetAllocation
        Dim Ptf12mExpRet As Double
        Dim Ptf12mExpVol As Double
        Dim NumOfNegRetMkts As Integer
        Dim ClientData As Customer
    End Structure

    ''' <summary>
    ''' Holds both a relative and an absolute weight for one fund, with two free-text fields and a
    ''' Covered flag.
    ''' </summary>
    Public Structure DatiPerReportSicavPortfolio
        Dim NomeSicav As String
        Dim ISIN As String
        Dim Crncy As String
        Dim RelWgh As Double
        Dim AbsWgh As Double
        Dim FreeTxt1 As String
        Dim FreeTxt2 As String
        Dim Covered As Boolean
    End Structure
    Public Structure CoveredSicav
        Dim NSGRcode As String
        Dim ISIN As String
        Dim SicavName As String
        Dim FundHouse As String
    End Structure

    Public Structure AlternativeMkt
        'reference to the original investment to find an alternative
        Dim RefMktCode As String
        'alternative market code, name, asset class, crncy, geographic area
        Dim AltMktCode As String
        Dim AltMktName As String
        Dim AltAssetClass As String
        Dim AltCrncy As String
        Dim AltGeoArea As String
        'quality of the alternative (lower is better)
        Dim SumOfRhos As Double
        ''' <summary>
        ''' Power is a String, unlike the Double SumOfRhos and ExpRet12m beside it.
        ''' </summary>
        Dim Power As String
        Dim ExpRet12m As Double
    End Structure
    ''' <summary>
    ''' Same name-and-amount shape as Settori and Ratings.
    ''' </summary>
    Public Structure AreeGeografiche
        Dim NomeArea As String
        Dim AmtArea As Double
    End Structure
    ''' <summary>
    ''' RefMktGroup is an Integer, and Notes gives free text for each holding.
    ''' </summary>
    Public Structure AA_holding
        Dim MktName As String
        Dim MktCode As String
        Dim Wgh As Double
        Dim ExpRet1y As Double
        Dim ExpVol1y As Double
        Dim RefMktGroup As Integer
        Dim Notes As String

    End Structure

    Public Structure Settori
        Dim SectorName As String
        Dim SectorAmt As Double
    End Structure
    Public Structure Ratings
        Dim RtgName As String
        Dim RtgAmt As Double
    End Structure

    Public Structure ReferenceBenchmark
        Dim BenchmarkName As String
        Dim TtlRefCrncyAmnt As Double
        Dim RefCrncy As String
    End Structure

    ''' <summary>
    ''' One valuation snapshot of a back test; Holdings is Nothing until sized and is shared by any
    ''' copy of the snapshot.
    ''' </summary>
    Public Structure PtfBackTest
        Dim PtfName As String
        Dim PtfCrncy As String
        Dim RebalanceFreq As Integer
        Dim PtfValue As Double
        Dim PtfValDate As Date
        Dim IsRebalanceDate As Boolean
        Dim Holdings() As PtfBackTestHolding
    End Structure
    ''' <summary>
    ''' Keeps both MktPrice and FxAdjMktPrice with the CrossRate between them, so a holding's value
    ''' can be taken in either currency.
    ''' </summary>
    Public Structure PtfBackTestHolding
        Dim MktName As String
        Dim MktCode As String
        Dim MktCrncy As String
        Dim HeldQty As Double
        Dim MktPrice As Double
        Dim FxAdjMktPrice As Double
        Dim PtfCrncy As String
        Dim CrossRate As Double
    End Structure


    Public Structure StockInfo
        Dim Name As String
        Dim Crncy As String
        Dim Exchange As String
        Dim Profile As String
        Dim LastPrice As Double
    End Structure
    Public Structure CompanyProfile
        Dim Description As String
        Dim Name As String
        Dim Exchange As String
        Dim Country As String
        Dim Sector As String
        Dim Industry As String
        Dim PE_ratio As Double
        Dim EPS As Double
        Dim DvdPerShare As Double
        Dim DvdYield As Double
        Dim ConsensusTargetPrice As Double
    End Structure
    ''' <summary>
    ''' Stores two price fields, LastPrice and PrezzoUfficiale, with a single PriceDate shared by
    ''' both.
    ''' </summary>
    Public Structure StockPrice
        Dim Name As String
        Dim ISIN As String
        Dim URL As String
        Dim LastPrice As Double
        Dim PrezzoUfficiale As Double
        Dim PriceDate As Date
    End Structure
    Public Structure ReutersLookupResult
        Dim CompanyName As String
        Dim Symbol As String
        Dim Exchange As String
    End Structure
    Public Structure FundInfo
        Dim FundName As String
        Dim FundHouse As String
        Dim Isin As String
    End Structure
    ''' <summary>
    ''' Unlike FundInfo, it keeps both the fund currency and the market currency.
    ''' </summary>
    Public Structure FundIsin
        Dim Isin As String
        Dim MktCrncy As String
        Dim FundName As String
        Dim FundCrncy As String
        Dim FundHouse As String
    End Structure
    Public Structure BondInfo
        Dim LastPrice As Double
        Dim BondNAme As String
    End Structure

    ''' <summary>
    ''' Performance, sigma and Ret_Vol figures come in fixed 1y, 3y and 5y fields rather than an
    ''' array keyed by horizon.
    ''' </summary>
    Public Structure Instrument
        Dim AssetID As String
        Dim AssetCrncy As String
        Dim AssetName As String
        Dim AssetType As String
        Dim AssetRefMktCode As String
        Dim Perf_YTD As Double
        Dim Perf_1yAgo As Double
        Dim Perf_2yAgo As Double
        Dim CumPerf_1y As Double
        Dim CumPerf_3y As Double
        Dim CumPerf_5y As Double
        Dim Sigma_1y As Double
        Dim Sigma_3y As Double
        Dim Sigma_5y As Double
        Dim Ret_Vol1y As Double
        Dim Ret_Vol3y As Double
        Dim Ret_Vol5y As Double
    End Structure

    ''' <summary>
    ''' The asset fields of ClientPortfolio without its portfolio header, apart from PtfCrncy and
    ''' CreationDate, plus RefPtf naming the portfolio.
    ''' </summary>
    Public Structure PortfolioHolding
        Dim AssetType As String
        Dim AssetID As String
        Dim AssetName As String
        Dim AssetCrncy As String
        Dim PtfCrncy As String
        Dim FxCrossRate As Double
        Dim Qty As Double
        Dim LastPrice As Double
        Dim LastPriceAdj As Double
        Dim RefMarket As String
        Dim Beta As Double
        Dim RefMktAdjExposure As Double
        Dim RefPtf As String
        Dim CreationDate As String
        Dim HoldingID As String
    End Structure
    ''' <summary>
    ''' Keeps the raw StockPrice and StockAdjPrice with CrossRate, so a position can be valued in
    ''' either currency.
    ''' </summary>
    Public Structure StockHolding
        Dim StockName As String
        Dim YTicker As String
        Dim ReutSymbol As String
        Dim StockCrncy As String
        Dim PtfCrncy As String
        Dim StockPrice As Double
        Dim StockAdjPrice As Double
        Dim NumOfShares As Double
        Dim ProxyMktCode As String
        Dim CrossRate As Double
    End Structure

    'Structure for Adding new User from Admin
    Public Structure EfUser
        Dim UserMail As String
        Dim UserPwd As String
        ''' <summary>
        ''' A Date, so expiry can be compared directly without parsing.
        ''' </summary>
        Dim UserExpiry As Date
    End Structure
    ''' <summary>
    ''' Holds one benchmark's number, weight and code beside the total count NumOfBenchs.
    ''' </summary>
    Public Structure BenchMarksList
        Dim AssetID As String
        Dim AssetName As String
        Dim AssetCrncy As String
        Dim NumOfBenchs As Integer
        Dim CurrBenchNum As Integer
        Dim CurrBenchWgh As Double
        Dim CurrBenchCode As String
        Dim RefDate As Date
    End Structure
    ''' <summary>
    ''' Exactly five answer slots; a question with fewer answers leaves the rest as ManagedText
    ''' values whose strings are Nothing.
    ''' </summary>
    Public Structure Questionnaire
        Dim Quest_ID As Integer
        Dim Quest_Text As String
        Dim Quest_Helper As String
        Dim Quest_Wgh As Integer
        Dim Quest_Category As String
        Dim Is_muliple_choice As Boolean
        Dim Quest_Answer1 As ManagedText
        Dim Quest_Answer2 As ManagedText
        Dim Quest_Answer3 As ManagedText
        Dim Quest_Answer4 As ManagedText
        Dim Quest_Answer5 As ManagedText
    End Structure
    ''' <summary>
    ''' Three strings kept together, with Original beside Extracted and RestAtRight.
    ''' </summary>
    Public Structure ManagedText
        Dim Extracted As String
        Dim Original As String
        Dim RestAtRight As String
    End Structure
    ''' <summary>
    ''' Three score and profile pairs plus FinalRiskProfile, all whole numbers, with the full answer
    ''' set embedded by value.
    ''' </summary>
    Public Structure QuestionnaireResults
        Dim RT_score As Integer
        Dim RT_profile As Integer
        Dim RC_score As Integer
        Dim RC_profile As Integer
        Dim CO_score As Integer
        Dim CO_profile As Integer
        Dim FinalRiskProfile As Integer
        Dim UniqueID As String
        Dim UserAnswers As ClientAnswerFullSet

    End Structure
    Public Structure ClientAnswerFullSet
        Dim ClientCode As Integer
        Dim ClientSurname As String
        Dim DateStamp As Date
        Dim SetOfAnswers() As ClientAnswerSingle
    End Structure

    ''' <summary>
    ''' QuestionId is a String while Questionnaire.Quest_ID is an Integer, so matching an answer to
    ''' its question needs a conversion.
    ''' </summary>
    Public Structure ClientAnswerSingle
        Dim QuestionId As String
        Dim QuestionCategory As String
        Dim GivenAnswer As Integer
    End Structure

    Public Structure PrefFund
        Dim UniverseName As String
        Dim Isin As String
        Dim Crncy As String
    End Structure

End Module
