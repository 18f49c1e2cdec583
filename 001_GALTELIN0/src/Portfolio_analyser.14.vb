' Translates between portfolio market codes, benchmark group names and reference global markets,
' and attaches one-year expected return and volatility figures to each. GetBenchMktGroup takes a
' market code, picks a group from the code's first three characters, and converts the reference
' market's nine-month return and one-week volatility to a one-year basis. GetReverseMktGroup takes
' a group name, such as a BenchGroupName produced there, optionally prefixed with "Global
' category: ". It returns an asset-class record with weight limits. Both read their figures
' through PublicFunctions.GetMktExpRetVol with the form's current GetSelectedRefReturn, so results
' follow that selection. Their tables list the same fifteen groups and reference markets and must
' be edited together.
Imports EvteRio.Windows.iGridLib


Partial Public Class Portfolio_analyser
    Inherits Form

    'Benchmarking and links to Return databases into formulaes (Beta correct) 

    Private Function GetBenchMktGroup(ByVal MktName As String) As PublicStructures.BenchGlobalMkt
        ' The result is a structure, so its fields can be set without New. The four assignments
        ' below are the fallback returned for any code that matches no case.
        Dim result As PublicStructures.BenchGlobalMkt
        ' "Not assigned" is not one of the group names GetReverseMktGroup matches, so an
        ' unassigned code fed back through it also ends on the fallback values.
        result.BenchGroupName = "Not assigned"
        result.RefGlobalMkt = "no matching markets"
        ' Unmatched codes get 0.0001 for both return and volatility, a small nonzero value rather
        ' than zero.
        result.ExpRet_1y = 0.0001
        result.ExpVol_1y = 0.0001
        ' The exact code AzA02 is tested before the prefix switch and returns at once. Without
        ' this early return it would fall into the AzA case and be benchmarked against Asia
        ' Pacific ex Japan instead of Japan. Any other AzA code, for example AzA01, still reaches
        ' the AzA case.
        If MktName = "AzA02" Then
            result.BenchGroupName = "Equity - Japan"
            result.RefGlobalMkt = "Equity Asia - Japan"
            ' Converts the reference market's nine-month expected return to a one-year basis. The
            ' stored figure is passed as it is, without the division by 100 that
            ' GetReverseMktGroup applies.
            result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
            ' Volatility comes from the one-week figure and is rescaled from a weekly to a yearly
            ' horizon by SigmaBasedChangedIID. Each line calls GetMktExpRetVol separately, so
            ' every matched code costs two lookups of the same market.
            result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Return result
        End If
        ' Only the first three characters pick the group, so AzE15 and AzE99 share the Europe
        ' benchmark. A code shorter than three characters is compared whole and matches no case.
        ' Unmatched prefixes leave the fallback values untouched.
        Select Case Mid(MktName, 1, 3)
            Case "APE"
                'Emerging equity
                result.BenchGroupName = "Equity - Emg Mkts"
                ' RefGlobalMkt is the market name handed to GetMktExpRetVol, so it must equal a
                ' name known there. BenchGroupName is the text GetReverseMktGroup matches on.
                result.RefGlobalMkt = "Equity Em. Mkts - Global"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "AzA"
                'Developped equity ex US
                result.BenchGroupName = "Equity - Asia"
                ' The AzA prefix covers Asia Pacific excluding Japan; Japan itself is reached only
                ' through the exact AzA02 test above.
                result.RefGlobalMkt = "Equity Asia Pacific ex Japan"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "AzE"
                'European equity
                result.BenchGroupName = "Equity - Europe"
                result.RefGlobalMkt = "Equity EU - Large cap"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "AzU"
                'North American equity US
                result.BenchGroupName = "Equity - North America"
                result.RefGlobalMkt = "Equity USA - Large cap"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "IMM"
                'Real Estate
                result.BenchGroupName = "Real Estate"
                result.RefGlobalMkt = "Real Estate - Global"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "MM0"
                'EUR Money markets
                result.BenchGroupName = "EUR Money Market"
                ' Group name and reference market are the same text here, as with Private Equity
                ' below.
                result.RefGlobalMkt = "EUR Money Market"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "MtP"
                'Commodities -all
                result.BenchGroupName = "Commodities"
                result.RefGlobalMkt = "Commodities - All"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "OEU"
                'EUR Bonds markets
                result.BenchGroupName = "EUR Bond markets"
                result.RefGlobalMkt = "Bond EUR - Global"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "OGB"
                'GBP Bonds markets
                result.BenchGroupName = "GBP Bond markets"
                ' The GBP and USD bond groups each use a single short-maturity index as their
                ' reference market: corporate for GBP, government for USD.
                result.RefGlobalMkt = "Bond GBP - Corp 1-3"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "OPE"
                'Emg market debt
                result.BenchGroupName = "Emg Mkt Bond"
                result.RefGlobalMkt = "Bond - Emerging Markets"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "OUS"
                'USD Bonds markets
                result.BenchGroupName = "USD Bond markets"
                result.RefGlobalMkt = "Bond USD - Gov. 1-3"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "Pre"
                'Private Equity
                result.BenchGroupName = "Private Equity"
                result.RefGlobalMkt = "Private Equity"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "AzW"
                'Global equity 
                result.BenchGroupName = "Global Equity"
                result.RefGlobalMkt = "Equity Global World Index"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
            Case "AzT"
                'Thematic equity 
                result.BenchGroupName = "Thematic Equity"
                ' Every AzT code, whatever its theme, takes its figures from this one clean energy
                ' theme market.
                result.RefGlobalMkt = "Equity Theme - Clean Energy"
                result.ExpRet_1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpRet9m, "9m", "1y")
                result.ExpVol_1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.RefGlobalMkt, GetSelectedRefReturn).ExpVol1w, "1w", "1y")
        End Select
        ' Reached by matched prefix cases and by unmatched codes alike; only AzA02 leaves earlier.
        Return result
    End Function

    'reverse benchmarking for equity return parameters

    Private Function GetReverseMktGroup(ByVal GroupName As String) As PublicStructures.MarkowAssetClass
        ' As in GetBenchMktGroup, the structure starts from fallback values. In the unmatched case
        ' only Code, Name, Return1y and Sigma1y are set, while Sigma1w, the weight limits,
        ' leverage and flags stay at the structure's defaults.
        Dim result As PublicStructures.MarkowAssetClass
        result.Code = "Not assigned"
        result.Name = "no matching markets"
        result.Return1y = 0.0001
        result.Sigma1y = 0.0001


        ' Removes every occurrence of the case-sensitive label "Global category: " (start 1, count
        ' -1), so "Global category: Real Estate" and "Real Estate" both reach the Real Estate
        ' case. The remaining text is matched exactly, with no trimming.
        GroupName = Replace(GroupName, "Global category: ", "", 1, -1, CompareMethod.Binary)
        ' Case labels are the BenchGroupName values set in GetBenchMktGroup, each mapped to the
        ' same reference market, which makes this the inverse of that mapping. "Not assigned" and
        ' any other text fall through to the fallback.
        Select Case GroupName
            Case "Equity - Japan"
                'Japan equity
                result.Name = "Equity Asia - Japan"
                ' Unlike GetBenchMktGroup, the stored figure is divided by 100 before the horizon
                ' change; a stored 6 enters the conversion as 0.06. The output is therefore on a
                ' different scale from ExpRet_1y for the same market.
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                ' Sigma1y is built from the weekly volatility divided by 100, through its own call
                ' to GetMktExpRetVol rather than from Sigma1w.
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                ' Sigma1w keeps the weekly volatility, scaled only by 100, beside the yearly one.
                ' The market is fetched a third time for it.
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                ' Every matched group gets the same settings: no autocorrelation adjustment,
                ' leverage 1, weights bounded between 0 and 1, and shorting off.
                result.AutocorrAdjusted = False
                ' Code and AssetClass are looked up by the reference market name just stored in
                ' Name, so Name must be assigned before these calls.
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            ' Each case below repeats the Japan block with another reference market. A change to
            ' the defaults, the division by 100 or the horizon conversion has to be made in all
            ' fifteen cases.
            Case "Equity - Emg Mkts"
                'Emerging equity
                result.Name = "Equity Em. Mkts - Global"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            Case "Equity - Asia"
                'Developped equity ex US
                result.Name = "Equity Asia Pacific ex Japan"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            Case "Equity - Europe"
                'European equity
                result.Name = "Equity EU - Large cap"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            Case "Equity - North America"
                'North American equity US
                result.Name = "Equity USA - Large cap"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            Case "Real Estate"
                'Real Estate
                result.Name = "Real Estate - Global"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100


                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            ' Group and reference market share one name here, so the lookups run on the group name
            ' itself.
            Case "EUR Money Market"
                'EUR Money markets
                result.Name = "EUR Money Market"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            Case "Commodities"
                'Commodities -all
                result.Name = "Commodities - All"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            Case "EUR Bond markets"
                'EUR Bonds markets
                result.Name = "Bond EUR - Global"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            Case "GBP Bond markets"
                'GBP Bonds markets
                result.Name = "Bond GBP - Corp 1-3"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            ' The pair here must stay identical to the OPE case of GetBenchMktGroup for a code's
            ' group to lead back to the same reference market.
            Case "Emg Mkt Bond"
                'Emg market debt
                result.Name = "Bond - Emerging Markets"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            Case "USD Bond markets"
                'USD Bonds markets
                result.Name = "Bond USD - Gov. 1-3"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            Case "Private Equity"
                'Private Equity
                result.Name = "Private Equity"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            Case "Global Equity"
                'Global equity 
                result.Name = "Equity Global World Index"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
            ' As in GetBenchMktGroup, thematic equity resolves to the single clean energy theme
            ' market.
            Case "Thematic Equity"
                'Thematic equity 
                result.Name = "Equity Theme - Clean Energy"
                result.Return1y = PortfolioFunctions.ReturnBaseChanged(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpRet9m / 100, "9m", "1y")
                result.Sigma1y = PortfolioFunctions.SigmaBasedChangedIID(PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100, "1w", "1y")
                result.Sigma1w = PublicFunctions.GetMktExpRetVol(result.Name, GetSelectedRefReturn).ExpVol1w / 100

                result.AutocorrAdjusted = False
                result.Code = PublicFunctions.GetMktCode(result.Name)
                result.Leverage = 1
                result.MaxWgh = 1
                result.MinWgh = 0
                result.ShortEnabled = False
                result.AssetClass = PublicFunctions.GetMktClass(result.Name)
        End Select
        ' The structure is returned by value. Unmatched names yield Code "Not assigned", Name "no
        ' matching markets" and the 0.0001 figures, which a caller can test for.
        Return result


    End Function

End Class
