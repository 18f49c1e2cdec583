' Loads a saved file of portfolios into the Optimization form, one portfolio per text line.
' ParseSavedAllocations turns each line into an OptimalPortfolios record, and each record becomes
' one 53-field row of GridAllocations. The first record also sets the asset combo boxes and
' leverage controls, and its asset count sets the column layout. GridPortfolios is then rebuilt
' from GridAllocations alone, with one formatted weight column per asset plus three statistic
' columns. Because GridAllocations is the state both passes share, it must be filled before
' GridPortfolios reads codes, weights and statistics from it, and PlotPortfolios runs last.
Imports GALTELIN._0.PublicStructures
Imports System
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

#Region "Events"

    ''' <summary>
    ''' Works in this order: pick and check the file, reset CheckPositive, read the first line into
    ''' the form controls and GridAllocations, read the rest into GridAllocations, lay out and fill
    ''' GridPortfolios, close the file, and plot. Rows are added as each line is read. If reading or
    ''' parsing fails partway, GridAllocations keeps the rows added so far and GridPortfolios is not
    ''' rebuilt.
    ''' </summary>
    Private Sub BtnLoadFrontier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLoadFrontier.Click

        ' Cancelling the dialog returns before any control is touched, so the form keeps its
        ' current grids and selections.
        If OpenFileOptp.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim strfilenametoread As String = OpenFileOptp.FileName

        ' A path that does not exist ends the handler silently, also before any control is
        ' changed.
        If Not FileExists(OpenFileOptp.FileName) Then Exit Sub

        ' This happens on every load that gets past the file checks, even if parsing later fails.
        CheckPositive.Checked = False

        Dim port As OptimalPortfolios
        Dim rRow As String
        Dim rFile As System.IO.StreamReader

        ' The reader stays open through both passes below and is closed after GridPortfolios
        ' is filled, or as soon as reading fails.
        rFile = New System.IO.StreamReader(strfilenametoread)
        Try

        ' The first line is read on its own because it drives the combos, leverage controls and
        ' column layout. For an empty file ReadLine returns Nothing, and that value goes straight
        ' to ParseSavedAllocations.
        rRow = rFile.ReadLine()

        ' This handler only reads the parsed record's named fields. The text layout of a line is
        ' therefore defined entirely by ParseSavedAllocations.
        port = ParseSavedAllocations(rRow)

        ' numass comes from the first record only and sizes GridPortfolios for every row. For a
        ' later line with a different NumOfAssets, only its first numass weights are shown.
        Dim numass As Integer = port.NumOfAssets

        ' All twelve combos are set from the first record, whether or not that many assets are in
        ' use. GetMktName maps each stored code to the name displayed.
        ComboAsset1.Text = GetMktName(port.Code1)
        ComboAsset2.Text = GetMktName(port.Code2)
        ComboAsset3.Text = GetMktName(port.Code3)
        ComboAsset4.Text = GetMktName(port.Code4)
        ComboAsset5.Text = GetMktName(port.Code5)
        ComboAsset6.Text = GetMktName(port.Code6)
        ComboAsset7.Text = GetMktName(port.Code7)
        ComboAsset8.Text = GetMktName(port.Code8)
        ComboAsset9.Text = GetMktName(port.Code9)
        ComboAsset10.Text = GetMktName(port.Code10)
        ComboAsset11.Text = GetMktName(port.Code11)
        ComboAsset12.Text = GetMktName(port.Code12)

        ' Only the first record sets the leverage controls. The leverage of later records reaches
        ' only GridAllocations.
        Lev1.Value = port.Lev1
        Lev2.Value = port.Lev2
        Lev3.Value = port.Lev3
        Lev4.Value = port.Lev4
        Lev5.Value = port.Lev5
        Lev6.Value = port.Lev6
        Lev7.Value = port.Lev7
        Lev8.Value = port.Lev8
        Lev9.Value = port.Lev9
        Lev10.Value = port.Lev10
        Lev11.Value = port.Lev11
        Lev12.Value = port.Lev12

        ' One row has 53 slots: ID at 0, then twelve blocks of code, weight, sign and leverage
        ' starting at 1 + 4k for asset k counted from zero, then Ret1y at 49, Vol1y at 50, Ret_Vol
        ' at 51 and NumOfAssets at 52. Example: the third asset (k = 2) has code 9, weight 10,
        ' sign 11, leverage 12.
        Dim obRowtoWrite(52) As String

        ' Setup the raw allocations grid

        With GridAllocations

            ' Clearing rows and columns first keeps a second load from appending to, or mixing
            ' with, the previous file's rows.
            .Rows.Clear()
            .Columns.Clear()
            ' The 53 columns match the 53 slots of obRowtoWrite one to one. The headers are only
            ' generic labels, Field 1 to Field 53.
            .ColumnCount = 53
            For i = 0 To 52
                .Columns(i).HeaderText = "Field " & i + 1
                .Columns(i).Width = 45
            Next

        End With

        ' The first record is written here because its line has already been consumed by the
        ' ReadLine above and will not be seen by the loop.
        obRowtoWrite(0) = port.ID
        obRowtoWrite(1) = port.Code1
        obRowtoWrite(2) = port.Wgh1
        obRowtoWrite(3) = port.Sign1
        obRowtoWrite(4) = port.Lev1

        obRowtoWrite(5) = port.Code2
        obRowtoWrite(6) = port.Wgh2
        obRowtoWrite(7) = port.Sign2
        obRowtoWrite(8) = port.Lev2

        obRowtoWrite(9) = port.Code3
        obRowtoWrite(10) = port.Wgh3
        obRowtoWrite(11) = port.Sign3
        obRowtoWrite(12) = port.Lev3

        obRowtoWrite(13) = port.Code4
        obRowtoWrite(14) = port.Wgh4
        obRowtoWrite(15) = port.Sign4
        obRowtoWrite(16) = port.Lev4

        obRowtoWrite(17) = port.Code5
        obRowtoWrite(18) = port.Wgh5
        obRowtoWrite(19) = port.Sign5
        obRowtoWrite(20) = port.Lev5

        obRowtoWrite(21) = port.Code6
        obRowtoWrite(22) = port.Wgh6
        obRowtoWrite(23) = port.Sign6
        obRowtoWrite(24) = port.Lev6

        obRowtoWrite(25) = port.Code7
        obRowtoWrite(26) = port.Wgh7
        obRowtoWrite(27) = port.Sign7
        obRowtoWrite(28) = port.Lev7

        obRowtoWrite(29) = port.Code8
        obRowtoWrite(30) = port.Wgh8
        obRowtoWrite(31) = port.Sign8
        obRowtoWrite(32) = port.Lev8

        obRowtoWrite(33) = port.Code9
        obRowtoWrite(34) = port.Wgh9
        obRowtoWrite(35) = port.Sign9
        obRowtoWrite(36) = port.Lev9

        obRowtoWrite(37) = port.Code10
        obRowtoWrite(38) = port.Wgh10
        obRowtoWrite(39) = port.Sign10
        obRowtoWrite(40) = port.Lev10

        obRowtoWrite(41) = port.Code11
        obRowtoWrite(42) = port.Wgh11
        obRowtoWrite(43) = port.Sign11
        obRowtoWrite(44) = port.Lev11

        obRowtoWrite(45) = port.Code12
        obRowtoWrite(46) = port.Wgh12
        obRowtoWrite(47) = port.Sign12
        obRowtoWrite(48) = port.Lev12

        obRowtoWrite(49) = port.Ret1y
        obRowtoWrite(50) = port.Vol1y
        obRowtoWrite(51) = port.Ret_Vol
        obRowtoWrite(52) = port.NumOfAssets

        ' Rows.Add copies the array's values into the new row's cells, so the same array can be
        ' refilled for the next line.
        GridAllocations.Rows.Add(obRowtoWrite)

        ' The remaining lines are read until the end of the stream. A blank line in the middle
        ' still goes through ParseSavedAllocations like any other.
        Do While Not rFile.EndOfStream

            rRow = rFile.ReadLine()
            port = ParseSavedAllocations(rRow)

            ' This is the same slot mapping as for the first record. A change to the field order
            ' must be made in both blocks and in the 1 + 4i, 2 + 4i and 3 + 4i index arithmetic
            ' used for GridPortfolios below.
            obRowtoWrite(0) = port.ID
            obRowtoWrite(1) = port.Code1
            obRowtoWrite(2) = port.Wgh1
            obRowtoWrite(3) = port.Sign1
            obRowtoWrite(4) = port.Lev1

            obRowtoWrite(5) = port.Code2
            obRowtoWrite(6) = port.Wgh2
            obRowtoWrite(7) = port.Sign2
            obRowtoWrite(8) = port.Lev2

            obRowtoWrite(9) = port.Code3
            obRowtoWrite(10) = port.Wgh3
            obRowtoWrite(11) = port.Sign3
            obRowtoWrite(12) = port.Lev3

            obRowtoWrite(13) = port.Code4
            obRowtoWrite(14) = port.Wgh4
            obRowtoWrite(15) = port.Sign4
            obRowtoWrite(16) = port.Lev4

            obRowtoWrite(17) = port.Code5
            obRowtoWrite(18) = port.Wgh5
            obRowtoWrite(19) = port.Sign5
            obRowtoWrite(20) = port.Lev5

            obRowtoWrite(21) = port.Code6
            obRowtoWrite(22) = port.Wgh6
            obRowtoWrite(23) = port.Sign6
            obRowtoWrite(24) = port.Lev6

            obRowtoWrite(25) = port.Code7
            obRowtoWrite(26) = port.Wgh7
            obRowtoWrite(27) = port.Sign7
            obRowtoWrite(28) = port.Lev7

            obRowtoWrite(29) = port.Code8
            obRowtoWrite(30) = port.Wgh8
            obRowtoWrite(31) = port.Sign8
            obRowtoWrite(32) = port.Lev8

            obRowtoWrite(33) = port.Code9
            obRowtoWrite(34) = port.Wgh9
            obRowtoWrite(35) = port.Sign9
            obRowtoWrite(36) = port.Lev9

            obRowtoWrite(37) = port.Code10
            obRowtoWrite(38) = port.Wgh10
            obRowtoWrite(39) = port.Sign10
            obRowtoWrite(40) = port.Lev10

            obRowtoWrite(41) = port.Code11
            obRowtoWrite(42) = port.Wgh11
            obRowtoWrite(43) = port.Sign11
            obRowtoWrite(44) = port.Lev11

            obRowtoWrite(45) = port.Code12
            obRowtoWrite(46) = port.Wgh12
            obRowtoWrite(47) = port.Sign12
            obRowtoWrite(48) = port.Lev12

            obRowtoWrite(49) = port.Ret1y
            obRowtoWrite(50) = port.Vol1y
            obRowtoWrite(51) = port.Ret_Vol
            obRowtoWrite(52) = port.NumOfAssets

            GridAllocations.Rows.Add(obRowtoWrite)

        Loop

        ' GridPortfolios reads nothing from the file. Every value it shows comes from the rows
        ' just placed in GridAllocations.
        With GridPortfolios

            'Setup the grid control

            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            ' These are display settings only: alternating row colour, header borders and
            ' alignment, row height and grid line colour.
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowTemplate.Height = 18
            .GridColor = Color.LightGray

            .RowHeadersWidth = 20
            .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken

            'Setup the columns
            .Rows.Clear()
            .Columns.Clear()
            ' There is one column per asset for the weights, then three for the statistics.
            ' Example: numass = 4 gives seven columns, with the statistics in columns 4, 5 and 6.
            .ColumnCount = numass + 3

            ' Header i is the raw code in GridAllocations column 1 + 4i of the first row (column
            ' 1, 5, 9 and so on). The headers show codes, while the tooltips set below show market
            ' names.
            For i = 0 To numass - 1

                .Columns(i).HeaderText = GridAllocations.Item(1 + 4 * i, 0).Value
                .Columns(i).Width = 45

            Next

            ' The three statistic columns are located from ColumnCount, so they always sit right
            ' after the asset columns whatever numass is.
            .Columns(.ColumnCount - 3).HeaderText = "1yExpRet"
            .Columns(.ColumnCount - 3).Width = 50
            .Columns(.ColumnCount - 3).DefaultCellStyle.ForeColor = Color.DarkGreen

            .Columns(.ColumnCount - 2).HeaderText = "1yExpVol"
            .Columns(.ColumnCount - 2).Width = 50
            .Columns(.ColumnCount - 2).DefaultCellStyle.ForeColor = Color.DarkRed

            .Columns(.ColumnCount - 1).HeaderText = "Ret/Vol"
            .Columns(.ColumnCount - 1).Width = 50
            .Columns(.ColumnCount - 1).DefaultCellStyle.ForeColor = Color.Blue

        End With

        ' This block only attaches tooltips to the columns just created; it adds no data.
        With GridPortfolios

            ' These variables only hold column references while tooltips are set. Each Case below
            ' uses its own distinct set.
            Dim col0head, col1head, col2head, col3head, col4head, col5head As DataGridViewColumn
            Dim col6head, col7head, col8head, col9head, col10head, col11head, col12head As DataGridViewColumn
            Dim col13head As DataGridViewColumn
            Dim col14head As DataGridViewColumn
            Dim col15head As DataGridViewColumn
            Dim col16head As DataGridViewColumn
            Dim col17head As DataGridViewColumn
            Dim col18head As DataGridViewColumn
            Dim col19head As DataGridViewColumn
            Dim col20head As DataGridViewColumn
            Dim col21head As DataGridViewColumn
            Dim col22head As DataGridViewColumn
            Dim col23head As DataGridViewColumn
            Dim col24head As DataGridViewColumn
            Dim col25head As DataGridViewColumn
            Dim col26head As DataGridViewColumn
            Dim col27head As DataGridViewColumn
            Dim col28head As DataGridViewColumn
            Dim col29head As DataGridViewColumn
            Dim col30head As DataGridViewColumn
            Dim col31head As DataGridViewColumn
            Dim col32head As DataGridViewColumn
            Dim col33head As DataGridViewColumn
            Dim col34head As DataGridViewColumn
            Dim col35head As DataGridViewColumn
            Dim col36head As DataGridViewColumn
            Dim col37head As DataGridViewColumn
            Dim col38head As DataGridViewColumn
            Dim col39head As DataGridViewColumn
            Dim col40head As DataGridViewColumn
            Dim col41head As DataGridViewColumn
            Dim col42head As DataGridViewColumn
            Dim col43head As DataGridViewColumn
            Dim col44head As DataGridViewColumn
            Dim col45head As DataGridViewColumn
            Dim col46head As DataGridViewColumn
            Dim col47head As DataGridViewColumn
            Dim col48head As DataGridViewColumn
            Dim col49head As DataGridViewColumn
            Dim col50head As DataGridViewColumn


            ' Each Case gives asset column i the market name of the code in GridAllocations column
            ' 1 + 4i of the first row. The last three columns get fixed descriptions of expected
            ' return, expected volatility and their ratio. An asset count outside 2 to 12 matches
            ' no Case, and then the columns keep no tooltips.
            Select Case numass
                ' With two assets there are five columns: names from code columns 1 and 5, then
                ' the statistics at columns 2, 3 and 4.
                Case 2
                    col0head = .Columns(0)
                    col1head = .Columns(1)
                    col2head = .Columns(2)
                    col3head = .Columns(3)
                    col4head = .Columns(4)

                    col0head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col1head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col2head.ToolTipText = "Rendimento atteso (1y)"
                    col3head.ToolTipText = "Volatilità attesa (1y)"
                    col4head.ToolTipText = "Rapporto rendimento/volatilità"

                Case 3
                    col5head = .Columns(0)
                    col6head = .Columns(1)
                    col7head = .Columns(2)
                    col8head = .Columns(3)
                    col9head = .Columns(4)
                    col10head = .Columns(5)

                    col5head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col6head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col7head.ToolTipText = GetMktName(GridAllocations.Item(9, 0).Value)
                    col8head.ToolTipText = "Rendimento atteso (1y)"
                    col9head.ToolTipText = "Volatilità attesa (1y)"
                    col10head.ToolTipText = "Rapporto rendimento/volatilità"

                Case 4
                    col11head = .Columns(0)
                    col12head = .Columns(1)
                    col13head = .Columns(2)
                    col14head = .Columns(3)
                    col15head = .Columns(4)
                    col16head = .Columns(5)
                    col17head = .Columns(6)

                    col11head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col12head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col13head.ToolTipText = GetMktName(GridAllocations.Item(9, 0).Value)
                    col14head.ToolTipText = GetMktName(GridAllocations.Item(13, 0).Value)
                    col15head.ToolTipText = "Rendimento atteso (1y)"
                    col16head.ToolTipText = "Volatilità attesa (1y)"
                    col17head.ToolTipText = "Rapporto rendimento/volatilità"

                Case 5
                    col18head = .Columns(0)
                    col19head = .Columns(1)
                    col20head = .Columns(2)
                    col21head = .Columns(3)
                    col22head = .Columns(4)
                    col23head = .Columns(5)
                    col24head = .Columns(6)
                    col25head = .Columns(7)

                    col18head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col19head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col20head.ToolTipText = GetMktName(GridAllocations.Item(9, 0).Value)
                    col21head.ToolTipText = GetMktName(GridAllocations.Item(13, 0).Value)
                    col22head.ToolTipText = GetMktName(GridAllocations.Item(17, 0).Value)
                    col23head.ToolTipText = "Rendimento atteso (1y)"
                    col24head.ToolTipText = "Volatilità attesa (1y)"
                    col25head.ToolTipText = "Rapporto rendimento/volatilità"

                Case 6
                    col26head = .Columns(0)
                    col27head = .Columns(1)
                    col28head = .Columns(2)
                    col29head = .Columns(3)
                    col30head = .Columns(4)
                    col31head = .Columns(5)
                    col32head = .Columns(6)
                    col33head = .Columns(7)
                    col34head = .Columns(8)

                    col26head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col27head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col28head.ToolTipText = GetMktName(GridAllocations.Item(9, 0).Value)
                    col29head.ToolTipText = GetMktName(GridAllocations.Item(13, 0).Value)
                    col30head.ToolTipText = GetMktName(GridAllocations.Item(17, 0).Value)
                    col31head.ToolTipText = GetMktName(GridAllocations.Item(21, 0).Value)
                    col32head.ToolTipText = "Rendimento atteso (1y)"
                    col33head.ToolTipText = "Volatilità attesa (1y)"
                    col34head.ToolTipText = "Rapporto rendimento/volatilità"

                Case 7
                    col35head = .Columns(0)
                    col36head = .Columns(1)
                    col37head = .Columns(2)
                    col38head = .Columns(3)
                    col39head = .Columns(4)
                    col40head = .Columns(5)
                    col41head = .Columns(6)
                    col42head = .Columns(7)
                    col43head = .Columns(8)
                    col44head = .Columns(9)

                    col35head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col36head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col37head.ToolTipText = GetMktName(GridAllocations.Item(9, 0).Value)
                    col38head.ToolTipText = GetMktName(GridAllocations.Item(13, 0).Value)
                    col39head.ToolTipText = GetMktName(GridAllocations.Item(17, 0).Value)
                    col40head.ToolTipText = GetMktName(GridAllocations.Item(21, 0).Value)
                    col41head.ToolTipText = GetMktName(GridAllocations.Item(25, 0).Value)
                    col42head.ToolTipText = "Rendimento atteso (1y)"
                    col43head.ToolTipText = "Volatilità attesa (1y)"
                    col44head.ToolTipText = "Rapporto rendimento/volatilità"

                ' With eight assets there are eleven columns: names from code columns 1 through
                ' 29, then the statistics at columns 8, 9 and 10.
                Case 8
                    col45head = .Columns(0)
                    col46head = .Columns(1)
                    col47head = .Columns(2)
                    col48head = .Columns(3)
                    col49head = .Columns(4)
                    col50head = .Columns(5)
                    Dim col51head As DataGridViewColumn
                    col51head = .Columns(6)
                    Dim col52head As DataGridViewColumn
                    col52head = .Columns(7)
                    Dim col53head As DataGridViewColumn
                    col53head = .Columns(8)
                    Dim col54head As DataGridViewColumn
                    col54head = .Columns(9)
                    Dim col55head As DataGridViewColumn
                    col55head = .Columns(10)

                    col45head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col46head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col47head.ToolTipText = GetMktName(GridAllocations.Item(9, 0).Value)
                    col48head.ToolTipText = GetMktName(GridAllocations.Item(13, 0).Value)
                    col49head.ToolTipText = GetMktName(GridAllocations.Item(17, 0).Value)
                    col50head.ToolTipText = GetMktName(GridAllocations.Item(21, 0).Value)
                    col51head.ToolTipText = GetMktName(GridAllocations.Item(25, 0).Value)
                    col52head.ToolTipText = GetMktName(GridAllocations.Item(29, 0).Value)
                    col53head.ToolTipText = "Rendimento atteso (1y)"
                    col54head.ToolTipText = "Volatilità attesa (1y)"
                    col55head.ToolTipText = "Rapporto rendimento/volatilità"


                Case 9
                    Dim col56head As DataGridViewColumn
                    col56head = .Columns(0)
                    Dim col57head As DataGridViewColumn
                    col57head = .Columns(1)
                    Dim col58head As DataGridViewColumn
                    col58head = .Columns(2)
                    Dim col59head As DataGridViewColumn
                    col59head = .Columns(3)
                    Dim col60head As DataGridViewColumn
                    col60head = .Columns(4)
                    Dim col61head As DataGridViewColumn
                    col61head = .Columns(5)
                    Dim col62head As DataGridViewColumn
                    col62head = .Columns(6)
                    Dim col63head As DataGridViewColumn
                    col63head = .Columns(7)
                    Dim col64head As DataGridViewColumn
                    col64head = .Columns(8)
                    Dim col65head As DataGridViewColumn
                    col65head = .Columns(9)
                    Dim col66head As DataGridViewColumn
                    col66head = .Columns(10)
                    Dim col67head As DataGridViewColumn
                    col67head = .Columns(11)

                    col56head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col57head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col58head.ToolTipText = GetMktName(GridAllocations.Item(9, 0).Value)
                    col59head.ToolTipText = GetMktName(GridAllocations.Item(13, 0).Value)
                    col60head.ToolTipText = GetMktName(GridAllocations.Item(17, 0).Value)
                    col61head.ToolTipText = GetMktName(GridAllocations.Item(21, 0).Value)
                    col62head.ToolTipText = GetMktName(GridAllocations.Item(25, 0).Value)
                    col63head.ToolTipText = GetMktName(GridAllocations.Item(29, 0).Value)
                    col64head.ToolTipText = GetMktName(GridAllocations.Item(33, 0).Value)
                    col65head.ToolTipText = "Rendimento atteso (1y)"
                    col66head.ToolTipText = "Volatilità attesa (1y)"
                    col67head.ToolTipText = "Rapporto rendimento/volatilità"

                Case 10
                    Dim col68head As DataGridViewColumn
                    col68head = .Columns(0)
                    Dim col69head As DataGridViewColumn
                    col69head = .Columns(1)
                    Dim col70head As DataGridViewColumn
                    col70head = .Columns(2)
                    Dim col71head As DataGridViewColumn
                    col71head = .Columns(3)
                    Dim col72head As DataGridViewColumn
                    col72head = .Columns(4)
                    Dim col73head As DataGridViewColumn
                    col73head = .Columns(5)
                    Dim col74head As DataGridViewColumn
                    col74head = .Columns(6)
                    Dim col75head As DataGridViewColumn
                    col75head = .Columns(7)
                    Dim col76head As DataGridViewColumn
                    col76head = .Columns(8)
                    Dim col77head As DataGridViewColumn
                    col77head = .Columns(9)
                    Dim col78head As DataGridViewColumn
                    col78head = .Columns(10)
                    Dim col79head As DataGridViewColumn
                    col79head = .Columns(11)
                    Dim col80head As DataGridViewColumn
                    col80head = .Columns(12)

                    col68head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col69head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col70head.ToolTipText = GetMktName(GridAllocations.Item(9, 0).Value)
                    col71head.ToolTipText = GetMktName(GridAllocations.Item(13, 0).Value)
                    col72head.ToolTipText = GetMktName(GridAllocations.Item(17, 0).Value)
                    col73head.ToolTipText = GetMktName(GridAllocations.Item(21, 0).Value)
                    col74head.ToolTipText = GetMktName(GridAllocations.Item(25, 0).Value)
                    col75head.ToolTipText = GetMktName(GridAllocations.Item(29, 0).Value)
                    col76head.ToolTipText = GetMktName(GridAllocations.Item(33, 0).Value)
                    col77head.ToolTipText = GetMktName(GridAllocations.Item(37, 0).Value)
                    col78head.ToolTipText = "Rendimento atteso (1y)"
                    col79head.ToolTipText = "Volatilità attesa (1y)"
                    col80head.ToolTipText = "Rapporto rendimento/volatilità"

                Case 11
                    Dim col81head As DataGridViewColumn
                    col81head = .Columns(0)
                    Dim col82head As DataGridViewColumn
                    col82head = .Columns(1)
                    Dim col83head As DataGridViewColumn
                    col83head = .Columns(2)
                    Dim col84head As DataGridViewColumn
                    col84head = .Columns(3)
                    Dim col85head As DataGridViewColumn
                    col85head = .Columns(4)
                    Dim col86head As DataGridViewColumn
                    col86head = .Columns(5)
                    Dim col87head As DataGridViewColumn
                    col87head = .Columns(6)
                    Dim col88head As DataGridViewColumn
                    col88head = .Columns(7)
                    Dim col89head As DataGridViewColumn
                    col89head = .Columns(8)
                    Dim col90head As DataGridViewColumn
                    col90head = .Columns(9)
                    Dim col91head As DataGridViewColumn
                    col91head = .Columns(10)
                    Dim col92head As DataGridViewColumn
                    col92head = .Columns(11)
                    Dim col93head As DataGridViewColumn
                    col93head = .Columns(12)
                    Dim col94head As DataGridViewColumn
                    col94head = .Columns(13)

                    col81head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col82head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col83head.ToolTipText = GetMktName(GridAllocations.Item(9, 0).Value)
                    col84head.ToolTipText = GetMktName(GridAllocations.Item(13, 0).Value)
                    col85head.ToolTipText = GetMktName(GridAllocations.Item(17, 0).Value)
                    col86head.ToolTipText = GetMktName(GridAllocations.Item(21, 0).Value)
                    col87head.ToolTipText = GetMktName(GridAllocations.Item(25, 0).Value)
                    col88head.ToolTipText = GetMktName(GridAllocations.Item(29, 0).Value)
                    col89head.ToolTipText = GetMktName(GridAllocations.Item(33, 0).Value)
                    col90head.ToolTipText = GetMktName(GridAllocations.Item(37, 0).Value)
                    col91head.ToolTipText = GetMktName(GridAllocations.Item(41, 0).Value)
                    col92head.ToolTipText = "Rendimento atteso (1y)"
                    col93head.ToolTipText = "Volatilità attesa (1y)"
                    col94head.ToolTipText = "Rapporto rendimento/volatilità"

                ' Twelve assets use every code column from 1 to 45 and all fifteen GridPortfolios
                ' columns, with the statistics at 12, 13 and 14.
                Case 12
                    Dim col95head As DataGridViewColumn
                    col95head = .Columns(0)
                    Dim col96head As DataGridViewColumn
                    col96head = .Columns(1)
                    Dim col97head As DataGridViewColumn
                    col97head = .Columns(2)
                    Dim col98head As DataGridViewColumn
                    col98head = .Columns(3)
                    Dim col99head As DataGridViewColumn
                    col99head = .Columns(4)
                    Dim col100head As DataGridViewColumn
                    col100head = .Columns(5)
                    Dim col101head As DataGridViewColumn
                    col101head = .Columns(6)
                    Dim col102head As DataGridViewColumn
                    col102head = .Columns(7)
                    Dim col103head As DataGridViewColumn
                    col103head = .Columns(8)
                    Dim col104head As DataGridViewColumn
                    col104head = .Columns(9)
                    Dim col105head As DataGridViewColumn
                    col105head = .Columns(10)
                    Dim col106head As DataGridViewColumn
                    col106head = .Columns(11)
                    Dim col107head As DataGridViewColumn
                    col107head = .Columns(12)
                    Dim col108head As DataGridViewColumn
                    col108head = .Columns(13)
                    Dim col109head As DataGridViewColumn
                    col109head = .Columns(14)

                    col95head.ToolTipText = GetMktName(GridAllocations.Item(1, 0).Value)
                    col96head.ToolTipText = GetMktName(GridAllocations.Item(5, 0).Value)
                    col97head.ToolTipText = GetMktName(GridAllocations.Item(9, 0).Value)
                    col98head.ToolTipText = GetMktName(GridAllocations.Item(13, 0).Value)
                    col99head.ToolTipText = GetMktName(GridAllocations.Item(17, 0).Value)
                    col100head.ToolTipText = GetMktName(GridAllocations.Item(21, 0).Value)
                    col101head.ToolTipText = GetMktName(GridAllocations.Item(25, 0).Value)
                    col102head.ToolTipText = GetMktName(GridAllocations.Item(29, 0).Value)
                    col103head.ToolTipText = GetMktName(GridAllocations.Item(33, 0).Value)
                    col104head.ToolTipText = GetMktName(GridAllocations.Item(37, 0).Value)
                    col105head.ToolTipText = GetMktName(GridAllocations.Item(41, 0).Value)
                    col106head.ToolTipText = GetMktName(GridAllocations.Item(45, 0).Value)
                    col107head.ToolTipText = "Rendimento atteso (1y)"
                    col108head.ToolTipText = "Volatilità attesa (1y)"
                    col109head.ToolTipText = "Rapporto rendimento/volatilità"

            End Select

        End With

        With GridPortfolios
            Dim Rowsize As Integer
            ' Rows.Count minus one leaves out the last row of GridAllocations. With the grid's
            ' default AllowUserToAddRows setting, that row is the empty new-row entry rather than
            ' a loaded record.
            Rowsize = (GridAllocations.Rows.Count - 1)

            Dim rowtowrite() As String
            ' An upper bound of numass + 2 gives numass + 3 slots, one per GridPortfolios column.
            ReDim rowtowrite(numass + 2)

            For j = 0 To Rowsize - 1

                ' The bound numass + 2 - 3 equals numass - 1, so i walks the asset weight columns
                ' only and never the statistics.
                For i = 0 To numass + 2 - 3

                    ' The weight of asset i is read from GridAllocations column 2 + 4i and scaled
                    ' by 100 before FormatPct. Example: i = 1 reads column 6, the second asset's
                    ' weight.
                    rowtowrite(i) = FormatPct(100 * GridAllocations(2 + 4 * i, j).Value)

                    ' A sign of -1 in column 3 + 4i wraps the formatted weight in square brackets,
                    ' so W is shown as [W]. Any other sign value leaves the weight as plain text.
                    If GridAllocations(3 + 4 * i, j).Value = -1 Then

                        rowtowrite(i) = "[" & rowtowrite(i) & "]"

                    End If

                Next

                ' Ret1y and Vol1y are read by fixed columns 49 and 50, not through numass. Each is
                ' rounded to four decimal places as a raw fraction, then multiplied by 100 and
                ' suffixed with a percent sign.
                rowtowrite(numass + 2 - 2) = 100 * Round(CDbl(GridAllocations(49, j).Value), 4) & "%"
                rowtowrite(numass + 2 - 1) = 100 * Round(CDbl(GridAllocations(50, j).Value), 4) & "%"
                ' The ratio in column 51 is rounded to five decimals with no scaling or suffix.
                ' For example, 1.234567 becomes 1.23457.
                rowtowrite(numass + 2) = Round(CDbl(GridAllocations(51, j).Value), 5)

                ' Rows.Add places the values by position, so slot numass + k lands in the k-th
                ' statistics column, for k from 0 to 2.
                GridPortfolios.Rows.Add(rowtowrite)

            Next

        End With

        ' This close runs once both grids are built, or earlier if reading or parsing fails.
        Finally
            rFile.Close()
        End Try

        ' The plot runs only when the whole Try block completes. There is no Catch, so a read or
        ' parse error passes to the caller after the reader closes, and PlotPortfolios is skipped.
        PlotPortfolios()


    End Sub

#End Region


End Class
