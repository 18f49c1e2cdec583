' Builds a target portfolio composition from the PtfCompo grid and lays out the holdings grid for
' the portfolio analyser form. It also maps exchange names to reference market codes and wires
' small form events: client lookup, child MDI forms, FX cross-rate refresh and tab changes.
' GetOptimalPtfCompo reads rows in grid order and turns each row with a numeric weight into an
' AssetAllocation. Its expected return and volatility are rescaled to a 12‑month horizon.
' InitializeGridOfHoldings rebuilds every column of iGholdings from scratch, so any rows already
' in that grid are discarded when it runs.
Imports EvteRio.Windows.iGridLib
Imports System.Drawing.Drawing2D

Partial Public Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    Private m As Integer

    ''' <summary>
    ''' Returns Nothing, not an empty array, when no row of PtfCompo has a numeric weight in column
    ''' 1. Otherwise it returns one element per such row, in grid order. Column 2 holds the market
    ''' name, which drives the code, currency and return/volatility lookups. Every element gets
    ''' fixed bounds: weights between 0 and 1, leverage 1 and a positive sign.
    ''' </summary>
    Private Function GetOptimalPtfCompo() As AssetAllocation()
        Dim Compo() As AssetAllocation
        Dim MktExpRetVol As SavedRetsAndVols
        Dim i As Integer
        For i = 0 To PtfCompo.Rows.Count - 1
            ' Every "%" is stripped before the numeric test, so "12.5%" and "12.5" both pass,
            ' while blank or text cells skip the row entirely.
            If IsNumeric((Replace(PtfCompo.Cells(i, 1).Value, "%", ""))) Then
                ' The first accepted row creates a one-element array. Later rows take the Else
                ' branch, which grows the array by one and fills the new last slot, so both
                ' branches must stay in step when a field is added.
                If IsNothing(Compo) Then
                    ReDim Compo(0)
                    ' Weights are entered as percentages and stored as fractions: "12.5%" becomes
                    ' 12.5 and then 0.125.
                    Compo(Compo.GetUpperBound(0)).WghValues = CDbl(Replace(PtfCompo.Cells(i, 1).Value, "%", "")) / 100
                    Compo(Compo.GetUpperBound(0)).MktName = PtfCompo.Cells(i, 2).Value
                    Compo(Compo.GetUpperBound(0)).MktCodes = GetMktCode(PtfCompo.Cells(i, 2).Value)
                    Compo(Compo.GetUpperBound(0)).Curncy = GetMktCrncy(PtfCompo.Cells(i, 2).Value)
                    Compo(Compo.GetUpperBound(0)).MaxWgh = 1
                    Compo(Compo.GetUpperBound(0)).MinWgh = 0
                    Compo(Compo.GetUpperBound(0)).Leverage = 1
                    Compo(Compo.GetUpperBound(0)).WghSigns = 1
                    ' The reference return selected on the form is read again for each row,
                    ' together with that row's market name.
                    MktExpRetVol = GetMktExpRetVol(PtfCompo.Cells(i, 2).Value, GetSelectedRefReturn)
                    ' The market data holds returns in percent over a 9‑month base, so the value
                    ' is divided by 100 and then converted to a 12‑month return.
                    Compo(Compo.GetUpperBound(0)).ExpRet12m = ReturnBaseChanged(MktExpRetVol.ExpRet9m / 100, "9m", "12m")
                    ' Volatility comes as a 1‑week figure in percent and is scaled to 12 months by
                    ' SigmaBasedChangedIID, assuming independent, identically distributed periods.
                    Compo(Compo.GetUpperBound(0)).ExpSigma12m = SigmaBasedChangedIID(MktExpRetVol.ExpVol1w / 100, "1w", "12m")
                Else
                    ' ReDim Preserve keeps the elements already filled and appends one empty slot
                    ' at the new upper bound.
                    ReDim Preserve Compo(Compo.GetUpperBound(0) + 1)
                    Compo(Compo.GetUpperBound(0)).WghValues = CDbl(Replace(PtfCompo.Cells(i, 1).Value, "%", "")) / 100
                    Compo(Compo.GetUpperBound(0)).MktName = PtfCompo.Cells(i, 2).Value
                    Compo(Compo.GetUpperBound(0)).MktCodes = GetMktCode(PtfCompo.Cells(i, 2).Value)
                    Compo(Compo.GetUpperBound(0)).Curncy = GetMktCrncy(PtfCompo.Cells(i, 2).Value)
                    Compo(Compo.GetUpperBound(0)).MaxWgh = 1
                    Compo(Compo.GetUpperBound(0)).MinWgh = 0
                    Compo(Compo.GetUpperBound(0)).Leverage = 1
                    Compo(Compo.GetUpperBound(0)).WghSigns = 1
                    MktExpRetVol = GetMktExpRetVol(PtfCompo.Cells(i, 2).Value, GetSelectedRefReturn)
                    Compo(Compo.GetUpperBound(0)).ExpRet12m = ReturnBaseChanged(MktExpRetVol.ExpRet9m / 100, "9m", "12m")
                    Compo(Compo.GetUpperBound(0)).ExpSigma12m = SigmaBasedChangedIID(MktExpRetVol.ExpVol1w / 100, "1w", "12m")
                End If
            End If
        Next
        Return Compo
    End Function

    ''' <summary>
    ''' Matches the exchange name exactly against a fixed list and returns "" for any name not
    ''' listed. XETRA and Frankfurt share the same code.
    ''' </summary>
    Public Function RefMktCode(ByVal StockExchange As String) As String
        RefMktCode = ""
        Select Case StockExchange
            Case "Paris"
                RefMktCode = "AzE01"
            Case "XETRA"
                RefMktCode = "AzE02"
            Case "Frankfurt"
                RefMktCode = "AzE02"
            Case "Oslo"
                RefMktCode = "AzE30"
            Case "Madrid"
                RefMktCode = "AzE32"
            Case "United Kingdom"
                RefMktCode = "AzE08"
            Case "Toronto"
                RefMktCode = "AzU10"
            Case "India/Bombay"
                RefMktCode = "APE05"
            Case "United States"
                RefMktCode = "AzU05"
        End Select
    End Function

    Private Sub ReutersSymbol_Leave(sender As Object, e As System.EventArgs)
    End Sub

    Private Sub btnImportTickers_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so partial codes are also looked up, and the risk profile combo is
    ''' overwritten with whatever ClientDataByCode returns for them.
    ''' </summary>
    Private Sub txtClientCode_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtClientCode.TextChanged
        Dim tmpRisk As Customer
        tmpRisk = ClientDataByCode(txtClientCode.Text)
        ComboCRP.Text = tmpRisk.RiskProfile
    End Sub

    ''' <summary>
    ''' Reuses the ManageCustomers default instance: if it is already open it is only brought
    ''' forward. Otherwise it is shown inside frmMain and switched to its second tab, index 1. The
    ''' tab is set after Show.
    ''' </summary>
    Private Sub BtnSearch_Click(sender As System.Object, e As System.EventArgs) Handles BtnSearch.Click
        If isFormOpened(ManageCustomers) = True Then
            ManageCustomers.BringToFront()
        Else
            Dim childForm As ManageCustomers = ManageCustomers
            childForm.MdiParent = frmMain
            childForm.Show()
            childForm.TabControl1.SelectedIndex = (1)
        End If
    End Sub

    ''' <summary>
    ''' The submit button is disabled in both branches, so after one click this form offers no way
    ''' to open the ETP submission window again.
    ''' </summary>
    Private Sub BtnSubmitEtp_Click(sender As Object, e As System.EventArgs) Handles BtnSubmitEtp.Click
        If isFormOpened(SubmitETP) = True Then
            SubmitETP.BringToFront()
            BtnSubmitEtp.Enabled = False
        Else
            Dim childForm As New SubmitETP
            childForm.MdiParent = frmMain
            childForm.Show()
            BtnSubmitEtp.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the cross-rate text in place through FixDecimalPoint once the user leaves the
    ''' field.
    ''' </summary>
    Private Sub lblCrossRate_Leave(sender As Object, e As System.EventArgs) Handles lblCrossRate.Leave
        lblCrossRate.Text = FixDecimalPoint(lblCrossRate.Text)
    End Sub

    Private Sub btnSubmitFund_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubmitFund.Click
    End Sub

    ''' <summary>
    ''' Fires only for a code of exactly three characters, the length of a currency code. Other
    ''' lengths leave the FX label untouched.
    ''' </summary>
    Private Sub txtEtpCur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEtpCur.Leave
        If Len(txtEtpCur.Text) = 3 Then
            ' The red waiting text and the explicit Refresh repaint the label before the blocking
            ' rate lookup. Without Refresh the message would not appear until the lookup had
            ' finished.
            Label78.Text = "attendere"
            Label78.ForeColor = System.Drawing.Color.Red
            Label78.Refresh()
            ' The cross rate between the portfolio currency and the ETP currency is shown with
            ' four decimals.
            lblEtpFx.Text = FormatNumber(EUR_FX_CrossRate(PtfCrncy.Text, txtEtpCur.Text), 4)
            Label78.Text = "Cambio"
            Label78.ForeColor = System.Drawing.Color.Black
            Label78.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Any tab selection triggers a full PortfolioRefresh, including returning to a tab that was
    ''' already loaded.
    ''' </summary>
    Private Sub TabControl1_Selected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected
        PortfolioRefresh()
    End Sub

    ''' <summary>
    ''' Clears all columns and rows of iGholdings and recreates 16 columns, each with a Key used to
    ''' address it. The order here sets the visual order. The three 20‑pixel image columns (Remove,
    ''' EditMkt, RefreshBeta) have no header text.
    ''' </summary>
    Private Sub InitializeGridOfHoldings()

        iGholdings.BorderStyle = iGBorderStyle.Custom3D
        iGholdings.BorderWidth = 1
        iGholdings.BorderColor = Color.DarkGray

        iGholdings.Cols.Clear()
        iGholdings.Rows.Clear()

        Dim Mkts As Market()
        Dim dropListMkts As New EvteRio.Windows.iGridLib.iGDropDownList

        ' GetMarketList must return an array; an empty array leaves the reference-market dropdown
        ' empty, while Nothing would fail at GetUpperBound.
        Mkts = GetMarketList()
        Dim i As Integer
        For i = 0 To Mkts.GetUpperBound(0)
            dropListMkts.Items.Add(Mkts(i).Des)
        Next

        Dim Currencies As New EvteRio.Windows.iGridLib.iGDropDownList
        Dim dropListTypes As New EvteRio.Windows.iGridLib.iGDropDownList

        ' The currency list is fixed. "GBp" is listed separately from "GBP", following the usual
        ' notation for prices quoted in pence.
        Currencies.Items.Add("EUR")
        Currencies.Items.Add("USD")
        Currencies.Items.Add("GBP")
        Currencies.Items.Add("GBp")
        Currencies.Items.Add("JPY")
        Currencies.Items.Add("ARS")
        Currencies.Items.Add("AUD")
        Currencies.Items.Add("BRL")
        Currencies.Items.Add("CAD")
        Currencies.Items.Add("CHF")
        Currencies.Items.Add("CNY")
        Currencies.Items.Add("CZK")
        Currencies.Items.Add("DKK")
        Currencies.Items.Add("HKD")
        Currencies.Items.Add("HRK")
        Currencies.Items.Add("HUF")
        Currencies.Items.Add("IDR")
        Currencies.Items.Add("ILS")
        Currencies.Items.Add("INR")
        Currencies.Items.Add("KRW")
        Currencies.Items.Add("MXN")
        Currencies.Items.Add("MYR")
        Currencies.Items.Add("NOK")
        Currencies.Items.Add("NZD")
        Currencies.Items.Add("PHP")
        Currencies.Items.Add("PLN")
        Currencies.Items.Add("RON")
        Currencies.Items.Add("RUB")
        Currencies.Items.Add("SEK")
        Currencies.Items.Add("SGD")
        Currencies.Items.Add("THB")
        Currencies.Items.Add("TRY")
        Currencies.Items.Add("TWD")
        Currencies.Items.Add("ZAR")

        ' These four holding types are the only choices offered in the Type column's dropdown.
        dropListTypes.Items.Add("Single stock")
        dropListTypes.Items.Add("Bond")
        dropListTypes.Items.Add("ETP")
        dropListTypes.Items.Add("Fund")


        ' Icon-only column keyed "Remove"; its cells show images from ImageList1 rather than text.
        Dim Col As iGCol
        Col = iGholdings.Cols.Add
        Col.CellStyle.ImageList = ImageList1
        Col.CellStyle.BackColor = Color.White
        Col.Width = 20
        Col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.Key = "Remove"

        Col = iGholdings.Cols.Add
        Col.Text = "Type"
        Col.Width = 75
        Col.CellStyle.DropDownControl = dropListTypes
        Col.CellStyle.SingleClickEdit = iGBool.True
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        Col.CellStyle.ReadOnly = iGBool.False

        Col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        Col.Key = "Type"

        Col = iGholdings.Cols.Add
        Col.Text = "Asset name"
        Col.Width = 140
        Col.CellStyle.SingleClickEdit = iGBool.True
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "AssetName"

        Col = iGholdings.Cols.Add
        Col.Text = "ID"
        Col.Width = 85
        Col.CellStyle.SingleClickEdit = iGBool.True
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "ID"

        Col = iGholdings.Cols.Add
        Col.Text = "Crncy"
        Col.Width = 60
        Col.CellStyle.SingleClickEdit = iGBool.True
        Col.CellStyle.DropDownControl = Currencies
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "Crncy"

        Col = iGholdings.Cols.Add
        Col.Text = "FX"
        Col.Width = 60
        Col.CellStyle.SingleClickEdit = iGBool.True
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "FX"

        Col = iGholdings.Cols.Add
        Col.Text = "Qty/Notional"
        Col.Width = 75
        ' Quantity cells are not selectable even though they are not read-only, so the user cannot
        ' focus them directly. Adj price, HoldingID and TradeDate below follow the same pattern.
        Col.CellStyle.Selectable = iGBool.False
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "Qty"

        Col = iGholdings.Cols.Add
        Col.Text = "Last price"
        Col.Width = 85
        Col.CellStyle.SingleClickEdit = iGBool.True
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "LastPrice"

        Col = iGholdings.Cols.Add
        Col.Text = "Adj price"
        Col.Width = 85
        Col.CellStyle.Selectable = iGBool.False
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "AdjPrice"

        ' The reference-market column takes its choices from the market descriptions loaded above.
        ' Its WhiteSmoke background sets it apart from the editable white cells.
        Col = iGholdings.Cols.Add
        Col.Text = "Reference market"
        Col.Width = 160
        Col.CellStyle.SingleClickEdit = iGBool.True
        Col.CellStyle.Selectable = iGBool.False
        Col.CellStyle.BackColor = Color.WhiteSmoke
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.DropDownControl = dropListMkts
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "RefMkt"

        ' Icon column keyed "EditMkt", placed right after the reference market. Single-click
        ' editing is off, so a click does not open an editor on it.
        Col = iGholdings.Cols.Add
        Col.CellStyle.SingleClickEdit = iGBool.False
        Col.CellStyle.ImageList = ImageList1
        Col.CellStyle.BackColor = Color.White
        Col.Width = 20
        Col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.Key = "EditMkt"


        Col = iGholdings.Cols.Add
        Col.Text = "Beta"
        Col.Width = 50
        Col.CellStyle.SingleClickEdit = iGBool.True
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "Beta"

        ' Icon column keyed "RefreshBeta", next to the Beta column it sits beside.
        Col = iGholdings.Cols.Add
        Col.CellStyle.SingleClickEdit = iGBool.False

        Col.CellStyle.ImageList = ImageList1
        Col.CellStyle.BackColor = Color.White
        Col.Width = 20
        Col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.Key = "RefreshBeta"

        Col = iGholdings.Cols.Add
        Col.Text = "Exposure"
        Col.Width = 110
        Col.CellStyle.SingleClickEdit = iGBool.True
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "Exposure"

        Col = iGholdings.Cols.Add
        Col.Text = "HoldingID"
        Col.Width = 90
        Col.CellStyle.Selectable = iGBool.False
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "HoldingID"

        Col = iGholdings.Cols.Add
        Col.Text = "TradeDate"
        Col.Width = 85
        Col.CellStyle.Selectable = iGBool.False
        Col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.WordWrap
        Col.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        Col.CellStyle.Type = iGCellType.Text
        Col.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        Col.CellStyle.ReadOnly = iGBool.False
        Col.Key = "TradeDate"

        ' Beige grid lines with alternating white and WhiteSmoke rows. The odd-row colour matches
        ' the reference-market column's background.
        iGholdings.GridLines.Horizontal.DashStyle = DashStyle.Solid
        iGholdings.GridLines.Horizontal.Width = 1
        iGholdings.GridLines.Horizontal.Color = Color.Beige
        iGholdings.GridLines.Vertical.Width = 1
        iGholdings.GridLines.Vertical.Color = Color.Beige
        iGholdings.BackColorEvenRows = Color.White
        iGholdings.BackColorOddRows = Color.WhiteSmoke
    End Sub
End Class
