' Maps a bond holding's duration bucket, rating band, issuer type and currency to a benchmark
' description and market code, as part of the Portfolio_analyser form. GetBondBenchmark joins its
' four arguments into one key and runs that key through a flat sequence of independent If tests.
' Each test overwrites the description or the code when the key matches. No test ends the
' sequence, so when a key appears more than once, the last matching pair decides the result. Keys
' with no match leave the description at its starting "na", the same value the table gives on
' purpose to keys it leaves without a benchmark.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dur, Rtg, type and crncy must carry exactly the label texts used in the keys below: "0-3
    ''' years", "3-5 years", "5-7 years" or "&gt;7 years"; "Hi yield (below BBB-)" or "Investment
    ''' grade"; "Corporate", "Government" or "Supranational"; and "EUR", "GBP", "USD" or "OTHER".
    ''' Any other spelling, or an extra space, yields no match. The function uses only its arguments
    ''' and changes no form state, so it can be called for each holding in any order.
    ''' </summary>
    Private Function GetBondBenchmark(ByVal Dur As String, ByVal Rtg As String, ByVal type As String, ByVal crncy As String) As PublicStructures.Market
        ' The parts are joined with no separator, so "3-5 years", "Investment grade", "Corporate"
        ' and "EUR" give "3-5 yearsInvestment gradeCorporateEUR". Because nothing separates the
        ' fields, a new label must not be chosen so that two different argument sets join to the
        ' same text.
        Dim key As String = Dur + Rtg + type + crncy
        Dim temp As PublicStructures.Market

        ' Only Des gets a starting value; MktCode is assigned only when a key below matches. A
        ' caller can test Des for "na" to find holdings without a benchmark, which covers both
        ' unmatched keys and keys mapped to "na" on purpose.
        temp.Des = "na"
        ' Each key is tested twice, once for Des and once for MktCode, so both lines of a pair
        ' must hold the same key text; editing only one would leave the description and the code
        ' out of step. High-yield EUR holdings map to OEU26 whatever their duration or issuer
        ' type.
        If key = "0-3 yearsHi yield (below BBB-)CorporateEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = "0-3 yearsHi yield (below BBB-)CorporateEUR" Then temp.MktCode = "OEU26"

        ' The Investment grade keys in this first group (CorporateGBP, CorporateOTHER,
        ' GovernmentGBP, GovernmentOTHER, SupranationalOTHER) are tested again further down. Since
        ' every If runs, the later pair wins: for "0-3 yearsInvestment gradeCorporateGBP" this
        ' line sets "na", but the later test then sets "Bond GBP - Corp 1-3" with OGB01, and that
        ' is what is returned. Reordering these pairs would change results.
        If key = "0-3 yearsInvestment gradeCorporateGBP" Then temp.Des = "na"
        If key = "0-3 yearsInvestment gradeCorporateGBP" Then temp.MktCode = "na"

        If key = "0-3 yearsInvestment gradeCorporateOTHER" Then temp.Des = "na"
        If key = "0-3 yearsInvestment gradeCorporateOTHER" Then temp.MktCode = "na"

        ' High-yield USD holdings map to OUS04 for every duration bucket and issuer type.
        If key = "0-3 yearsHi yield (below BBB-)CorporateUSD" Then temp.Des = "Bond USD - High Yield"
        If key = "0-3 yearsHi yield (below BBB-)CorporateUSD" Then temp.MktCode = "OUS04"

        If key = "0-3 yearsHi yield (below BBB-)GovernmentEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = "0-3 yearsHi yield (below BBB-)GovernmentEUR" Then temp.MktCode = "OEU26"

        If key = "0-3 yearsInvestment gradeGovernmentGBP" Then temp.Des = "na"
        If key = "0-3 yearsInvestment gradeGovernmentGBP" Then temp.MktCode = "na"

        If key = "0-3 yearsInvestment gradeGovernmentOTHER" Then temp.Des = "na"
        If key = "0-3 yearsInvestment gradeGovernmentOTHER" Then temp.MktCode = "na"

        If key = "0-3 yearsHi yield (below BBB-)GovernmentUSD" Then temp.Des = "Bond USD - High Yield"
        If key = "0-3 yearsHi yield (below BBB-)GovernmentUSD" Then temp.MktCode = "OUS04"

        If key = "0-3 yearsHi yield (below BBB-)SupranationalEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = "0-3 yearsHi yield (below BBB-)SupranationalEUR" Then temp.MktCode = "OEU26"

        ' Hi yield GBP has a test only for Supranational, which maps it to "na". High-yield
        ' Corporate or Government GBP keys and every high-yield OTHER key have no test, so they
        ' fall through with Des left at "na" and MktCode untouched. For example, "0-3 years", "Hi
        ' yield (below BBB-)", "Corporate" and "GBP" match nothing.
        If key = "0-3 yearsHi yield (below BBB-)SupranationalGBP" Then temp.Des = "na"
        If key = "0-3 yearsHi yield (below BBB-)SupranationalGBP" Then temp.MktCode = "na"

        If key = "0-3 yearsInvestment gradeSupranationalOTHER" Then temp.Des = "na"
        If key = "0-3 yearsInvestment gradeSupranationalOTHER" Then temp.MktCode = "na"

        If key = "0-3 yearsHi yield (below BBB-)SupranationalUSD" Then temp.Des = "Bond USD - High Yield"
        If key = "0-3 yearsHi yield (below BBB-)SupranationalUSD" Then temp.MktCode = "OUS04"

        ' From here the group covers investment grade. EUR corporates get a code for each bucket:
        ' OEU10, OEU01, OEU12 and OEU13 for 0-3, 3-5, 5-7 and >7. EUR government and supranational
        ' holdings share one code per bucket: OEU05, OEU03, OEU07 and OEU08.
        If key = "0-3 yearsInvestment gradeCorporateEUR" Then temp.Des = "Bond EUR - corporate A 1-3"
        If key = "0-3 yearsInvestment gradeCorporateEUR" Then temp.MktCode = "OEU10"

        ' This test follows the earlier "na" pair for the same key, so its values are returned.
        ' The same override happens for Corporate GBP in every duration group, giving OGB01
        ' through OGB04.
        If key = "0-3 yearsInvestment gradeCorporateGBP" Then temp.Des = "Bond GBP - Corp 1-3"
        If key = "0-3 yearsInvestment gradeCorporateGBP" Then temp.MktCode = "OGB01"

        If key = "0-3 yearsInvestment gradeCorporateOTHER" Then temp.Des = "na"
        If key = "0-3 yearsInvestment gradeCorporateOTHER" Then temp.MktCode = "na"

        ' USD investment-grade corporates get OUS01 in every duration bucket. Only the description
        ' text varies, between "Corporates" and "Corporate", which matters to any caller that
        ' compares Des.
        If key = "0-3 yearsInvestment gradeCorporateUSD" Then temp.Des = "Bond USD - Corporates"
        If key = "0-3 yearsInvestment gradeCorporateUSD" Then temp.MktCode = "OUS01"

        If key = "0-3 yearsInvestment gradeGovernmentEUR" Then temp.Des = "Bond EUR - Gov 1-3"
        If key = "0-3 yearsInvestment gradeGovernmentEUR" Then temp.MktCode = "OEU05"

        If key = "0-3 yearsInvestment gradeGovernmentGBP" Then temp.Des = "na"
        If key = "0-3 yearsInvestment gradeGovernmentGBP" Then temp.MktCode = "na"

        If key = "0-3 yearsInvestment gradeGovernmentOTHER" Then temp.Des = "na"
        If key = "0-3 yearsInvestment gradeGovernmentOTHER" Then temp.MktCode = "na"

        ' USD government holdings map to OUS02 for the 0-3 and 3-5 buckets and to OUS03 for 5-7
        ' and >7.
        If key = "0-3 yearsInvestment gradeGovernmentUSD" Then temp.Des = "Bond USD - Gov. 1-3"
        If key = "0-3 yearsInvestment gradeGovernmentUSD" Then temp.MktCode = "OUS02"

        ' For investment grade, Supranational issuers get the same description and code as
        ' Government for the same duration and currency, throughout the table.
        If key = "0-3 yearsInvestment gradeSupranationalEUR" Then temp.Des = "Bond EUR - Gov 1-3"
        If key = "0-3 yearsInvestment gradeSupranationalEUR" Then temp.MktCode = "OEU05"

        ' Investment-grade GBP government and supranational holdings, and every investment-grade
        ' OTHER key, return "na" for both fields in each duration group.
        If key = "0-3 yearsInvestment gradeSupranationalGBP" Then temp.Des = "na"
        If key = "0-3 yearsInvestment gradeSupranationalGBP" Then temp.MktCode = "na"

        If key = "0-3 yearsInvestment gradeSupranationalOTHER" Then temp.Des = "na"
        If key = "0-3 yearsInvestment gradeSupranationalOTHER" Then temp.MktCode = "na"

        If key = "0-3 yearsInvestment gradeSupranationalUSD" Then temp.Des = "Bond USD - Gov. 1-3"
        If key = "0-3 yearsInvestment gradeSupranationalUSD" Then temp.MktCode = "OUS02"

        ' The 3-5 years group repeats the first group's layout and its duplicated keys, under the
        ' same rule that the last match wins.
        If key = "3-5 yearsHi yield (below BBB-)CorporateEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = "3-5 yearsHi yield (below BBB-)CorporateEUR" Then temp.MktCode = "OEU26"

        If key = "3-5 yearsInvestment gradeCorporateGBP" Then temp.Des = "na"
        If key = "3-5 yearsInvestment gradeCorporateGBP" Then temp.MktCode = "na"

        If key = "3-5 yearsInvestment gradeCorporateOTHER" Then temp.Des = "na"
        If key = "3-5 yearsInvestment gradeCorporateOTHER" Then temp.MktCode = "na"

        If key = "3-5 yearsHi yield (below BBB-)CorporateUSD" Then temp.Des = "Bond USD - High Yield"
        If key = "3-5 yearsHi yield (below BBB-)CorporateUSD" Then temp.MktCode = "OUS04"

        If key = "3-5 yearsHi yield (below BBB-)GovernmentEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = "3-5 yearsHi yield (below BBB-)GovernmentEUR" Then temp.MktCode = "OEU26"

        If key = "3-5 yearsInvestment gradeGovernmentGBP" Then temp.Des = "na"
        If key = "3-5 yearsInvestment gradeGovernmentGBP" Then temp.MktCode = "na"

        If key = "3-5 yearsInvestment gradeGovernmentOTHER" Then temp.Des = "na"
        If key = "3-5 yearsInvestment gradeGovernmentOTHER" Then temp.MktCode = "na"

        If key = "3-5 yearsHi yield (below BBB-)GovernmentUSD" Then temp.Des = "Bond USD - High Yield"
        If key = "3-5 yearsHi yield (below BBB-)GovernmentUSD" Then temp.MktCode = "OUS04"

        If key = "3-5 yearsHi yield (below BBB-)SupranationalEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = "3-5 yearsHi yield (below BBB-)SupranationalEUR" Then temp.MktCode = "OEU26"

        If key = "3-5 yearsHi yield (below BBB-)SupranationalGBP" Then temp.Des = "na"
        If key = "3-5 yearsHi yield (below BBB-)SupranationalGBP" Then temp.MktCode = "na"

        If key = "3-5 yearsInvestment gradeSupranationalOTHER" Then temp.Des = "na"
        If key = "3-5 yearsInvestment gradeSupranationalOTHER" Then temp.MktCode = "na"

        If key = "3-5 yearsHi yield (below BBB-)SupranationalUSD" Then temp.Des = "Bond USD - High Yield"
        If key = "3-5 yearsHi yield (below BBB-)SupranationalUSD" Then temp.MktCode = "OUS04"

        ' 3-5 year EUR corporates map to OEU01, and GBP corporates, after the override below, map
        ' to OGB02.
        If key = "3-5 yearsInvestment gradeCorporateEUR" Then temp.Des = "Bond EUR - Corporates"
        If key = "3-5 yearsInvestment gradeCorporateEUR" Then temp.MktCode = "OEU01"

        If key = "3-5 yearsInvestment gradeCorporateGBP" Then temp.Des = "Bond GBP - Corp 3-5"
        If key = "3-5 yearsInvestment gradeCorporateGBP" Then temp.MktCode = "OGB02"

        If key = "3-5 yearsInvestment gradeCorporateOTHER" Then temp.Des = "na"
        If key = "3-5 yearsInvestment gradeCorporateOTHER" Then temp.MktCode = "na"

        If key = "3-5 yearsInvestment gradeCorporateUSD" Then temp.Des = "Bond USD - Corporates"
        If key = "3-5 yearsInvestment gradeCorporateUSD" Then temp.MktCode = "OUS01"

        ' 3-5 year EUR government and supranational holdings map to OEU03.
        If key = "3-5 yearsInvestment gradeGovernmentEUR" Then temp.Des = "Bond EUR - Gov. 1-5"
        If key = "3-5 yearsInvestment gradeGovernmentEUR" Then temp.MktCode = "OEU03"

        If key = "3-5 yearsInvestment gradeGovernmentGBP" Then temp.Des = "na"
        If key = "3-5 yearsInvestment gradeGovernmentGBP" Then temp.MktCode = "na"

        If key = "3-5 yearsInvestment gradeGovernmentOTHER" Then temp.Des = "na"
        If key = "3-5 yearsInvestment gradeGovernmentOTHER" Then temp.MktCode = "na"

        ' 3-5 year USD government holdings reuse the 0-3 code OUS02.
        If key = "3-5 yearsInvestment gradeGovernmentUSD" Then temp.Des = "Bond USD - Gov. 1-3"
        If key = "3-5 yearsInvestment gradeGovernmentUSD" Then temp.MktCode = "OUS02"

        If key = "3-5 yearsInvestment gradeSupranationalEUR" Then temp.Des = "Bond EUR - Gov. 1-5"
        If key = "3-5 yearsInvestment gradeSupranationalEUR" Then temp.MktCode = "OEU03"

        If key = "3-5 yearsInvestment gradeSupranationalGBP" Then temp.Des = "na"
        If key = "3-5 yearsInvestment gradeSupranationalGBP" Then temp.MktCode = "na"

        If key = "3-5 yearsInvestment gradeSupranationalOTHER" Then temp.Des = "na"
        If key = "3-5 yearsInvestment gradeSupranationalOTHER" Then temp.MktCode = "na"

        If key = "3-5 yearsInvestment gradeSupranationalUSD" Then temp.Des = "Bond USD - Gov. 1-3"
        If key = "3-5 yearsInvestment gradeSupranationalUSD" Then temp.MktCode = "OUS02"

        ' The 5-7 years group follows the same layout and override order.
        If key = "5-7 yearsHi yield (below BBB-)CorporateEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = "5-7 yearsHi yield (below BBB-)CorporateEUR" Then temp.MktCode = "OEU26"

        If key = "5-7 yearsInvestment gradeCorporateGBP" Then temp.Des = "na"
        If key = "5-7 yearsInvestment gradeCorporateGBP" Then temp.MktCode = "na"

        If key = "5-7 yearsInvestment gradeCorporateOTHER" Then temp.Des = "na"
        If key = "5-7 yearsInvestment gradeCorporateOTHER" Then temp.MktCode = "na"

        If key = "5-7 yearsHi yield (below BBB-)CorporateUSD" Then temp.Des = "Bond USD - High Yield"
        If key = "5-7 yearsHi yield (below BBB-)CorporateUSD" Then temp.MktCode = "OUS04"

        If key = "5-7 yearsHi yield (below BBB-)GovernmentEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = "5-7 yearsHi yield (below BBB-)GovernmentEUR" Then temp.MktCode = "OEU26"

        If key = "5-7 yearsInvestment gradeGovernmentGBP" Then temp.Des = "na"
        If key = "5-7 yearsInvestment gradeGovernmentGBP" Then temp.MktCode = "na"

        If key = "5-7 yearsInvestment gradeGovernmentOTHER" Then temp.Des = "na"
        If key = "5-7 yearsInvestment gradeGovernmentOTHER" Then temp.MktCode = "na"

        If key = "5-7 yearsHi yield (below BBB-)GovernmentUSD" Then temp.Des = "Bond USD - High Yield"
        If key = "5-7 yearsHi yield (below BBB-)GovernmentUSD" Then temp.MktCode = "OUS04"

        If key = "5-7 yearsHi yield (below BBB-)SupranationalEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = "5-7 yearsHi yield (below BBB-)SupranationalEUR" Then temp.MktCode = "OEU26"

        If key = "5-7 yearsHi yield (below BBB-)SupranationalGBP" Then temp.Des = "na"
        If key = "5-7 yearsHi yield (below BBB-)SupranationalGBP" Then temp.MktCode = "na"

        If key = "5-7 yearsInvestment gradeSupranationalOTHER" Then temp.Des = "na"
        If key = "5-7 yearsInvestment gradeSupranationalOTHER" Then temp.MktCode = "na"

        If key = "5-7 yearsHi yield (below BBB-)SupranationalUSD" Then temp.Des = "Bond USD - High Yield"
        If key = "5-7 yearsHi yield (below BBB-)SupranationalUSD" Then temp.MktCode = "OUS04"

        If key = "5-7 yearsInvestment gradeCorporateEUR" Then temp.Des = "Bond EUR - corporate A 5-7"
        If key = "5-7 yearsInvestment gradeCorporateEUR" Then temp.MktCode = "OEU12"

        If key = "5-7 yearsInvestment gradeCorporateGBP" Then temp.Des = "Bond GBP - Corp 5-7"
        If key = "5-7 yearsInvestment gradeCorporateGBP" Then temp.MktCode = "OGB03"

        If key = "5-7 yearsInvestment gradeCorporateOTHER" Then temp.Des = "na"
        If key = "5-7 yearsInvestment gradeCorporateOTHER" Then temp.MktCode = "na"

        If key = "5-7 yearsInvestment gradeCorporateUSD" Then temp.Des = "Bond USD - Corporate"
        If key = "5-7 yearsInvestment gradeCorporateUSD" Then temp.MktCode = "OUS01"

        If key = "5-7 yearsInvestment gradeGovernmentEUR" Then temp.Des = "Bond EUR - Gov 5-7"
        If key = "5-7 yearsInvestment gradeGovernmentEUR" Then temp.MktCode = "OEU07"

        If key = "5-7 yearsInvestment gradeGovernmentGBP" Then temp.Des = "na"
        If key = "5-7 yearsInvestment gradeGovernmentGBP" Then temp.MktCode = "na"

        If key = "5-7 yearsInvestment gradeGovernmentOTHER" Then temp.Des = "na"
        If key = "5-7 yearsInvestment gradeGovernmentOTHER" Then temp.MktCode = "na"

        ' From the 5-7 bucket upward, USD government and supranational holdings map to OUS03.
        If key = "5-7 yearsInvestment gradeGovernmentUSD" Then temp.Des = "Bond USD - Gov. 7-10"
        If key = "5-7 yearsInvestment gradeGovernmentUSD" Then temp.MktCode = "OUS03"

        If key = "5-7 yearsInvestment gradeSupranationalEUR" Then temp.Des = "Bond EUR - Gov 5-7"
        If key = "5-7 yearsInvestment gradeSupranationalEUR" Then temp.MktCode = "OEU07"

        If key = "5-7 yearsInvestment gradeSupranationalGBP" Then temp.Des = "na"
        If key = "5-7 yearsInvestment gradeSupranationalGBP" Then temp.MktCode = "na"

        If key = "5-7 yearsInvestment gradeSupranationalOTHER" Then temp.Des = "na"
        If key = "5-7 yearsInvestment gradeSupranationalOTHER" Then temp.MktCode = "na"

        If key = "5-7 yearsInvestment gradeSupranationalUSD" Then temp.Des = "Bond USD - Gov. 7-10"
        If key = "5-7 yearsInvestment gradeSupranationalUSD" Then temp.MktCode = "OUS03"

        ' The >7 years group is tested last, so no later line can override a match made here. ">7
        ' years" must be passed with the ">" sign and no space before the 7.
        If key = ">7 yearsHi yield (below BBB-)CorporateEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = ">7 yearsHi yield (below BBB-)CorporateEUR" Then temp.MktCode = "OEU26"

        If key = ">7 yearsInvestment gradeCorporateGBP" Then temp.Des = "na"
        If key = ">7 yearsInvestment gradeCorporateGBP" Then temp.MktCode = "na"

        If key = ">7 yearsInvestment gradeCorporateOTHER" Then temp.Des = "na"
        If key = ">7 yearsInvestment gradeCorporateOTHER" Then temp.MktCode = "na"

        If key = ">7 yearsHi yield (below BBB-)CorporateUSD" Then temp.Des = "Bond USD - High Yield"
        If key = ">7 yearsHi yield (below BBB-)CorporateUSD" Then temp.MktCode = "OUS04"

        If key = ">7 yearsHi yield (below BBB-)GovernmentEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = ">7 yearsHi yield (below BBB-)GovernmentEUR" Then temp.MktCode = "OEU26"

        If key = ">7 yearsInvestment gradeGovernmentGBP" Then temp.Des = "na"
        If key = ">7 yearsInvestment gradeGovernmentGBP" Then temp.MktCode = "na"

        If key = ">7 yearsInvestment gradeGovernmentOTHER" Then temp.Des = "na"
        If key = ">7 yearsInvestment gradeGovernmentOTHER" Then temp.MktCode = "na"

        If key = ">7 yearsHi yield (below BBB-)GovernmentUSD" Then temp.Des = "Bond USD - High Yield"
        If key = ">7 yearsHi yield (below BBB-)GovernmentUSD" Then temp.MktCode = "OUS04"

        If key = ">7 yearsHi yield (below BBB-)SupranationalEUR" Then temp.Des = "Bond EUR - High Yield"
        If key = ">7 yearsHi yield (below BBB-)SupranationalEUR" Then temp.MktCode = "OEU26"

        If key = ">7 yearsHi yield (below BBB-)SupranationalGBP" Then temp.Des = "na"
        If key = ">7 yearsHi yield (below BBB-)SupranationalGBP" Then temp.MktCode = "na"

        If key = ">7 yearsInvestment gradeSupranationalOTHER" Then temp.Des = "na"
        If key = ">7 yearsInvestment gradeSupranationalOTHER" Then temp.MktCode = "na"

        If key = ">7 yearsHi yield (below BBB-)SupranationalUSD" Then temp.Des = "Bond USD - High Yield"
        If key = ">7 yearsHi yield (below BBB-)SupranationalUSD" Then temp.MktCode = "OUS04"

        ' Long EUR corporates map to OEU13, and long EUR government and supranational holdings map
        ' to OEU08.
        If key = ">7 yearsInvestment gradeCorporateEUR" Then temp.Des = "Bond EUR - corporate A 7-10"
        If key = ">7 yearsInvestment gradeCorporateEUR" Then temp.MktCode = "OEU13"

        ' This pair overrides the "na" set for the same key earlier in the group, so a >7 year
        ' investment-grade Corporate GBP holding returns OGB04.
        If key = ">7 yearsInvestment gradeCorporateGBP" Then temp.Des = "Bond GBP - Corp 7-10"
        If key = ">7 yearsInvestment gradeCorporateGBP" Then temp.MktCode = "OGB04"

        If key = ">7 yearsInvestment gradeCorporateOTHER" Then temp.Des = "na"
        If key = ">7 yearsInvestment gradeCorporateOTHER" Then temp.MktCode = "na"

        If key = ">7 yearsInvestment gradeCorporateUSD" Then temp.Des = "Bond USD - Corporate"
        If key = ">7 yearsInvestment gradeCorporateUSD" Then temp.MktCode = "OUS01"

        If key = ">7 yearsInvestment gradeGovernmentEUR" Then temp.Des = "Bond EUR - Gov 7-10"
        If key = ">7 yearsInvestment gradeGovernmentEUR" Then temp.MktCode = "OEU08"

        If key = ">7 yearsInvestment gradeGovernmentGBP" Then temp.Des = "na"
        If key = ">7 yearsInvestment gradeGovernmentGBP" Then temp.MktCode = "na"

        If key = ">7 yearsInvestment gradeGovernmentOTHER" Then temp.Des = "na"
        If key = ">7 yearsInvestment gradeGovernmentOTHER" Then temp.MktCode = "na"

        If key = ">7 yearsInvestment gradeGovernmentUSD" Then temp.Des = "Bond USD - Gov. 7-10"
        If key = ">7 yearsInvestment gradeGovernmentUSD" Then temp.MktCode = "OUS03"

        If key = ">7 yearsInvestment gradeSupranationalEUR" Then temp.Des = "Bond EUR - Gov 7-10"
        If key = ">7 yearsInvestment gradeSupranationalEUR" Then temp.MktCode = "OEU08"

        If key = ">7 yearsInvestment gradeSupranationalGBP" Then temp.Des = "na"
        If key = ">7 yearsInvestment gradeSupranationalGBP" Then temp.MktCode = "na"

        If key = ">7 yearsInvestment gradeSupranationalOTHER" Then temp.Des = "na"
        If key = ">7 yearsInvestment gradeSupranationalOTHER" Then temp.MktCode = "na"

        If key = ">7 yearsInvestment gradeSupranationalUSD" Then temp.Des = "Bond USD - Gov. 7-10"
        If key = ">7 yearsInvestment gradeSupranationalUSD" Then temp.MktCode = "OUS03"


        ' The returned value holds whichever assignments matched last. For a key that matched
        ' nothing, only Des has been set, to "na".
        Return temp
    End Function

End Class
