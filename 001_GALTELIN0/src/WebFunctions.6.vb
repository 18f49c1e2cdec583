Imports System.Data.OleDb
Imports System.Math
Imports System.Text
Imports EvteRio.Windows.iGridLib
Imports System.Text.RegularExpressions 'x frtb

Partial Module WebFunctions


   ''' <summary>
   ''' Builds a Fund for an ISIN from two SicavOnline pages, then fills gaps from a second fund
   ''' source. When IsPeltetec is True, crncy is used as the currency and PRICE_VAL is never read
   ''' from any source. Missing table rows are recorded in each allocation's ERROR_CODE and do not
   ''' raise an error.
   ''' </summary>
   Public Function SicavOnlineFullInfo(ByVal isin As String, ByVal crncy As String, ByVal IsPeltetec As Boolean) As Fund

      ' Holds one double-quote character so the price marker <div id="VL"> can be built inside a
      ' string literal. Nothing else in the function reads it.
      Dim Q As String = """"  '= chr(34), quota
      ' strtoFind and strtoFind2 are scratch start and end markers, reassigned right before each
      ' ExtractString call. value carries each intermediate fragment from one step to the next.
      ' Every lookup sets both markers again, because a step that skipped one would search with
      ' the marker left over from the previous row.
      Dim sourcecode, strtoFind, strtoFind2, value As String
      ' Url starts as the first SicavOnline page address and is later extended in place for the
      ' second tab, so after that point it no longer names the first page.
      Dim Url As String

      ' Holds the HTML of the second tab. Every asset-class, maturity, rating, coupon, size,
      ' region, sector and style lookup below searches this string, not sourcecode.
      Dim MySourceCodePort As String
      ' Address of the fund on the second source, from GetFundUrl. Each of the three lookups below
      ' reassigns it, and "no data" means that source has no entry for the isin and crncy given.
      Dim ur As String
      ' Created before any branch, so every path returns this same object through the fine label:
      ' the cash shortcut, the full parse and the no-page fallback. Fields that no branch assigns
      ' keep whatever a new Fund starts with.
      Dim rin As New Fund
      ' The returned string is tested only against "no data", "na" and "CASH". Any other value is
      ' treated as a page address and fetched.
      Url = CStr(SicavOnlineURL(isin))
      ' "no data" and "na" mean SicavOnline has no page for this ISIN. The empty branch then falls
      ' through to the second-source lookup after the large block.
      If Url = "no data" Or Url = "na" Then
      Else

         ' A CASH marker for IsPeltetec means the fund is held entirely as cash. GoTo fine skips
         ' both page fetches and both fallbacks, so Name, ISIN, currency and price are left unset,
         ' but FixPercentValues still runs.
         If IsPeltetec = True And Url = "CASH" Then
            ' The four class weights are fractions, the same scale the page percentages reach
            ' after dividing by 100. Here they sum to 1, so the whole fund counts as cash.
            rin.CLASS_ALLOCATION.CashWgh = 1
            rin.CLASS_ALLOCATION.BondWgh = 0
            rin.CLASS_ALLOCATION.EquityWgh = 0
            rin.CLASS_ALLOCATION.OtherWgh = 0

            GoTo fine
         End If

         ' Fetches the first page. sourcecode is read only for the title, the currency cell, the
         ' valuation date and the price. The allocation tables come from a second fetch further
         ' down.
         sourcecode = MorningstarGetHTTP(Url)
         'based on old tamplate
         value = ExtractString(sourcecode, "<title>", "</title>")
         ' The name is the text after " - " up to the following " | ", so a title shaped like "A -
         ' B | C - D" gives "B".
         strtoFind = " - "
         strtoFind2 = " | "
         value = ExtractString(value, strtoFind, strtoFind2)
         ' "no data" here means the title did not have " - " before " | ". The fallback keeps the
         ' text up to the first " | ". InStr gives the position of that marker's leading space and
         ' Left keeps the space, so the name ends with a trailing blank. If " | " is absent, InStr
         ' returns 0 and the name becomes empty.
         If value = "no data" Then
            'new template check reversed
            value = ExtractString(sourcecode, "<title>", "</title>")
            value = Left(value, InStr(value, strtoFind2))
         End If
         ' Stored now because value is reused for the ISIN in the next step.
         rin.Name = value
         '2017 extract ISIN from page name
         value = ExtractString(sourcecode, "<title>", "</title>")
         strtoFind = " - "
         strtoFind2 = " | "
         ' The markers are swapped relative to the name: the ISIN is the part between " | " and
         ' the next " - ".
         value = ExtractString(value, strtoFind2, strtoFind)
         ' As with the name, a title without " | " followed by " - " leaves ISIN as
         ' ExtractString's "no data" marker, not the isin argument. The price fallback near the
         ' end can still replace it from the second source.
         rin.ISIN = value


         If IsPeltetec = False Then
            ' The currency sits in the div after the "Devise de la part :" label. The extraction
            ' stops at the next "</div>", and CleanedText runs on that fragment before the last
            ' three characters are taken. For example, a cleaned cell ending in "EUR" gives "EUR".
            strtoFind = "Devise de la part :</div>"
            strtoFind2 = "</div>"
            value = ExtractString(sourcecode, strtoFind, strtoFind2)
            value = CleanedText(value)
            ' The last three characters of the cleaned cell are taken as the currency code, so any
            ' text after the code would replace it.
            value = Right(value, 3)
            rin.CRNCY = value
         End If
         ' With IsPeltetec, the caller's currency is used and the page currency is not read.
         If IsPeltetec = True Then rin.CRNCY = crncy
         ' Two-stage date lookup. First the block after "Valeur liquidative" up to the next
         ' "</div>" is taken and cleaned, then the date is cut from that block.
         strtoFind = "Valeur liquidative"
         strtoFind2 = "</div>"
         value = ExtractString(sourcecode, strtoFind, strtoFind2)
         value = CleanedText(value)
         strtoFind = "au "
         strtoFind2 = " :"
         ' This step searches only the cleaned label block, not the whole page, so an "au "
         ' elsewhere on the page cannot be picked up. The trailing space in "au " and the leading
         ' space in " :" must match the label's spacing.
         value = ExtractString(value, strtoFind, strtoFind2)
         ' The date text sits between "au " and " :" in the Valeur liquidative label and is read
         ' as day-month-year. When it is absent, PRICE_DT is set to 1 Jan 2000, and the second
         ' source below can replace it.
         If value <> "" Then
            rin.PRICE_DT = GetDateDMY(value)
         Else
            rin.PRICE_DT = #1/1/2000#
         End If
         ' Only funds without IsPeltetec read the price here. Together with the branch that
         ' follows, every path through this block assigns PRICE_VAL.
         If IsPeltetec = False Then

            ' Q supplies the double quotes, so the marker is <div id="VL">, and the price runs up
            ' to the first space after it.
            strtoFind = "<div id=" & Q & "VL" & Q & ">"

            strtoFind2 = " "
            ' The end marker is a single space, so the price is whatever follows the VL div up to
            ' the first blank. A fragment such as "123.45 EUR" gives "123.45".
            value = ExtractString(sourcecode, strtoFind, strtoFind2)
            value = CleanedText(value)
            ' A non-numeric price is stored as 0, which triggers the price fallback further down.
            If Not IsNumeric(value) Then
               ' A cell such as "n/d" fails IsNumeric and is stored as 0.
               rin.PRICE_VAL = 0
            Else
               ' This SicavOnline price is provisional. When the second source is found further
               ' down, its price replaces this one for funds without IsPeltetec.
               rin.PRICE_VAL = FixDecimalPoint(value)
            End If
         End If
         ' For IsPeltetec the price is always 0 at this point.
         If IsPeltetec = True Then
            rin.PRICE_VAL = 0
         End If
         'read second tab of information
         Url = Url & "&onglet=3"
         MySourceCodePort = MorningstarGetHTTP(Url)
         'asll
         strtoFind = "<td>Actions</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         ' Cleaning happens before the length test, so the 100-character limit applies to the
         ' cleaned fragment, not to the raw markup.
         value = CleanedText(value)
         ' A value fragment longer than 100 characters is not a single value cell, nor is the
         ' "no data" marker ExtractString returns when the page holds no cell end at all, so the
         ' row is logged in ERROR_CODE and the weight is left as it was. The pipe-delimited tags
         ' let several missing rows accumulate in one string.
         If Len(value) > 100 Or value = "no data" Then
            rin.CLASS_ALLOCATION.ERROR_CODE = rin.CLASS_ALLOCATION.ERROR_CODE & "|0 Equity|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            ' This inner extraction runs on the short value fragment only. The ">" found here is
            ' therefore the end of the value cell's opening tag.
            value = ExtractString(value, strtoFind, strtoFind2)
            ' Page figures are percentages, and dividing by 100 stores fractions, so 12.5 becomes
            ' 0.125. EquityWgh accumulates both ordinary and preferred shares with +=.
            rin.CLASS_ALLOCATION.EquityWgh += FixDecimalPoint(value) / 100
         End If
         'prefered Equity

         strtoFind = "<td>Actions préférentielles</td>"
         ' The preferred-share weight is added on top of the ordinary-share weight already in
         ' EquityWgh. With 40 and 5 on the page and a starting value of zero, the result is 0.45.
         ' If the ordinary row is missing, EquityWgh holds only the preferred part and ERROR_CODE
         ' records the gap.
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CLASS_ALLOCATION.ERROR_CODE = rin.CLASS_ALLOCATION.ERROR_CODE & "|0 Preferred equity|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CLASS_ALLOCATION.EquityWgh += FixDecimalPoint(value) / 100
         End If

         ' The closing "</td>" in "<td>Obligations</td>" keeps this marker from matching the start
         ' of "<td>Obligations convertibles</td>". The two bond rows are therefore read separately
         ' before both are added into BondWgh.
         strtoFind = "<td>Obligations</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CLASS_ALLOCATION.ERROR_CODE = rin.CLASS_ALLOCATION.ERROR_CODE & "|0 Bond|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            ' Bonds and convertible bonds both add into BondWgh.
            rin.CLASS_ALLOCATION.BondWgh += FixDecimalPoint(value) / 100
         End If

         ' Example: bonds at 30 and convertibles at 10 on the page give BondWgh 0.4 when it
         ' started at zero.
         strtoFind = "<td>Obligations convertibles</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CLASS_ALLOCATION.ERROR_CODE = rin.CLASS_ALLOCATION.ERROR_CODE & "|0 Convertible bond|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CLASS_ALLOCATION.BondWgh += FixDecimalPoint(value) / 100
         End If

         ' Unlike the CASH shortcut at the top, nothing in this block makes the four class weights
         ' sum to 1. They reflect the page figures as printed, and rows that are absent leave
         ' gaps.
         strtoFind = "<td>Liquidités</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CLASS_ALLOCATION.ERROR_CODE = rin.CLASS_ALLOCATION.ERROR_CODE & "|0 Cash|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            ' Cash and Other use plain assignment, unlike equity and bonds, so each holds only its
            ' own row.
            rin.CLASS_ALLOCATION.CashWgh = FixDecimalPoint(value) / 100
         End If

         ' Once all six asset rows are tried, CLASS_ALLOCATION.ERROR_CODE holds one pipe-wrapped
         ' tag per missing row, in page order. For example, it reads "|0 Bond||0 Cash|" when only
         ' those two rows failed.
         strtoFind = "<td>Autres</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CLASS_ALLOCATION.ERROR_CODE = rin.CLASS_ALLOCATION.ERROR_CODE & "|0 Other investments|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CLASS_ALLOCATION.OtherWgh = FixDecimalPoint(value) / 100
         End If

         'MATURITY ALLOCATION
         strtoFind = "<td>1 à 3 ans</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            ' Maturity gaps are logged in MATURITY_ALLOCATION's own ERROR_CODE, separate from the
            ' asset-class tags, so each table's missing rows can be read on their own.
            rin.MATURITY_ALLOCATION.ERROR_CODE = rin.MATURITY_ALLOCATION.ERROR_CODE & "|no 1-3 data|"
         Else
            ' Maturity rows use "> " with a trailing space as the start marker, unlike the
            ' asset-class, rating, coupon and size rows. The region and sector rows below do the
            ' same, and each marker must match the page's spacing.
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            ' Example: a value fragment containing "> 18.0&nbsp" yields "18.0" and stores PCT_1_3
            ' as 0.18.
            rin.MATURITY_ALLOCATION.PCT_1_3 = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>3 à 5 ans</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MATURITY_ALLOCATION.ERROR_CODE = rin.MATURITY_ALLOCATION.ERROR_CODE & "|no 3-5 data|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MATURITY_ALLOCATION.PCT_3_5 = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>5 à 7 ans</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MATURITY_ALLOCATION.ERROR_CODE = rin.MATURITY_ALLOCATION.ERROR_CODE & "|no 5-7 data|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MATURITY_ALLOCATION.PCT_5_7 = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>7 à 10 ans</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MATURITY_ALLOCATION.ERROR_CODE = rin.MATURITY_ALLOCATION.ERROR_CODE & "|no 7-10 data|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MATURITY_ALLOCATION.PCT_7_10 = FixDecimalPoint(value) / 100
         End If
         ' The bands read are 1-3, 3-5, 5-7, 7-10, 10-15, 15-20 and 20-30 years, plus 30 years and
         ' over. No row below one year is read here.
         strtoFind = "<td>10 à 15 ans</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MATURITY_ALLOCATION.ERROR_CODE = rin.MATURITY_ALLOCATION.ERROR_CODE & "|no 10-15 data|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MATURITY_ALLOCATION.PCT_10_15 = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>15 à 20 ans</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MATURITY_ALLOCATION.ERROR_CODE = rin.MATURITY_ALLOCATION.ERROR_CODE & "|no 15-20 data|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MATURITY_ALLOCATION.PCT_15_20 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>20 à 30 ans</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MATURITY_ALLOCATION.ERROR_CODE = rin.MATURITY_ALLOCATION.ERROR_CODE & "|no 20-30 data|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MATURITY_ALLOCATION.PCT_20_30 = FixDecimalPoint(value) / 100
         End If
         ' The open-ended last band is stored in PCT_oltre30.
         strtoFind = "<td>30 ans et plus</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MATURITY_ALLOCATION.ERROR_CODE = rin.MATURITY_ALLOCATION.ERROR_CODE & "|no 30+ data|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MATURITY_ALLOCATION.PCT_oltre30 = FixDecimalPoint(value) / 100
         End If
         'RATING ALLOCATION TABLE
         strtoFind = "<td>AAA</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.RTG_ALLOCATION.ERROR_CODE = rin.RTG_ALLOCATION.ERROR_CODE & "|no AAA data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            ' AAA is scored 1 in the average rating below, the best end of the scale.
            rin.RTG_ALLOCATION.AAA = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>AA</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.RTG_ALLOCATION.ERROR_CODE = rin.RTG_ALLOCATION.ERROR_CODE & "|no AA data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.RTG_ALLOCATION.AA = FixDecimalPoint(value) / 100
         End If
         ' The closing </td> in the marker keeps "<td>A</td>" from matching inside "<td>AA</td>"
         ' or "<td>AAA</td>". The same holds for the B and B- rows.
         strtoFind = "<td>A</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.RTG_ALLOCATION.ERROR_CODE = rin.RTG_ALLOCATION.ERROR_CODE & "|no A data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.RTG_ALLOCATION.A = FixDecimalPoint(value) / 100
         End If
         ' "<td>BBB</td>" and "<td>BB</td>" differ in their closing tag as well, so each bucket
         ' reads only its own row.
         strtoFind = "<td>BBB</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.RTG_ALLOCATION.ERROR_CODE = rin.RTG_ALLOCATION.ERROR_CODE & "|no BBB data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.RTG_ALLOCATION.BBB = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>BB</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.RTG_ALLOCATION.ERROR_CODE = rin.RTG_ALLOCATION.ERROR_CODE & "|no BB data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.RTG_ALLOCATION.BB = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>B</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.RTG_ALLOCATION.ERROR_CODE = rin.RTG_ALLOCATION.ERROR_CODE & "|no B data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.RTG_ALLOCATION.B = FixDecimalPoint(value) / 100
         End If
         ' The B- row fills B_minus, which is scored 18 in the average rating.
         strtoFind = "<td>B-</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.RTG_ALLOCATION.ERROR_CODE = rin.RTG_ALLOCATION.ERROR_CODE & "|no B- data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.RTG_ALLOCATION.B_minus = FixDecimalPoint(value) / 100
         End If

         'COUPON ALLOCATION TAB
         ' 18/03/2014 col tab is the same is added or sodera
         strtoFind = "<td>0%</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 0%-1% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            ' The row labelled 0% fills da0a05, which is weighted at 0.0025 in the average coupon
            ' below.
            rin.CPN_ALLOCATION.da0a05 = FixDecimalPoint(value) / 100
         End If
         ' Coupon labels contain two spaces after "à", and the markers must keep them to match.
         strtoFind = "<td>0.5 % à  1.0 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 0.5%-1% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da05a1 = FixDecimalPoint(value) / 100
         End If
         ' From this row on, every band label names both ends of a half-percent step. Each marker
         ' reproduces the label's exact spacing around "%" and "à".
         strtoFind = "<td>1.0 % à  1.5 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 1%-1.5% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da1a15 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>1.5 % à  2.0 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 1.5%-2% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da15a20 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>2.0 % à  2.5 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 2%-2.5% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da20a25 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>2.5 % à  3.0 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 2.5%-3% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da25a30 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>3.0 % à  3.5 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 3%-3.5% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da30a35 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>3.5 % à  4.0 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 3.5%-4% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da35a40 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>4.0 % à  4.5 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 4%-4.5% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da40a45 = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>4.5 % à  5.0 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 4.5%-5% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da45a50 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>5.0 % à  5.5 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 5%-5.5% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da50a55 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>5.5 % à  6.0 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 5.5%-6% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da55a60 = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>6.0 % à  6.5 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 6%-6.5% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da60a65 = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>6.5 % à  7.0 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 6.5%-7% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da65a70 = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>7.0 % à  7.5 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 7%-7.5% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da70a75 = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>7.5 % à  8.0 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 7.5%-8% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da75a80 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>8.0 % à  8.5 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 8%-8.5% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da80a85 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>8.5 % à  9.0 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 8.5%-9% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da85a90 = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>9.0 % à  9.5 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 9%-9.5% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da90a95 = FixDecimalPoint(value) / 100
         End If
         ' The 9.5 to 10 row goes to da95a10, which gets the 0.0975 midpoint in the average
         ' coupon.
         strtoFind = "<td>9.5 % à  10.0 %</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 9.5%-10% data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.da95a10 = FixDecimalPoint(value) / 100
         End If
         ' All coupons above 10% arrive as one row, stored in Oltre10 and weighted at a fixed
         ' 0.125 below, whatever the actual coupons in that bucket are.
         strtoFind = "<td>Plus de 10%</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.CPN_ALLOCATION.ERROR_CODE = rin.CPN_ALLOCATION.ERROR_CODE & "|no 10%+ data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.CPN_ALLOCATION.Oltre10 = FixDecimalPoint(value) / 100
         End If

         'MARKET CAP ALLOCATION
         strtoFind = "<td>" & "Géantes" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MKT_CAP.ERROR_CODE = rin.MKT_CAP.ERROR_CODE & "|no Giant.cap data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MKT_CAP.GIANT_WGH = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>" & "Grandes" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MKT_CAP.ERROR_CODE = rin.MKT_CAP.ERROR_CODE & "|no Big.cap data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MKT_CAP.BIG_WGH = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>" & "Moyennes" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MKT_CAP.ERROR_CODE = rin.MKT_CAP.ERROR_CODE & "|no Mid.cap data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MKT_CAP.MEDIUM_WGH = FixDecimalPoint(value) / 100
         End If
         strtoFind = "<td>" & "Petites" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MKT_CAP.ERROR_CODE = rin.MKT_CAP.ERROR_CODE & "|no Small.cap data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MKT_CAP.SMALL_WGH = FixDecimalPoint(value) / 100
         End If

         ' Micro is the bottom size bucket and is scored 1 in the average.
         strtoFind = "<td>" & "Micro" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.MKT_CAP.ERROR_CODE = rin.MKT_CAP.ERROR_CODE & "|no Micro.cap data|"
         Else
            strtoFind = ">"
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.MKT_CAP.MICRO_WGH = FixDecimalPoint(value) / 100
         End If

         'GEo allocation
         strtoFind = "<td>" & "Afrique" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no Africa wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.AFRICA_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Asie - Pays dével." & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no Asia DM wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.ASIA_DM_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Asie - Emergents" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no Asia EM wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.ASIA_EM_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Autralasie" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no Australasia wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.AUSTRALASIA_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Canada" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no Canada wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.CANADA_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Eurozone" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no Eurozone wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.EUROZONA_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Europe - Emergents" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no Europe EM wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.EU_EM_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Eur. hors zone Euro" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no EuropeExEur wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.EU_ExEUR_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Japon" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no Japan wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.JAPAN_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Amérique latine" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no LatAm wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.LATAM_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Moyen Orient" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no MiddleEast wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.MIDDLE_EAST_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Royaume Uni" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no UK wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.GEO_ALLOCATION.UK_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Etats-Unis" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.GEO_ALLOCATION.ERROR_CODE = rin.GEO_ALLOCATION.ERROR_CODE & "|no USA wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            ' The region block ends here. Gaps collect in GEO_ALLOCATION.ERROR_CODE as "|no ...
            ' wgh|" tags, one per missing region.
            rin.GEO_ALLOCATION.USA_WGH = FixDecimalPoint(value) / 100
         End If

         'SECTOR alloc
         strtoFind = "<td>" & "Biens de conso défensifs" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Consumer Staples wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.DIFENSIVI_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Santé" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Healthcare wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.SANITA_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Technologie" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Technology wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.TECNOLOGICI_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Services financiers" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Financials wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.FINANZIARI_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Industrie" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Industrials wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.INDUSTRIALI_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Biens de conso cycliques" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Cyclicals wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.CICLICI_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Services de communication" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Telco wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.TELCOM_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Matériaux de base" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Base Materials wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.MATERIALI_DI_BASE_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Immobilier" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Real Estate wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.IMMOBILIARI_WGH = FixDecimalPoint(value) / 100
         End If

         strtoFind = "<td>" & "Energie" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Energy wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.ENERGIA_WGH = FixDecimalPoint(value) / 100
         End If

         ' This is the last sector row. After it, the style grid is read from the same second-tab
         ' page.
         strtoFind = "<td>" & "Services publics" & "</td>"
         strtoFind2 = "</td>"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)
         value = CleanedText(value)
         If Len(value) > 100 Or value = "no data" Then
            rin.SECTOR_ALLOCATION.ERROR_CODE = rin.SECTOR_ALLOCATION.ERROR_CODE & "|no Utilities wgh|"
         Else
            strtoFind = "> "
            strtoFind2 = "&nbsp"
            value = ExtractString(value, strtoFind, strtoFind2)
            rin.SECTOR_ALLOCATION.UTILITIES_WGH = FixDecimalPoint(value) / 100
         End If
         ' The style box is the text between the Capitalisation and Style d'investissement
         ' headers. If either header is not found, STYLE is "na".
         strtoFind = ">Capitalisation<"
         ' The text between these two headers is the size-by-style grid. When either header is
         ' absent, ExtractString's "no data" result selects the "na" branch.
         strtoFind2 = ">Style d'investissement<"
         value = ExtractString(MySourceCodePort, strtoFind, strtoFind2)

         If value = "no data" Then
            ' With STYLE set to "na", the grid parsing is skipped, but the rating, size and coupon
            ' averages below still run.
            rin.STYLE = "na"
         Else
            value = CleanedText(value)
            ' Row slices: j1 runs from the first "/td>" to "Grande", j2 from "Grande" to
            ' "Moyenne", and j3 from "Moyenne" to "Petite". A column marked in any of the three
            ' rows sets the style.
            strtoFind = "/td>"
            strtoFind2 = "Grande"
            Dim j1 As String
            ' j1 holds the grid cells before the "Grande" label, cleaned in the same way as the
            ' table values.
            j1 = ExtractString(value, strtoFind, strtoFind2)
            j1 = CleanedText(j1)
            Dim Large_value As String
            Dim Medium_value As String
            Dim Small_value As String
            ' The row is cut into "<td " cells. The third cell is read as the Value column, the
            ' fifth as Blend and the seventh as Growth, each ending at "><img". The same cell
            ' positions are reused for the Grande, Moyenne and Petite rows below.
            Large_value = ExtractStringOccurrence(j1, "<td ", 3, "><img")
            Medium_value = ExtractStringOccurrence(j1, "<td ", 5, "><img")
            Small_value = ExtractStringOccurrence(j1, "<td ", 7, "><img")
            ' Text after the "Petite" label is never examined, so only the three slices j1, j2 and
            ' j3 can set STYLE.
            strtoFind = "Grande"
            strtoFind2 = "Moyenne"
            Dim j2 As String
            j2 = ExtractString(value, strtoFind, strtoFind2)
            j2 = CleanedText(j2)
            Dim Large_value2 As String
            Dim Medium_value2 As String
            Dim Small_value2 As String
            Large_value2 = ExtractStringOccurrence(j2, "<td ", 3, "><img")
            Medium_value2 = ExtractStringOccurrence(j2, "<td ", 5, "><img")
            Small_value2 = ExtractStringOccurrence(j2, "<td ", 7, "><img")
            strtoFind = "Moyenne"
            strtoFind2 = "Petite"
            Dim j3 As String
            j3 = ExtractString(value, strtoFind, strtoFind2)
            j3 = CleanedText(j3)
            Dim Large_value3 As String
            Dim Medium_value3 As String
            Dim Small_value3 As String
            Large_value3 = ExtractStringOccurrence(j3, "<td ", 3, "><img")
            Medium_value3 = ExtractStringOccurrence(j3, "<td ", 5, "><img")
            Small_value3 = ExtractStringOccurrence(j3, "<td ", 7, "><img")
            ' These three checks run in order and each later match overwrites STYLE, so Growth
            ' wins over Blend and Blend wins over Value when several columns match. InStr returns
            ' 0 when the text is absent, and the > 1 test also ignores a match at the very first
            ' character. If no column matches in any row, STYLE is not assigned in this branch.
            If InStr(Large_value, "000000") > 1 Or InStr(Large_value2, "000000") > 1 Or InStr(Large_value3, "000000") > 1 Then rin.STYLE = "Value"
            If InStr(Medium_value, "000000") > 1 Or InStr(Medium_value2, "000000") > 1 Or InStr(Medium_value3, "000000") > 1 Then rin.STYLE = "Blend"
            If InStr(Small_value, "000000") > 1 Or InStr(Small_value2, "000000") > 1 Or InStr(Small_value3, "000000") > 1 Then rin.STYLE = "Growth"

         End If

         'compute Avg rtg
         Dim Weig_Score As Double
         ' tot_wgh and NR_wgh are shared by the rating and size averages below, and each block
         ' resets them before use.
         Dim tot_wgh As Double
         Dim NR_wgh As Double
         Weig_Score = 0
         tot_wgh = 0
         NR_wgh = 0
         ' tot_wgh sums every rating bucket including NR, so NR_wgh below is only the weight the
         ' table does not list. The score is on a notch scale where 1 is AAA and 16 is B-,
         ' matching the Select Case below.
         tot_wgh = rin.RTG_ALLOCATION.AAA + rin.RTG_ALLOCATION.AA + rin.RTG_ALLOCATION.A
         tot_wgh += rin.RTG_ALLOCATION.BBB + rin.RTG_ALLOCATION.BB + rin.RTG_ALLOCATION.B + rin.RTG_ALLOCATION.B_minus
         ' RTG_ALLOCATION.NR is added to the total but is not assigned anywhere in this function.
         ' Its value comes from how a new Fund starts or from code elsewhere.
         tot_wgh += rin.RTG_ALLOCATION.NR
         ' Example: AAA at 0.6 and AA at 0.2, with NR at zero, leave NR_wgh at 0.2.
         NR_wgh = 1 - tot_wgh

         ' Simple cases: 100% AAA with NR at zero scores 1, giving "AAA". If only 30% AAA is
         ' listed, NR_wgh is 0.7, and 0.3 + 14.7 = 15.0 gives "B".
         Weig_Score += rin.RTG_ALLOCATION.AAA * 1
         Weig_Score += rin.RTG_ALLOCATION.AA * 3
         Weig_Score += rin.RTG_ALLOCATION.A * 6
         Weig_Score += rin.RTG_ALLOCATION.BBB * 9
         Weig_Score += rin.RTG_ALLOCATION.BB * 12
         ' Weight marked NR in the table is scored 15, the same as B. NR_wgh, the part of 100% not
         ' covered by any listed bucket, is scored 21, so unlisted weight pulls the average down
         ' hard. If the listed weights sum above 1, NR_wgh goes negative and lowers the score.
         Weig_Score += (rin.RTG_ALLOCATION.B + rin.RTG_ALLOCATION.NR) * 15
         Weig_Score += rin.RTG_ALLOCATION.B_minus * 18
         ' Continuing the AAA 0.6, AA 0.2 example: 0.6 + 0.6 + 0.2 × 21 = 5.4, which rounds to 5,
         ' "A+".
         Weig_Score += NR_wgh * 21

         ' Math.Round rounds halves to the even number. A score of exactly 4.5, e.g. 50% AA and
         ' 50% A (1.5 + 3.0), rounds to 4 (AA-), and 2.5 rounds to 2 (AA+). Only scores 1 to 16
         ' map to a rating. Any other score, such as 21 when every bucket is empty, leaves AVG_RTG
         ' unassigned.
         Weig_Score = Math.Round(Weig_Score, 0)

         ' For the BBB/BB example, 10.5 rounds to the even 10, so AVG_RTG becomes "BBB-".
         ' Weig_Score is a Double compared with whole-number cases, which works because it was
         ' rounded just before.
         Select Case Weig_Score
            Case 1
               rin.AVG_RTG = "AAA"
            Case 2
               rin.AVG_RTG = "AA+"
            Case 3
               rin.AVG_RTG = "AA"
            Case 4
               rin.AVG_RTG = "AA-"
            Case 5
               rin.AVG_RTG = "A+"
            Case 6
               rin.AVG_RTG = "A"
            Case 7
               rin.AVG_RTG = "A-"
            Case 8
               rin.AVG_RTG = "BBB+"
            Case 9
               rin.AVG_RTG = "BBB"
            Case 10
               rin.AVG_RTG = "BBB-"
            Case 11
               rin.AVG_RTG = "BB+"
            Case 12
               rin.AVG_RTG = "BB"
            Case 13
               rin.AVG_RTG = "BB-"
            Case 14
               rin.AVG_RTG = "B+"
            Case 15
               rin.AVG_RTG = "B"
            Case 16
               rin.AVG_RTG = "B-"
            Case Else
         End Select

         '24.7.2014 add compute Avg mkt cap
         Dim Weig_Score2 As Double
         ' The size average uses its own score variable but the same total and remainder variables
         ' as the rating block.
         Weig_Score2 = 0
         tot_wgh = 0
         NR_wgh = 0
         ' tot_wgh and NR_wgh are reused from the rating block and reset here.
         tot_wgh = rin.MKT_CAP.GIANT_WGH + rin.MKT_CAP.BIG_WGH + rin.MKT_CAP.MEDIUM_WGH
         tot_wgh += rin.MKT_CAP.SMALL_WGH + rin.MKT_CAP.MICRO_WGH
         ' Plays the same role as NR_wgh in the rating block: the weight the size table does not
         ' list.
         NR_wgh = 1 - tot_wgh

         ' Micro to Giant are scored 1 to 5, matching the five cases in the Select Case below.
         Weig_Score2 += rin.MKT_CAP.MICRO_WGH * 1
         Weig_Score2 += rin.MKT_CAP.SMALL_WGH * 2
         Weig_Score2 += rin.MKT_CAP.MEDIUM_WGH * 3
         Weig_Score2 += rin.MKT_CAP.BIG_WGH * 4
         Weig_Score2 += rin.MKT_CAP.GIANT_WGH * 5
         ' Weight not covered by the five size buckets is scored 3, the middle band, so missing
         ' data pulls the result toward Medium cap. Example: Giant 0.4 and Big 0.4 leave 0.2
         ' unlisted, giving 2.0 + 1.6 + 0.6 = 4.2, rounded to 4, Large cap. A score outside 1 to 5
         ' leaves AVG_MKT_CAP unassigned.
         Weig_Score2 += NR_wgh * 3

         ' Rounding is to even here as well: 2.5 gives 2, "Small cap", and 3.5 gives 4, "Large
         ' cap".
         Weig_Score2 = Math.Round(Weig_Score2, 0)

         Select Case Weig_Score2
            Case 1
               rin.AVG_MKT_CAP = "Micro cap"
            Case 2
               rin.AVG_MKT_CAP = "Small cap"
            Case 3
               rin.AVG_MKT_CAP = "Medium cap"
            Case 4
               rin.AVG_MKT_CAP = "Large cap"
            Case 5
               rin.AVG_MKT_CAP = "Giant cap"

            Case Else
         End Select

         ' w accumulates the average coupon as a fraction, so a stored AVG_CPN of 0.0325 reads as
         ' 3.25%.
         Dim w As Double

         w = 0
         ' Each bucket is weighted at its midpoint as a fraction, and the open-ended top bucket at
         ' 0.125. Example: 60% in 2.0-2.5 and 40% in 4.5-5.0 give 0.6 * 0.0225 + 0.4 * 0.0475 =
         ' 0.0325, a 3.25% average coupon. Weight not listed on the page adds nothing, so a
         ' partial table gives a lower average.
         w += rin.CPN_ALLOCATION.da0a05 * 0.0025
         w += rin.CPN_ALLOCATION.da05a1 * 0.0075
         w += rin.CPN_ALLOCATION.da1a15 * 0.0125
         w += rin.CPN_ALLOCATION.da15a20 * 0.0175
         w += rin.CPN_ALLOCATION.da20a25 * 0.0225
         w += rin.CPN_ALLOCATION.da25a30 * 0.0275
         w += rin.CPN_ALLOCATION.da30a35 * 0.0325
         w += rin.CPN_ALLOCATION.da35a40 * 0.0375
         w += rin.CPN_ALLOCATION.da40a45 * 0.0425
         w += rin.CPN_ALLOCATION.da45a50 * 0.0475
         w += rin.CPN_ALLOCATION.da50a55 * 0.0525
         w += rin.CPN_ALLOCATION.da55a60 * 0.0575
         w += rin.CPN_ALLOCATION.da60a65 * 0.0625
         w += rin.CPN_ALLOCATION.da65a70 * 0.0675
         w += rin.CPN_ALLOCATION.da70a75 * 0.0725
         w += rin.CPN_ALLOCATION.da75a80 * 0.0775
         w += rin.CPN_ALLOCATION.da80a85 * 0.0825
         w += rin.CPN_ALLOCATION.da85a90 * 0.0875
         w += rin.CPN_ALLOCATION.da90a95 * 0.0925
         w += rin.CPN_ALLOCATION.da95a10 * 0.0975
         ' At 0.125, a 20% share in the top bucket adds 0.025 to the average on its own.
         w += rin.CPN_ALLOCATION.Oltre10 * 0.125
         rin.AVG_CPN = w

         ' Runs after every allocation table is filled, so AvgDuration sees this page's maturity
         ' weights.
         rin.AVG_DUR = AvgDuration(rin)
         'ASSOGEST
         ur = GetFundUrl(isin, crncy)
         ' The second-source lookup uses the caller's isin and crncy arguments, not the ISIN or
         ' currency parsed from the page.
         If ur <> "no data" Then
            Dim r2 As Fund
            ' MorningstarIT_basic builds a separate Fund from that address. Only the fields
            ' assigned below are copied into rin, and the rest of r2 is discarded.
            r2 = MorningstarIT_basic(ur)
            rin.ASSOGEST = r2.ASSOGEST
            rin.MORN_CATEGORY = r2.MORN_CATEGORY
            ' When the second source is found, its date replaces the SicavOnline date whether or
            ' not IsPeltetec is set. The 1 Jan 2000 default therefore remains only where no
            ' second-source lookup succeeds.
            rin.PRICE_DT = r2.PRICE_DT
            ' For funds without IsPeltetec, the second source's price replaces the SicavOnline
            ' price here, even when the page price was a valid number.
            If IsPeltetec = False Then rin.PRICE_VAL = r2.PRICE_VAL
         Else
            ' "na" marks the second source as absent. PRICE_VAL then keeps the SicavOnline value,
            ' which can be 0 and send control into the check below.
            rin.ASSOGEST = "na"
            rin.MORN_CATEGORY = "na"
         End If

         'SICAV online wrong price?@@@@
         If IsPeltetec = False And rin.PRICE_VAL = 0 Then
            ur = GetFundUrl(isin, crncy)
            If ur <> "no data" Then
               Dim r2 As Fund
               r2 = MorningstarIT_basic(ur)
               ' Unlike the lookup above, this path also replaces ISIN and CRNCY from the second
               ' source.
               rin.ISIN = r2.ISIN
               rin.CRNCY = r2.CRNCY
               rin.PRICE_DT = r2.PRICE_DT
               If IsPeltetec = False Then rin.PRICE_VAL = r2.PRICE_VAL
               ' The message is set whenever this branch finds an address, even if the second
               ' source also reports a price of 0.
               rin.GenericError = "Price error from SicavOnline"
            Else
               ' Reached when the repeated lookup also returns "no data". GenericError then reads
               ' "No SicavOnline" even though the SicavOnline pages were fetched and parsed.
               rin.ASSOGEST = "na"
               rin.MORN_CATEGORY = "na"
               rin.GenericError = "No SicavOnline"
            End If

         End If

         ' Skips the no-SicavOnline fallback below, which would otherwise overwrite Name, ISIN and
         ' currency.
         GoTo fine
      End If

      ' Reached only when SicavOnline has no URL. Name, ISIN, currency, date and category all come
      ' from the second source, and GenericError is set to "No SicavOnline" even when that lookup
      ' succeeds.
      ur = GetFundUrl(isin, crncy)
      If ur <> "no data" Then
         Dim r2 As Fund
         ' The second Fund is only read here, field by field, into rin.
         r2 = MorningstarIT_basic(ur)
         rin.ASSOGEST = r2.ASSOGEST
         rin.MORN_CATEGORY = r2.MORN_CATEGORY
         rin.ISIN = r2.ISIN
         rin.Name = r2.Name
         rin.CRNCY = r2.CRNCY
         rin.PRICE_DT = r2.PRICE_DT
         ' For IsPeltetec, PRICE_VAL is not assigned on this path, so it keeps the value a new
         ' Fund starts with.
         If IsPeltetec = False Then rin.PRICE_VAL = r2.PRICE_VAL
         rin.GenericError = "No SicavOnline"
      Else
         ' With no second source either, rin carries only the two "na" markers and GenericError.
         ' Name, ISIN, currency, date and all weights are left as a new Fund has them.
         rin.ASSOGEST = "na"
         rin.MORN_CATEGORY = "na"
         rin.GenericError = "No SicavOnline"
      End If

' All three paths meet here: the cash shortcut, the full SicavOnline parse and the no-page
' fallback. So FixPercentValues runs on every result.
fine:
      ' check if fund hole % have comma and not decimal
      'added 15 5 2015
      rin = FixPercentValues(rin)
      ' The function returns the value that FixPercentValues handed back, since rin was reassigned
      ' from its result.
      Return rin

   End Function

End Module
