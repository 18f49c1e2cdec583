' Wires up the Optimization form's load sequence, fills twelve asset pickers from the markets
' grid, and lets the user collect efficient-frontier points into an averaging grid. On load, the
' markets are loaded, the pickers filled and the market risks loaded. The chart's context menu is
' then hooked so that its first item adds the selected frontier point. That handler finds the
' highlighted point on the "Frontiera" series, converts it to percentages, and passes return and
' volatility to AddPtfToAverage, which rejects duplicates, appends a formatted row to GridAverage
' and recomputes the average. DataGridMarkets is the shared source: column 4 holds the market name
' used for filtering and lookups, column 1 the asset class, and column 9 a percentage text read by
' GetExpVol.
Imports System.Drawing
Imports EvteRio.Windows.iGridLib
Imports System.Data.OleDb
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Optimization
    Inherits Form

    ''' <summary>
    ''' Rebuilds the item lists of ComboAsset1 to ComboAsset12 from the rows of DataGridMarkets
    ''' using two filters: an optional non-negative expected-return test and, for each picker, the
    ''' asset class chosen in the matching ComboClass box. The lists only change when this runs, so
    ''' after the forecast choice, CheckPositive or any ComboClass changes, they stay as they were
    ''' until it is called again.
    ''' </summary>
    Private Sub PopulateCombos()
        Dim risultato As Double
        Dim add2combos As Boolean

        ' Any index outside 0 to 4, including -1 when nothing is selected, falls back to "NSF",
        ' the same as index 4.
        Dim NomePrevisione As String = "NSF"
        If ComboPrevisioni.SelectedIndex = 0 Then NomePrevisione = "QLYS"
        If ComboPrevisioni.SelectedIndex = 1 Then NomePrevisione = "QLYSadj"
        If ComboPrevisioni.SelectedIndex = 2 Then NomePrevisione = "LT"
        If ComboPrevisioni.SelectedIndex = 3 Then NomePrevisione = "LTadj"
        If ComboPrevisioni.SelectedIndex = 4 Then NomePrevisione = "NSF"

        Dim EnteredAssetClass As String

        ' Clearing first makes repeated calls replace rather than append; without it every refresh
        ' would list each market again.
        ComboAsset1.Items.Clear()
        ComboAsset2.Items.Clear()
        ComboAsset3.Items.Clear()
        ComboAsset4.Items.Clear()
        ComboAsset5.Items.Clear()
        ComboAsset6.Items.Clear()
        ComboAsset7.Items.Clear()
        ComboAsset8.Items.Clear()
        ComboAsset9.Items.Clear()
        ComboAsset10.Items.Clear()
        ComboAsset11.Items.Clear()
        ComboAsset12.Items.Clear()

        ' Column 4 holds the market name, which is passed to GetMktExpRetVol and added to the
        ' pickers; column 1 holds its asset class.
        For Pos As Integer = 0 To DataGridMarkets.Rows.Count - 1
            risultato = GetMktExpRetVol(DataGridMarkets.Item(4, Pos).Value, NomePrevisione).ExpRet9m
            ' With CheckPositive ticked, a market whose 9-month expected return under the chosen
            ' forecast is below zero is left out of all twelve pickers, while a return of exactly
            ' 0 is kept. With it unticked, every row passes.
            If CheckPositive.Checked = True Then
                If risultato >= 0 Then add2combos = True
                If risultato < 0 Then add2combos = False
            End If
            If CheckPositive.Checked = False Then add2combos = True
            If add2combos = True Then
                EnteredAssetClass = DataGridMarkets.Item(1, Pos).Value

                ' Each picker is filtered by its own class box: "Bond" maps to grid class "Debt",
                ' "Cmdty" to "Commodities", "Other" to any class that is not Equity, Debt or
                ' Commodities, and "All" skips the test. For example, a "Debt" row goes into
                ' ComboAsset1 when ComboClass1 reads "All" or "Bond" but not "Equity"; a class
                ' text outside these five adds nothing.
                If ComboClass1.Text = "All" Then
                    ComboAsset1.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass1.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset1.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass1.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset1.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass1.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset1.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass1.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset1.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                ' Same rule for picker 2. The twelve blocks differ only in the combo pair, so a
                ' change to the class mapping has to be made in every one of them.
                If ComboClass2.Text = "All" Then
                    ComboAsset2.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass2.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset2.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass2.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset2.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass2.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset2.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass2.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset2.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                If ComboClass3.Text = "All" Then
                    ComboAsset3.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass3.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset3.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass3.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset3.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass3.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset3.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass3.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset3.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                If ComboClass4.Text = "All" Then
                    ComboAsset4.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass4.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset4.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass4.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset4.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass4.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset4.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass4.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset4.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                If ComboClass5.Text = "All" Then
                    ComboAsset5.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass5.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset5.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass5.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset5.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass5.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset5.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass5.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset5.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                If ComboClass6.Text = "All" Then
                    ComboAsset6.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass6.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset6.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass6.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset6.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass6.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset6.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass6.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset6.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                If ComboClass7.Text = "All" Then
                    ComboAsset7.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass7.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset7.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass7.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset7.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass7.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset7.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass7.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset7.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                If ComboClass8.Text = "All" Then
                    ComboAsset8.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass8.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset8.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass8.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset8.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass8.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset8.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass8.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset8.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                If ComboClass9.Text = "All" Then
                    ComboAsset9.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass9.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset9.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass9.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset9.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass9.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset9.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass9.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset9.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                If ComboClass10.Text = "All" Then
                    ComboAsset10.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass10.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset10.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass10.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset10.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass10.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset10.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass10.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset10.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                If ComboClass11.Text = "All" Then
                    ComboAsset11.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass11.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset11.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass11.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset11.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass11.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset11.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass11.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset11.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If

                If ComboClass12.Text = "All" Then
                    ComboAsset12.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass12.Text = "Equity" Then
                    If EnteredAssetClass = "Equity" Then ComboAsset12.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass12.Text = "Bond" Then
                    If EnteredAssetClass = "Debt" Then ComboAsset12.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass12.Text = "Cmdty" Then
                    If EnteredAssetClass = "Commodities" Then ComboAsset12.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                ElseIf ComboClass12.Text = "Other" Then
                    If EnteredAssetClass <> "Commodities" And EnteredAssetClass <> "Debt" And EnteredAssetClass <> "Equity" Then ComboAsset12.Items.Add(DataGridMarkets.Item(4, Pos).Value)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' PopulateCombos reads whatever rows DataGridMarkets holds at the moment it runs, so it is
    ''' placed after LoadMarkets; moving it earlier would build the pickers from the grid's earlier
    ''' contents.
    ''' </summary>
    Private Sub Optimization_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadMarkets()
        PopulateCombos()
        LoadAutoMarketRisks()
        LoadCustomMarketRisks()

        ' The chart's menu is attached to the whole form, and only its first item, at index 0, is
        ' wired to ClickOnAddToFavorites, so MenuChart needs at least one item.
        Me.ContextMenuStrip = MenuChart
        AddHandler Me.ContextMenuStrip.Items(0).Click, AddressOf ClickOnAddToFavorites

        ' The open-file dialog starts in the folder stored in the saved user settings.
        OpenFileOptp.InitialDirectory = GetSavedUserSettings().OptpPath

    End Sub

    ''' <summary>
    ''' Adds the currently highlighted frontier point to the averaging list. A point counts as
    ''' highlighted when its marker is white and of size 12; if several points match, the last one
    ''' in series order wins.
    ''' </summary>
    Private Sub ClickOnAddToFavorites(sender As Object, e As EventArgs)
        Dim miox, mioy As Double
        mioy = 0
        miox = 0

        For Each vrr As DataPoint In EFChart.Series("Frontiera").Points
            If vrr.MarkerColor = Color.White And vrr.MarkerSize = 12 Then
                ' X is volatility and Y is expected return, both as fractions, and each becomes a
                ' percentage rounded to two decimals: XValue 0.12345 gives 12.35 and YValues(0)
                ' 0.0678 gives 6.78.
                miox = Math.Round(100 * vrr.XValue, 2)
                mioy = Math.Round(100 * vrr.YValues(0), 2)
            End If
        Next

        ' Both values being zero is read as "nothing selected", so a real point at exactly (0, 0)
        ' cannot be added; the message asks the user to pick an allocation from the chart or the
        ' table.
        If mioy = 0 And miox = 0 Then
            Dim MsgError As MsgBoxResult = MsgBox("Selezionare un'allocazione dal grafico o dalla tabella", MsgBoxStyle.OkOnly, "Selezionare un'asset allocation")
        Else
            ' Return (Y) goes first and volatility (X) second, matching the parameter order of
            ' AddPtfToAverage.
            AddPtfToAverage(mioy, miox)
        End If

    End Sub

    ''' <summary>
    ''' Appends one allocation, given in percent units, to GridAverage unless the same
    ''' return/volatility pair is already listed, then recalculates the average through GetAvgPtf.
    ''' </summary>
    Private Sub AddPtfToAverage(ExpRet As Double, ExpVol As Double)
        Dim NumberOfPtf As Integer = GridAverage.Rows.Count

        Dim MsgError As DialogResult
        Dim CurrRet As Double
        Dim CurrVol As Double

        ' The duplicate check reads columns 0 and 1 back from text by stripping "%" and letting VB
        ' convert the rest to Double. Exact equality works because stored values carry two
        ' decimals and the shown caller passes values already rounded to two decimals: a row
        ' "6.78%" gives 6.78, which matches ExpRet 6.78.
        For pos As Integer = 0 To NumberOfPtf - 1
            CurrRet = Replace(GridAverage.Item(0, pos).Value, "%", "")
            CurrVol = Replace(GridAverage.Item(1, pos).Value, "%", "")
            ' On a duplicate the user is told the allocation is already in the list, and nothing
            ' is added or recomputed.
            If CurrRet = ExpRet And CurrVol = ExpVol Then
                MsgError = MsgBox("Allocazione già presente nella lista", MsgBoxStyle.OkOnly, "Nessuna aggiunta")
                Exit Sub
            End If

        Next

        ' Set before Rows.Add so that the new row takes the 18-pixel height.
        GridAverage.RowTemplate.Height = 18

        ' The columns are return and volatility as percent text (6.78 becomes "6.78%") and their
        ' ratio to three decimals, e.g. 6.78 / 12.35 gives "0.549". FormatPercent and VB's
        ' string-to-Double conversion both follow the current culture, so the check above reads
        ' these texts back consistently.
        GridAverage.Rows.Add(FormatPercent(ExpRet / 100, 2), FormatPercent(ExpVol / 100, 2), FormatNumber(ExpRet / ExpVol, 3))
        ' Mono raises RowsAdded before the new row's values are set, so the average is taken again.
        GetAvgPtf()

        ' NumberOfPtf was counted before the row was added, hence the + 1 in the reported total.
        MsgError = MsgBox("Allocazione aggiunta con successo" & vbLf & NumberOfPtf + 1 & " allocazioni da mediare")

    End Sub

    ''' <summary>
    ''' Looks up a market by its name in column 4 of DataGridMarkets and returns column 9 as a
    ''' number in percent units ("15.20%" gives 15.2), stopping at the first matching row. It
    ''' returns 0 when no row matches, which cannot be told apart from a real 0%.
    ''' </summary>
    Private Function GetExpVol(MarketName As String) As Double
        GetExpVol = 0
        For Pos As Integer = 0 To DataGridMarkets.Rows.Count - 1
            If DataGridMarkets.Item(4, Pos).Value = MarketName Then
                GetExpVol = Replace(DataGridMarkets.Item(9, Pos).Value, "%", "")
                Exit For
            End If
        Next
    End Function

End Class
