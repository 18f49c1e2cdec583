' Fills the form's GridAllMkts1 grid with a fixed catalogue of equity markets, sectors and themes,
' one row per entry. Each row holds a display label in column 0 and a short code in column 1. The
' single method first empties the grid and then appends 77 rows in a set order, so the grid's row
' order is exactly the order of the statements below, and calling it again rebuilds the same list
' instead of adding to it. Every entry repeats the same pattern: add a row, then write both cells
' of the newest row through its index. Codes share a prefix by family: APE, AzA, AzE, AzU, AzW and
' AzT.
Imports System.Math
Imports System.Data.SqlClient
Imports EvteRio.Windows
Imports EvteRio.Windows.iGridLib
Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the market list from scratch. Apart from the grid's own column and row counts,
    ''' nothing is read, so the result does not depend on what the grid held before. The grid needs
    ''' at least two columns, because every entry writes to column indexes 0 and 1.
    ''' </summary>
    Private Sub AddEquitiesToGrid1()

        Dim col As Integer

        col = GridAllMkts1.ColumnCount

        ' Clearing first keeps repeated calls from stacking duplicate entries. It also resets
        ' Rows.Count to zero, which the row-index arithmetic below relies on so that the first
        ' entry lands on row 0.
        GridAllMkts1.Rows.Clear()


        ' Emerging-market countries use codes APE01 to APE12 in the order shown. Each entry has
        ' the same shape: Rows.Add appends one empty row at the end, and Rows.Count - 1 is then
        ' the index of that new row, so the two assignments after it target the row just added
        ' rather than a fixed index.
        GridAllMkts1.Rows.Add()
        ' Worked example: after the Clear, Rows.Count is 0, and the Add above makes it 1, so
        ' Rows.Count - 1 is 0 and this label goes into row 0, column 0. At the next entry
        ' Rows.Count becomes 2 and the writes go to row 1, and so on down the list.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - Brazil"
        ' Column 1 receives the short code paired with the label in column 0. The pairing exists
        ' only because both are written to the same row, so editing one without the other breaks
        ' the match.
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE01"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - China"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE02"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - Eastern Europe"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE03"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - Global"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE04"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - India"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE05"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - Korea"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE06"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - Middle East"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE07"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - Russia"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE08"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - Thailand"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE09"

        GridAllMkts1.Rows.Add()
        ' Taiwan (APE10) comes after Thailand (APE09), so the grid follows statement order, not
        ' alphabetical label order. Moving a block changes both its row position and the order in
        ' which codes appear.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - Taiwan"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE10"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - Turkey"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE11"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Em. Mkts - South Africa"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "APE12"

        GridAllMkts1.Rows.Add()
        ' Asia-Pacific entries take the AzA prefix, AzA01 to AzA05. The regional ex-Japan entry is
        ' numbered after the single-country ones.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Asia - Australia"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzA01"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Asia - Japan"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzA02"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Asia - Hong Kong"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzA03"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Asia - Singapore"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzA04"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Asia Pacific ex Japan"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzA05"

        GridAllMkts1.Rows.Add()
        ' European entries share the AzE prefix across country, size and sector rows, so the
        ' prefix alone does not tell a country from a sector. Only the label in column 0 carries
        ' that distinction.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - France"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE01"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Germany"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE02"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Italy"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE03"


        GridAllMkts1.Rows.Add()
        ' Large cap and mid cap rows sit inside the AzE series between the country rows. A filter
        ' on the Equity EU label prefix therefore picks up these size buckets as well as
        ' countries.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Large cap"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE04"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Mid cap"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE05"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Swizerland"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE07"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - UK"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE08"

        GridAllMkts1.Rows.Add()
        ' Sector rows switch the label prefix to Equity EUR instead of Equity EU, while continuing
        ' the same AzE numbering from AzE09 up to AzE26.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Automobiles & Parts"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE09"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Banks"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE10"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Basic Resources"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE11"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Chemicals"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE12"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Construction and Materials"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE13"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Financial Services"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE14"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Food and Bev"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE15"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Health Care"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE16"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Industrial Goods and Serv"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE17"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Insurance"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE18"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Media"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE19"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Oil and Gas"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE20"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Pers. And Houshold Goods"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE21"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Retail"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE22"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Technology"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE23"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Telecom"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE24"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Travel and Leisure"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE25"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EUR - Utilities"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE26"
        GridAllMkts1.Rows.Add()
        ' After the sectors the list returns to single countries, still on the AzE series from
        ' AzE27 to AzE33. European countries therefore appear in two separate runs in the grid,
        ' split by the sector block.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Austria"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE27"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Belgium"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE28"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Denmark"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE29"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Norway"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE30"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Netherland"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE31"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Spain"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE32"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity EU - Sweden"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzE33"

        GridAllMkts1.Rows.Add()
        ' US entries take the AzU prefix and start with four sector rows, AzU01 to AzU04.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity USA - Consumer"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzU01"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity USA - Financial Services"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzU02"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity USA - Health/Biotechnology"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzU03"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity USA - Industrials"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzU04"


        GridAllMkts1.Rows.Add()
        ' US size buckets run AzU05 to AzU07 (large, mid and small cap), between the first four
        ' sector rows and the two that follow.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity USA - Large cap"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzU05"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity USA - Mid cap"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzU06"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity USA - Small cap"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzU07"

        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity USA - Technology"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzU08"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity USA - Utilities"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzU09"
        GridAllMkts1.Rows.Add()
        ' Canada is filed under the AzU series as AzU10 even though its label has no USA prefix.
        ' Grouping rows by code prefix and grouping them by label therefore give different results
        ' for this row.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity - Canada"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzU10"


        GridAllMkts1.Rows.Add()
        ' Global entries take the AzW prefix. The world index comes first as AzW01, followed by
        ' ten global sectors up to AzW11.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global World Index"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW01"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global - Cons. Discret."
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW02"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global - Consumer Staples"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW03"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global - Energy"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW04"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global - Financial"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW05"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global - Helathcare"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW06"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global - Industrial Goods"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW07"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global - Infrastructure"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW08"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global - Technology"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW09"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global - Telecom"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW10"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Global - Utilities"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzW11"

        GridAllMkts1.Rows.Add()
        ' Thematic entries take the AzT prefix, AzT01 to AzT07, and close the list.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Theme - Ageing Population"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzT01"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Theme - AI, Robotics"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzT02"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Theme - Clean Energy"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzT03"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Theme - Digital Security"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzT04"


        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Theme - Healthcare Innovation"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzT05"
        GridAllMkts1.Rows.Add()
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Theme - Smart Mobility"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzT06"
        GridAllMkts1.Rows.Add()
        ' This is the last entry. With 12 APE, 5 AzA, 32 AzE, 10 AzU, 11 AzW and 7 AzT rows, the
        ' list has 77 rows, so this one lands at row index 76. Entries appended after it would
        ' continue from index 77 without moving any earlier row.
        GridAllMkts1.Item(0, GridAllMkts1.Rows.Count - 1).Value() = "Equity Theme - Water"
        GridAllMkts1.Item(1, GridAllMkts1.Rows.Count - 1).Value() = "AzT07"

    End Sub
End Class
