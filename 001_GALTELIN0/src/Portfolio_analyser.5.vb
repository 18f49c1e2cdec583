' Translates a short market code into the readable asset-class label the form uses, such as
' "Equity EU - Large cap" for "AzE04". The single function runs one independent If test per known
' code against a result that starts as the empty string, so an unmatched code comes back as "".
' Every test is evaluated even after a match. No code appears twice, so at most one assignment
' fires and the order of the blocks does not change the answer. The function reads and writes no
' form state, so it can be called at any point.
Imports System.Data.SqlClient
Imports EvteRio.Windows.iGridLib
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the label for MktCode, or the empty string when no block matches. VB's = operator
    ''' compares the strings, so case sensitivity follows the Option Compare setting in force for
    ''' this file. A Nothing argument compares equal to "" rather than throwing, which also yields
    ''' "". Callers that must tell an unknown code from a real label should test for an empty
    ''' result.
    ''' </summary>
    Private Function GetMktName(ByVal MktCode As String) As String
        ' This default survives only when none of the tests below match, so it is the value
        ' returned for unknown, misspelled or empty codes.
        Dim result As String = ""
        ' AzE01–AzE08 and AzE27–AzE33 give European country or size labels, while AzE09–AzE26 give
        ' sector labels prefixed "Equity EUR". The numeric suffix does not follow the order of the
        ' blocks; for example, AzE27 (Austria) is tested before AzE01 (France). Before adding a
        ' code, search the whole list for a clash, not just the neighbouring blocks.
        If MktCode = "AzE04" Then
            result = "Equity EU - Large cap"
        End If

        If MktCode = "AzE05" Then
            result = "Equity EU - Mid cap"
        End If

        If MktCode = "AzE27" Then
            result = "Equity EU - Austria"
        End If

        If MktCode = "AzE28" Then
            result = "Equity EU - Belgium"
        End If

        If MktCode = "AzE29" Then
            result = "Equity EU - Denmark"
        End If

        If MktCode = "AzE01" Then
            result = "Equity EU - France"
        End If

        If MktCode = "AzE02" Then
            result = "Equity EU - Germany"
        End If

        If MktCode = "AzE03" Then
            result = "Equity EU - Italy"
        End If

        If MktCode = "AzE31" Then
            result = "Equity EU - Netherland"
        End If

        If MktCode = "AzE30" Then
            result = "Equity EU - Norway"
        End If

        If MktCode = "AzE32" Then
            result = "Equity EU - Spain"
        End If

        If MktCode = "AzE33" Then
            result = "Equity EU - Sweden"
        End If

        If MktCode = "AzE07" Then
            result = "Equity EU - Swizerland"
        End If

        If MktCode = "AzE08" Then
            result = "Equity EU - UK"
        End If

        ' From here through AzE26 each code maps to one sector label. Nothing derives a label from
        ' the number, so a new sector needs its own If block.
        If MktCode = "AzE09" Then
            result = "Equity EUR - Automobiles & Parts"
        End If

        If MktCode = "AzE10" Then
            result = "Equity EUR - Banks"
        End If

        If MktCode = "AzE11" Then
            result = "Equity EUR - Basic Resources"
        End If

        If MktCode = "AzE12" Then
            result = "Equity EUR - Chemicals"
        End If

        If MktCode = "AzE13" Then
            result = "Equity EUR - Construction and Materials"
        End If

        If MktCode = "AzE14" Then
            result = "Equity EUR - Financial Services"
        End If

        If MktCode = "AzE15" Then
            result = "Equity EUR - Food and Bev"
        End If

        If MktCode = "AzE16" Then
            result = "Equity EUR - Health Care"
        End If

        If MktCode = "AzE17" Then
            result = "Equity EUR - Industrial Goods and Serv"
        End If

        If MktCode = "AzE18" Then
            result = "Equity EUR - Insurance"
        End If

        If MktCode = "AzE19" Then
            result = "Equity EUR - Media"
        End If

        If MktCode = "AzE20" Then
            result = "Equity EUR - Oil and Gas"
        End If

        If MktCode = "AzE21" Then
            result = "Equity EUR - Pers. And Houshold Goods"
        End If

        If MktCode = "AzE22" Then
            result = "Equity EUR - Retail"
        End If

        If MktCode = "AzE23" Then
            result = "Equity EUR - Technology"
        End If

        If MktCode = "AzE24" Then
            result = "Equity EUR - Telecom"
        End If

        If MktCode = "AzE25" Then
            result = "Equity EUR - Travel and Leisure"
        End If

        If MktCode = "AzE26" Then
            result = "Equity EUR - Utilities"
        End If

        ' AzU10 gives the only "Equity - Canada" label, although it sits among AzU codes that
        ' otherwise produce "Equity USA" labels, so the label text alone does not mark a code
        ' family.
        If MktCode = "AzU10" Then
            result = "Equity - Canada"
        End If


        If MktCode = "AzU05" Then
            result = "Equity USA - Large cap"
        End If

        If MktCode = "AzU06" Then
            result = "Equity USA - Mid cap"
        End If

        If MktCode = "AzU07" Then
            result = "Equity USA - Small cap"
        End If

        If MktCode = "AzU01" Then
            result = "Equity USA - Consumer"
        End If

        If MktCode = "AzU02" Then
            result = "Equity USA - Financial Services"
        End If

        If MktCode = "AzU03" Then
            result = "Equity USA - Health/Biotechnology" 'AzU03
        End If

        If MktCode = "AzU04" Then
            result = "Equity USA - Industrials"
        End If

        If MktCode = "AzU08" Then
            result = "Equity USA - Technology" 'AzU08
        End If

        If MktCode = "AzU09" Then
            result = "Equity USA - Utilities"
        End If

        ' IMM codes give real estate labels, one for a global scope and the rest for a region or
        ' country.
        If MktCode = "IMM03" Then
            result = "Real Estate - Global"
        End If

        If MktCode = "IMM02" Then
            result = "Real Estate - EuroZone"
        End If

        If MktCode = "IMM05" Then
            result = "Real Estate - USA"
        End If

        If MktCode = "IMM01" Then
            result = "Real Estate - Asia"
        End If

        If MktCode = "IMM04" Then
            result = "Real Estate - UK"
        End If


        ' MM codes give money-market labels named by currency. Each test is a whole-string
        ' equality, so "MM01" never matches a longer code such as "IMM01".
        If MktCode = "MM01" Then
            result = "EUR Money Market"
        End If


        If MktCode = "MM04" Then
            result = "AUD Money Market"
        End If


        If MktCode = "MM05" Then
            result = "CAD Money Market"
        End If


        If MktCode = "MM06" Then
            result = "CHF Money Market"
        End If


        If MktCode = "MM03" Then
            result = "GBP Money Market"
        End If



        If MktCode = "MM07" Then
            result = "SEK Money Market"
        End If


        If MktCode = "MM02" Then
            result = "USD Money Market"
        End If


        ' MtP06 ("Commodities - All") is tested before the individual commodity codes. Every test
        ' is an exact match, so this order gives it no priority.
        If MktCode = "MtP06" Then
            result = "Commodities - All"
        End If


        If MktCode = "MtP02" Then
            result = "Commodities - Energy"
        End If


        If MktCode = "MtP05" Then
            result = "Commodities - Precious Metals"
        End If


        If MktCode = "MtP03" Then
            result = "Commodities - Industrial Metals"
        End If


        If MktCode = "MtP01" Then
            result = "Commodities - Agriculture"
        End If


        If MktCode = "MtP04" Then
            result = "Commodities - Livestock"
        End If


        ' The OEU, OUS, OPE and OGB blocks that follow all return bond labels, split by currency
        ' or, for OPE01, emerging markets.
        If MktCode = "OEU02" Then
            result = "Bond EUR - Global"
        End If


        If MktCode = "OEU01" Then
            result = "Bond EUR - Corporates"
        End If


        If MktCode = "OEU26" Then
            result = "Bond EUR - High Yield"
        End If


        If MktCode = "OUS04" Then
            result = "Bond USD - High Yield"
        End If


        If MktCode = "OPE01" Then
            result = "Bond - Emerging Markets"
        End If


        ' Maturity bands live only in the label text, and the suffix number is not a maturity. For
        ' example, OEU03 maps to "Gov. 1-5", while OEU05 and OEU06 split that band into "Gov 1-3"
        ' and "Gov 3-5".
        If MktCode = "OEU03" Then
            result = "Bond EUR - Gov. 1-5"
        End If

        If MktCode = "OEU05" Then
            result = "Bond EUR - Gov 1-3"
        End If

        If MktCode = "OEU06" Then
            result = "Bond EUR - Gov 3-5"
        End If

        If MktCode = "OEU04" Then
            result = "Bond EUR - Gov. 5-10"
        End If

        If MktCode = "OEU07" Then
            result = "Bond EUR - Gov 5-7"
        End If

        If MktCode = "OEU08" Then
            result = "Bond EUR - Gov 7-10"
        End If

        If MktCode = "OEU09" Then
            result = "Bond EUR - Gov >10"
        End If

        ' Corporate bands come in blocks of four codes per rating: OEU18–21 AAA, OEU14–17 AA,
        ' OEU10–13 A and OEU22–25 BBB. Within each block the codes cover 1-3, 3-5, 5-7 and 7-10 in
        ' that order.
        If MktCode = "OEU18" Then
            result = "Bond EUR - corporate AAA 1-3"
        End If

        If MktCode = "OEU19" Then
            result = "Bond EUR - corporate AAA 3-5"
        End If

        If MktCode = "OEU20" Then
            result = "Bond EUR - corporate AAA 5-7"
        End If

        If MktCode = "OEU21" Then
            result = "Bond EUR - corporate AAA 7-10"
        End If

        If MktCode = "OEU14" Then
            result = "Bond EUR - corporate AA 1-3"
        End If

        If MktCode = "OEU15" Then
            result = "Bond EUR - corporate AA 3-5"
        End If

        If MktCode = "OEU16" Then
            result = "Bond EUR - corporate AA 5-7"
        End If

        If MktCode = "OEU17" Then
            result = "Bond EUR - corporate AA 7-10"
        End If

        If MktCode = "OEU10" Then
            result = "Bond EUR - corporate A 1-3"
        End If

        If MktCode = "OEU11" Then
            result = "Bond EUR - corporate A 3-5"
        End If

        If MktCode = "OEU12" Then
            result = "Bond EUR - corporate A 5-7"
        End If

        If MktCode = "OEU13" Then
            result = "Bond EUR - corporate A 7-10"
        End If

        If MktCode = "OEU22" Then
            result = "Bond EUR - corporate BBB 1-3"
        End If

        If MktCode = "OEU23" Then
            result = "Bond EUR - corporate BBB 3-5"
        End If

        If MktCode = "OEU24" Then
            result = "Bond EUR - corporate BBB 5-7"
        End If

        If MktCode = "OEU25" Then
            result = "Bond EUR - corporate BBB 7-10"
        End If

        If MktCode = "OEU27" Then
            result = "Bond EUR - Convertibles"
        End If

        ' USD government labels cover 1-3 (OUS02), 3-7 (OUS05) and 7-10 (OUS03). Any other OUS
        ' code not listed here falls through to "".
        If MktCode = "OUS02" Then
            result = "Bond USD - Gov. 1-3"
        End If

        If MktCode = "OUS03" Then
            result = "Bond USD - Gov. 7-10"
        End If

        If MktCode = "OUS01" Then
            result = "Bond USD - Corporates"
        End If

        If MktCode = "OUS06" Then
            result = "Bond USD - Convertibles"
        End If

        If MktCode = "OUS05" Then
            result = "Bond USD - Gov. 3-7"
        End If

        If MktCode = "OGB01" Then
            result = "Bond GBP - Corp 1-3"
        End If

        If MktCode = "OGB02" Then
            result = "Bond GBP - Corp 3-5"
        End If

        If MktCode = "OGB03" Then
            result = "Bond GBP - Corp 5-7"
        End If

        If MktCode = "OGB04" Then
            result = "Bond GBP - Corp 7-10"
        End If

        ' AzA05's label starts "Equity Asia Pacific" rather than the "Equity Asia -" form the
        ' other AzA codes use.
        If MktCode = "AzA05" Then
            result = "Equity Asia Pacific ex Japan"
        End If

        If MktCode = "AzA02" Then
            result = "Equity Asia - Japan"
        End If

        If MktCode = "AzA01" Then
            result = "Equity Asia - Australia"
        End If

        If MktCode = "AzA03" Then
            result = "Equity Asia - Hong Kong"
        End If

        If MktCode = "AzA04" Then
            result = "Equity Asia - Singapore"
        End If

        ' APE codes give emerging-market equity labels. APE04 is the global one and the rest are
        ' regions or countries, listed in an order unrelated to their numbers.
        If MktCode = "APE04" Then
            result = "Equity Em. Mkts - Global"
        End If

        If MktCode = "APE03" Then
            result = "Equity Em. Mkts - Eastern Europe"
        End If

        If MktCode = "APE07" Then
            result = "Equity Em. Mkts - Middle East"
        End If

        If MktCode = "APE13" Then
            result = "Equity Em. Mkts - Latin America"
        End If

        If MktCode = "APE01" Then
            result = "Equity Em. Mkts - Brazil"
        End If

        If MktCode = "APE02" Then
            result = "Equity Em. Mkts - China"
        End If

        If MktCode = "APE05" Then
            result = "Equity Em. Mkts - India"
        End If


        If MktCode = "APE06" Then
            result = "Equity Em. Mkts - Korea"
        End If


        If MktCode = "APE08" Then
            result = "Equity Em. Mkts - Russia"
        End If


        If MktCode = "APE12" Then
            result = "Equity Em. Mkts - South Africa"
        End If


        If MktCode = "APE10" Then
            result = "Equity Em. Mkts - Taiwan"
        End If


        If MktCode = "APE09" Then
            result = "Equity Em. Mkts - Thailand"
        End If


        If MktCode = "APE11" Then
            result = "Equity Em. Mkts - Turkey"
        End If


        ' Pre01 is the only code of its kind here and maps to the bare label "Private Equity".
        If MktCode = "Pre01" Then
            result = "Private Equity"
        End If


        ' AzW02–AzW11 give global sector labels, and AzW01, tested last in this group, gives the
        ' world-index label.
        If MktCode = "AzW02" Then
            result = "Equity Global - Cons. Discret."
        End If


        If MktCode = "AzW03" Then
            result = "Equity Global - Consumer Staples"
        End If

        If MktCode = "AzW04" Then
            result = "Equity Global - Energy"
        End If

        If MktCode = "AzW05" Then
            result = "Equity Global - Financial"
        End If

        If MktCode = "AzW06" Then
            result = "Equity Global - Helathcare"
        End If

        If MktCode = "AzW07" Then
            result = "Equity Global - Industrial Goods"
        End If

        If MktCode = "AzW08" Then
            result = "Equity Global - Infrastructure"
        End If

        If MktCode = "AzW09" Then
            result = "Equity Global - Technology"
        End If

        If MktCode = "AzW10" Then
            result = "Equity Global - Telecom"
        End If

        If MktCode = "AzW11" Then
            result = "Equity Global - Utilities"
        End If

        If MktCode = "AzW01" Then
            result = "Equity Global World Index"
        End If


        ' AzT01–AzT07 give thematic equity labels and are the last codes tested. Nothing stops the
        ' chain early, so a code added after them is still reached.
        If MktCode = "AzT01" Then
            result = "Equity Theme - Ageing Population"
        End If

        If MktCode = "AzT02" Then
            result = "Equity Theme - AI, Robotics"
        End If

        If MktCode = "AzT03" Then
            result = "Equity Theme - Clean Energy"
        End If

        If MktCode = "AzT04" Then
            result = "Equity Theme - Digital Security"
        End If

        If MktCode = "AzT05" Then
            result = "Equity Theme - Healthcare Innovation"
        End If

        If MktCode = "AzT06" Then
            result = "Equity Theme - Smart Mobility"
        End If

        If MktCode = "AzT07" Then
            result = "Equity Theme - Water"
        End If


        ' result holds the label of the one matching block, or "" if none matched. For example,
        ' "OGB03" returns "Bond GBP - Corp 5-7", while "OGB05" matches no block and returns "".
        Return result
    End Function

End Class
