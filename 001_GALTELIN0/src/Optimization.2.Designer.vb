Partial Class Optimization
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim ChartArea9 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend9 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Optimization))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Short9.Text = "Enable funded short positions"
        ToolTip1.SetToolTip(Short9, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs o" &
        "r ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Short9.UseVisualStyleBackColor = True
        Max9.BackColor = System.Drawing.Color.Beige
        Max9.Location = New System.Drawing.Point(112, 132)
        Max9.MinimumSize = New System.Drawing.Size(45, 13)
        Max9.Name = "Max9"
        Max9.Size = New System.Drawing.Size(45, 20)
        Max9.TabIndex = 176
        Max9.Text = "100%"
        Max9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(Max9, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short positions.")
        Min9.BackColor = System.Drawing.Color.Beige
        Min9.Location = New System.Drawing.Point(112, 112)
        Min9.MinimumSize = New System.Drawing.Size(45, 13)
        Min9.Name = "Min9"
        Min9.Size = New System.Drawing.Size(45, 20)
        Min9.TabIndex = 174
        Min9.Text = "0%"
        Min9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(Min9, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also appl" &
        "ies to funded short positions")
        ChkAutoCorr10.AutoSize = True
        ChkAutoCorr10.Location = New System.Drawing.Point(26, 68)
        ChkAutoCorr10.Name = "ChkAutoCorr10"
        ChkAutoCorr10.Size = New System.Drawing.Size(85, 17)
        ChkAutoCorr10.TabIndex = 182
        ChkAutoCorr10.Text = "autocorr. adj"
        ToolTip1.SetToolTip(ChkAutoCorr10, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        ChkAutoCorr10.UseVisualStyleBackColor = True
        Short10.AutoSize = True
        Short10.Location = New System.Drawing.Point(26, 91)
        Short10.Name = "Short10"
        Short10.Size = New System.Drawing.Size(165, 17)
        Short10.TabIndex = 177
        Short10.Text = "Enable funded short positions"
        ToolTip1.SetToolTip(Short10, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs o" &
        "r ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Short10.UseVisualStyleBackColor = True
        Max10.BackColor = System.Drawing.Color.Beige
        Max10.Location = New System.Drawing.Point(112, 132)
        Max10.MinimumSize = New System.Drawing.Size(45, 13)
        Max10.Name = "Max10"
        Max10.Size = New System.Drawing.Size(45, 20)
        Max10.TabIndex = 176
        Max10.Text = "100%"
        Max10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(Max10, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short positions.")
        Min10.BackColor = System.Drawing.Color.Beige
        Min10.Location = New System.Drawing.Point(112, 112)
        Min10.MinimumSize = New System.Drawing.Size(45, 13)
        Min10.Name = "Min10"
        Min10.Size = New System.Drawing.Size(45, 20)
        Min10.TabIndex = 174
        Min10.Text = "0%"
        Min10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(Min10, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also appl" &
        "ies to funded short positions")
        ChkAutoCorr11.AutoSize = True
        ChkAutoCorr11.Location = New System.Drawing.Point(26, 68)
        ChkAutoCorr11.Name = "ChkAutoCorr11"
        ChkAutoCorr11.Size = New System.Drawing.Size(85, 17)
        ChkAutoCorr11.TabIndex = 182
        ChkAutoCorr11.Text = "autocorr. adj"
        ToolTip1.SetToolTip(ChkAutoCorr11, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        ChkAutoCorr11.UseVisualStyleBackColor = True
        Short11.AutoSize = True
        Short11.Location = New System.Drawing.Point(26, 91)
        Short11.Name = "Short11"
        Short11.Size = New System.Drawing.Size(165, 17)
        Short11.TabIndex = 177
        Short11.Text = "Enable funded short positions"
        ToolTip1.SetToolTip(Short11, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs o" &
        "r ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Short11.UseVisualStyleBackColor = True
        Max11.BackColor = System.Drawing.Color.Beige
        Max11.Location = New System.Drawing.Point(112, 132)
        Max11.MinimumSize = New System.Drawing.Size(45, 13)
        Max11.Name = "Max11"
        Max11.Size = New System.Drawing.Size(45, 20)
        Max11.TabIndex = 176
        Max11.Text = "100%"
        Max11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(Max11, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short positions.")
        Min11.BackColor = System.Drawing.Color.Beige
        Min11.Location = New System.Drawing.Point(112, 112)
        Min11.MinimumSize = New System.Drawing.Size(45, 13)
        Min11.Name = "Min11"
        Min11.Size = New System.Drawing.Size(45, 20)
        Min11.TabIndex = 174
        Min11.Text = "0%"
        Min11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(Min11, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also appl" &
        "ies to funded short positions")
        ChkAutoCorr12.AutoSize = True
        ChkAutoCorr12.Location = New System.Drawing.Point(26, 68)
        ChkAutoCorr12.Name = "ChkAutoCorr12"
        ChkAutoCorr12.Size = New System.Drawing.Size(85, 17)
        ChkAutoCorr12.TabIndex = 182
        ChkAutoCorr12.Text = "autocorr. adj"
        ToolTip1.SetToolTip(ChkAutoCorr12, "Enables autocorrelation adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for volatility time scaling")
        ChkAutoCorr12.UseVisualStyleBackColor = True
        Short12.AutoSize = True
        Short12.Location = New System.Drawing.Point(26, 91)
        Short12.Name = "Short12"
        Short12.Size = New System.Drawing.Size(165, 17)
        Short12.TabIndex = 177
        Short12.Text = "Enable funded short positions"
        ToolTip1.SetToolTip(Short12, "Enable fully funded short positions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be useful if there are short ETFs o" &
        "r ETCs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be bought for that market")
        Short12.UseVisualStyleBackColor = True
        Max12.BackColor = System.Drawing.Color.Beige
        Max12.Location = New System.Drawing.Point(112, 132)
        Max12.MinimumSize = New System.Drawing.Size(45, 13)
        Max12.Name = "Max12"
        Max12.Size = New System.Drawing.Size(45, 20)
        Max12.TabIndex = 176
        Max12.Text = "100%"
        Max12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(Max12, "Amount that cannot be exceeded" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also applies to funded short positions.")
        Min12.BackColor = System.Drawing.Color.Beige
        Min12.Location = New System.Drawing.Point(112, 112)
        Min12.MinimumSize = New System.Drawing.Size(45, 13)
        Min12.Name = "Min12"
        Min12.Size = New System.Drawing.Size(45, 20)
        Min12.TabIndex = 174
        Min12.Text = "0%"
        Min12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(Min12, "Minimum amount to be always included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in every simulated asset allocation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It also appl" &
        "ies to funded short positions")
        Lev11.DecimalPlaces = 1
        Lev11.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev11.Location = New System.Drawing.Point(321, 850)
        Lev11.Name = "Lev11"
        Lev11.Size = New System.Drawing.Size(40, 20)
        Lev11.TabIndex = 277
        ToolTip1.SetToolTip(Lev11, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev11.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Lev10.DecimalPlaces = 1
        Lev10.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev10.Location = New System.Drawing.Point(321, 778)
        Lev10.Name = "Lev10"
        Lev10.Size = New System.Drawing.Size(40, 20)
        Lev10.TabIndex = 275
        ToolTip1.SetToolTip(Lev10, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev10.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Lev9.DecimalPlaces = 1
        Lev9.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev9.Location = New System.Drawing.Point(321, 701)
        Lev9.Name = "Lev9"
        Lev9.Size = New System.Drawing.Size(40, 20)
        Lev9.TabIndex = 273
        ToolTip1.SetToolTip(Lev9, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev9.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Lev8.DecimalPlaces = 1
        Lev8.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev8.Location = New System.Drawing.Point(321, 624)
        Lev8.Name = "Lev8"
        Lev8.Size = New System.Drawing.Size(40, 20)
        Lev8.TabIndex = 271
        ToolTip1.SetToolTip(Lev8, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev8.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Lev7.DecimalPlaces = 1
        Lev7.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev7.Location = New System.Drawing.Point(321, 547)
        Lev7.Name = "Lev7"
        Lev7.Size = New System.Drawing.Size(40, 20)
        Lev7.TabIndex = 269
        ToolTip1.SetToolTip(Lev7, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev7.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Lev6.DecimalPlaces = 1
        Lev6.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev6.Location = New System.Drawing.Point(321, 470)
        Lev6.Name = "Lev6"
        Lev6.Size = New System.Drawing.Size(40, 20)
        Lev6.TabIndex = 267
        ToolTip1.SetToolTip(Lev6, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev6.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Lev5.DecimalPlaces = 1
        Lev5.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev5.Location = New System.Drawing.Point(321, 393)
        Lev5.Name = "Lev5"
        Lev5.Size = New System.Drawing.Size(40, 20)
        Lev5.TabIndex = 265
        ToolTip1.SetToolTip(Lev5, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev5.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Lev4.DecimalPlaces = 1
        Lev4.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev4.Location = New System.Drawing.Point(321, 316)
        Lev4.Name = "Lev4"
        Lev4.Size = New System.Drawing.Size(40, 20)
        Lev4.TabIndex = 263
        ToolTip1.SetToolTip(Lev4, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev4.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Lev3.DecimalPlaces = 1
        Lev3.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev3.Location = New System.Drawing.Point(321, 238)
        Lev3.Name = "Lev3"
        Lev3.Size = New System.Drawing.Size(40, 20)
        Lev3.TabIndex = 261
        ToolTip1.SetToolTip(Lev3, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Lev2.DecimalPlaces = 1
        Lev2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev2.Location = New System.Drawing.Point(321, 160)
        Lev2.Name = "Lev2"
        Lev2.Size = New System.Drawing.Size(40, 20)
        Lev2.TabIndex = 259
        ToolTip1.SetToolTip(Lev2, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Lev1.DecimalPlaces = 1
        Lev1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev1.Location = New System.Drawing.Point(321, 84)
        Lev1.Name = "Lev1"
        Lev1.Size = New System.Drawing.Size(40, 20)
        Lev1.TabIndex = 257
        ToolTip1.SetToolTip(Lev1, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        ChartArea9.Name = "ChartArea1"
        Me.RiskChart.ChartAreas.Add(ChartArea9)
        Me.RiskChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend9.Name = "Legend1"
        Me.RiskChart.Legends.Add(Legend9)
        Me.RiskChart.Location = New System.Drawing.Point(0, 0)
        Me.RiskChart.Name = "RiskChart"
        Series9.ChartArea = "ChartArea1"
        Series9.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series9.Legend = "Legend1"
        Series9.Name = "Series1"
        Me.RiskChart.Series.Add(Series9)
        Me.RiskChart.Size = New System.Drawing.Size(249, 176)
        Me.RiskChart.TabIndex = 0
        Me.RiskChart.Text = "Chart1"
        ToolTip1.SetToolTip(Me.RiskChart, "Contribution to total portfolio variance" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of different asset classes")
        TabPage13.Controls.Add(Me.TreeViewRisk)
        TabPage13.Controls.Add(Me.Panel1)
        TabPage13.ImageIndex = 4
        TabPage13.Location = New System.Drawing.Point(4, 26)
        TabPage13.Name = "TabPage13"
        TabPage13.Padding = New System.Windows.Forms.Padding(3)
        TabPage13.Size = New System.Drawing.Size(428, 182)
        TabPage13.TabIndex = 1
        TabPage13.Text = "Cotrib. a volatilità"
        ToolTip1.SetToolTip(TabPage13, "Breakdown of portfolio volatility among all" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "different asset classes")
        TabPage13.UseVisualStyleBackColor = True
        Me.TreeViewRisk.Dock = System.Windows.Forms.DockStyle.Right
        Me.TreeViewRisk.Indent = 13
        Me.TreeViewRisk.ItemHeight = 16
        Me.TreeViewRisk.LineColor = System.Drawing.Color.Teal
        Me.TreeViewRisk.Location = New System.Drawing.Point(252, 3)
        Me.TreeViewRisk.Name = "TreeViewRisk"
        Me.TreeViewRisk.ShowLines = False
        Me.TreeViewRisk.Size = New System.Drawing.Size(173, 176)
        Me.TreeViewRisk.TabIndex = 1
        Me.Panel1.Controls.Add(Me.RiskChart)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(249, 176)
        Me.Panel1.TabIndex = 0
        Me.cb_Crncy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cb_Crncy.FormattingEnabled = True
        Me.cb_Crncy.Items.AddRange(New Object() {"EUR", "USD", "GBP", "CHF", "JPY", "AUD", "BRL", "CAD", "DKK", "HKD", "INR", "KRW", "NOK", "RUB", "SEK", "SGD", "TRY", "TWD", "ZAR"})
        Me.cb_Crncy.Location = New System.Drawing.Point(328, 7)
        Me.cb_Crncy.Name = "cb_Crncy"
        Me.cb_Crncy.Size = New System.Drawing.Size(59, 21)
        Me.cb_Crncy.TabIndex = 45
        Me.cb_Crncy.Text = "EUR"
        ToolTip1.SetToolTip(Me.cb_Crncy, "Base currency for suitability check")
        Lev12.DecimalPlaces = 1
        Lev12.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Lev12.Location = New System.Drawing.Point(321, 929)
        Lev12.Name = "Lev12"
        Lev12.Size = New System.Drawing.Size(40, 20)
        Lev12.TabIndex = 279
        ToolTip1.SetToolTip(Lev12, "Se sono disponibili strumenti con effetto leva (come ETF o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ETC), inserire qui il fattore di leva")
        Lev12.Value = New Decimal(New Integer() {1, 0, 0, 0})
        MinRet.BackColor = System.Drawing.Color.Beige
        MinRet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        MinRet.Location = New System.Drawing.Point(116, 132)
        MinRet.Name = "MinRet"
        MinRet.Size = New System.Drawing.Size(48, 20)
        MinRet.TabIndex = 275
        MinRet.Text = "0%"
        MinRet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(MinRet, "This is the minimum annual rate of reuturn that" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you'ld like to earn over the specified time horizon")
        ShortfallProb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ShortfallProb.Location = New System.Drawing.Point(116, 155)
        ShortfallProb.Name = "ShortfallProb"
        ShortfallProb.Size = New System.Drawing.Size(48, 20)
        ShortfallProb.TabIndex = 277
        ShortfallProb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(ShortfallProb, "This is the probability that actual, annualized" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "portfolio return will be lower then your minimum" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "requ" &
        "ired rate of return over the specified horizon")
        SFperiodNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SFperiodNum.Location = New System.Drawing.Point(79, 80)
        SFperiodNum.Name = "SFperiodNum"
        SFperiodNum.Size = New System.Drawing.Size(23, 20)
        SFperiodNum.TabIndex = 281
        SFperiodNum.Text = "1"
        SFperiodNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(SFperiodNum, "This is the minimum return that could be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "realistically acheived with a give probability" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and over a sp" &
        "ecified time horizon" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(see below boxes)")
        SFexpRet.BackColor = System.Drawing.Color.Beige
        SFexpRet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SFexpRet.Location = New System.Drawing.Point(116, 110)
        SFexpRet.Name = "SFexpRet"
        SFexpRet.Size = New System.Drawing.Size(48, 20)
        SFexpRet.TabIndex = 279
        SFexpRet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(SFexpRet, "This is the expected, annual rate return of currently" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selected portfolio.")
        TxtAvgRet.BackColor = System.Drawing.Color.Beige
        TxtAvgRet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TxtAvgRet.Location = New System.Drawing.Point(102, 157)
        TxtAvgRet.Name = "TxtAvgRet"
        TxtAvgRet.Size = New System.Drawing.Size(45, 20)
        TxtAvgRet.TabIndex = 301
        TxtAvgRet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(TxtAvgRet, "This is the expected, annual rate return of currently" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selected portfolio.")
        TxtAvgVol.BackColor = System.Drawing.Color.Beige
        TxtAvgVol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TxtAvgVol.Location = New System.Drawing.Point(275, 157)
        TxtAvgVol.Name = "TxtAvgVol"
        TxtAvgVol.Size = New System.Drawing.Size(45, 20)
        TxtAvgVol.TabIndex = 303
        TxtAvgVol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(TxtAvgVol, "This is the expected, annual rate return of currently" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selected portfolio.")
        ComboMainPtf.BackColor = System.Drawing.Color.WhiteSmoke
        ComboMainPtf.DropDownWidth = 120
        ComboMainPtf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ComboMainPtf.FormattingEnabled = True
        ComboMainPtf.Items.AddRange(New Object() {"Selected allocation", "Average allocation"})
        ComboMainPtf.Location = New System.Drawing.Point(3, 19)
        ComboMainPtf.Name = "ComboMainPtf"
        ComboMainPtf.Size = New System.Drawing.Size(89, 21)
        ComboMainPtf.TabIndex = 46
        ComboMainPtf.Text = "Selected allocation"
        ToolTip1.SetToolTip(ComboMainPtf, resources.GetString("ComboMainPtf.ToolTip"))
        UserSelectedMkts.CheckOnClick = True
        UserSelectedMkts.FormattingEnabled = True
        UserSelectedMkts.Location = New System.Drawing.Point(7, 29)
        UserSelectedMkts.Name = "UserSelectedMkts"
        UserSelectedMkts.Size = New System.Drawing.Size(213, 94)
        UserSelectedMkts.TabIndex = 0
        ToolTip1.SetToolTip(UserSelectedMkts, "Flag all the markets that you want to keep." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Leave unflagged those for which you are open" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to suggestions.")
        FilterCrncy.BackColor = System.Drawing.Color.WhiteSmoke
        FilterCrncy.FormattingEnabled = True
        FilterCrncy.Items.AddRange(New Object() {"no filter"})
        FilterCrncy.Location = New System.Drawing.Point(69, 73)
        FilterCrncy.Name = "FilterCrncy"
        FilterCrncy.Size = New System.Drawing.Size(59, 21)
        FilterCrncy.TabIndex = 265
        FilterCrncy.Text = "no filter"
        ToolTip1.SetToolTip(FilterCrncy, "Filter above markets by reference currency")
        FilterClass.BackColor = System.Drawing.Color.WhiteSmoke
        FilterClass.FormattingEnabled = True
        FilterClass.Items.AddRange(New Object() {"no filter"})
        FilterClass.Location = New System.Drawing.Point(69, 24)
        FilterClass.Name = "FilterClass"
        FilterClass.Size = New System.Drawing.Size(96, 21)
        FilterClass.TabIndex = 267
        FilterClass.Text = "no filter"
        ToolTip1.SetToolTip(FilterClass, "Filter above markets by asset class")
        FilterRegion.BackColor = System.Drawing.Color.WhiteSmoke
        FilterRegion.FormattingEnabled = True
        FilterRegion.Items.AddRange(New Object() {"no filter"})
        FilterRegion.Location = New System.Drawing.Point(69, 49)
        FilterRegion.Name = "FilterRegion"
        FilterRegion.Size = New System.Drawing.Size(96, 21)
        FilterRegion.TabIndex = 269
        FilterRegion.Text = "no filter"
        ToolTip1.SetToolTip(FilterRegion, "Filter above markets by geographical area")
        ComboAsset12.BackColor = System.Drawing.Color.Beige
        ComboAsset12.FormattingEnabled = True
        ComboAsset12.Location = New System.Drawing.Point(63, 18)
        ComboAsset12.Name = "ComboAsset12"
        ComboAsset12.Size = New System.Drawing.Size(230, 21)
        ComboAsset12.TabIndex = 201
        ToolTip1.SetToolTip(ComboAsset12, "Scegliere il dodicesimo mercato per l'ottimizzazione")
        ComboAsset11.BackColor = System.Drawing.Color.Beige
        ComboAsset11.FormattingEnabled = True
        ComboAsset11.Location = New System.Drawing.Point(63, 18)
        ComboAsset11.Name = "ComboAsset11"
        ComboAsset11.Size = New System.Drawing.Size(230, 21)
        ComboAsset11.TabIndex = 193
        ToolTip1.SetToolTip(ComboAsset11, "Scegliere il undicesimo mercato per l'ottimizzazione")
        ComboAsset10.BackColor = System.Drawing.Color.Beige
        ComboAsset10.FormattingEnabled = True
        ComboAsset10.Location = New System.Drawing.Point(63, 18)
        ComboAsset10.Name = "ComboAsset10"
        ComboAsset10.Size = New System.Drawing.Size(230, 21)
        ComboAsset10.TabIndex = 188
        ToolTip1.SetToolTip(ComboAsset10, "Scegliere il decimo mercato per l'ottimizzazione")
        ComboAsset9.BackColor = System.Drawing.Color.Beige
        ComboAsset9.FormattingEnabled = True
        ComboAsset9.Location = New System.Drawing.Point(63, 18)
        ComboAsset9.Name = "ComboAsset9"
        ComboAsset9.Size = New System.Drawing.Size(230, 21)
        ComboAsset9.TabIndex = 183
        ToolTip1.SetToolTip(ComboAsset9, "Scegliere il nono mercato per l'ottimizzazione")
        ComboAsset8.BackColor = System.Drawing.Color.Beige
        ComboAsset8.FormattingEnabled = True
        ComboAsset8.Location = New System.Drawing.Point(63, 18)
        ComboAsset8.Name = "ComboAsset8"
        ComboAsset8.Size = New System.Drawing.Size(230, 21)
        ComboAsset8.TabIndex = 178
        ToolTip1.SetToolTip(ComboAsset8, "Scegliere il ottavo mercato per l'ottimizzazione")
        ComboAsset7.BackColor = System.Drawing.Color.Beige
        ComboAsset7.FormattingEnabled = True
        ComboAsset7.Location = New System.Drawing.Point(63, 18)
        ComboAsset7.Name = "ComboAsset7"
        ComboAsset7.Size = New System.Drawing.Size(230, 21)
        ComboAsset7.TabIndex = 173
        ToolTip1.SetToolTip(ComboAsset7, "Scegliere il settimo mercato per l'ottimizzazione")
        ComboAsset6.BackColor = System.Drawing.Color.Beige
        ComboAsset6.FormattingEnabled = True
        ComboAsset6.Location = New System.Drawing.Point(63, 18)
        ComboAsset6.Name = "ComboAsset6"
        ComboAsset6.Size = New System.Drawing.Size(230, 21)
        ComboAsset6.TabIndex = 168
        ToolTip1.SetToolTip(ComboAsset6, "Scegliere il sesto mercato per l'ottimizzazione")
        ComboAsset5.BackColor = System.Drawing.Color.Beige
        ComboAsset5.FormattingEnabled = True
        ComboAsset5.Location = New System.Drawing.Point(63, 18)
        ComboAsset5.Name = "ComboAsset5"
        ComboAsset5.Size = New System.Drawing.Size(230, 21)
        ComboAsset5.TabIndex = 163
        ToolTip1.SetToolTip(ComboAsset5, "Scegliere il quinto mercato per l'ottimizzazione")
        ComboAsset4.BackColor = System.Drawing.Color.Beige
        ComboAsset4.FormattingEnabled = True
        ComboAsset4.Location = New System.Drawing.Point(63, 18)
        ComboAsset4.Name = "ComboAsset4"
        ComboAsset4.Size = New System.Drawing.Size(230, 21)
        ComboAsset4.TabIndex = 159
        ToolTip1.SetToolTip(ComboAsset4, "Scegliere il quarto mercato per l'ottimizzazione")
        ComboAsset3.BackColor = System.Drawing.Color.Beige
        ComboAsset3.FormattingEnabled = True
        ComboAsset3.Location = New System.Drawing.Point(63, 18)
        ComboAsset3.Name = "ComboAsset3"
        ComboAsset3.Size = New System.Drawing.Size(230, 21)
        ComboAsset3.TabIndex = 151
        ToolTip1.SetToolTip(ComboAsset3, "Scegliere il terzo mercato per l'ottimizzazione")
        ComboAsset2.BackColor = System.Drawing.Color.Beige
        ComboAsset2.FormattingEnabled = True
        ComboAsset2.Location = New System.Drawing.Point(63, 18)
        ComboAsset2.Name = "ComboAsset2"
        ComboAsset2.Size = New System.Drawing.Size(230, 21)
        ComboAsset2.TabIndex = 145
        ToolTip1.SetToolTip(ComboAsset2, "Scegliere il secondo mercato per l'ottimizzazione")
        ComboAsset1.BackColor = System.Drawing.Color.Beige
        ComboAsset1.DisplayMember = "selectedvalue"
        ComboAsset1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ComboAsset1.ForeColor = System.Drawing.Color.Black
        ComboAsset1.FormattingEnabled = True
        ComboAsset1.Location = New System.Drawing.Point(63, 18)
        ComboAsset1.Name = "ComboAsset1"
        ComboAsset1.Size = New System.Drawing.Size(230, 21)
        ComboAsset1.TabIndex = 63
        ToolTip1.SetToolTip(ComboAsset1, "Scegliere il primo mercato per l'ottimizzazione")
        Flag12.Image = My.Resources.Resources.LongBis16
        Flag12.Location = New System.Drawing.Point(294, 20)
        Flag12.Name = "Flag12"
        Flag12.Size = New System.Drawing.Size(16, 16)
        Flag12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag12.TabIndex = 219
        Flag12.TabStop = False
        ToolTip1.SetToolTip(Flag12, "Only long positions")
        Flag11.Image = My.Resources.Resources.LongBis16
        Flag11.Location = New System.Drawing.Point(294, 20)
        Flag11.Name = "Flag11"
        Flag11.Size = New System.Drawing.Size(16, 16)
        Flag11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag11.TabIndex = 218
        Flag11.TabStop = False
        ToolTip1.SetToolTip(Flag11, "Only long positions")
        Flag10.Image = My.Resources.Resources.LongBis16
        Flag10.Location = New System.Drawing.Point(294, 20)
        Flag10.Name = "Flag10"
        Flag10.Size = New System.Drawing.Size(16, 16)
        Flag10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag10.TabIndex = 217
        Flag10.TabStop = False
        ToolTip1.SetToolTip(Flag10, "Only long positions")
        Flag9.Image = My.Resources.Resources.LongBis16
        Flag9.Location = New System.Drawing.Point(294, 20)
        Flag9.Name = "Flag9"
        Flag9.Size = New System.Drawing.Size(16, 16)
        Flag9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag9.TabIndex = 216
        Flag9.TabStop = False
        ToolTip1.SetToolTip(Flag9, "Only long positions")
        Flag8.Image = My.Resources.Resources.LongBis16
        Flag8.Location = New System.Drawing.Point(294, 20)
        Flag8.Name = "Flag8"
        Flag8.Size = New System.Drawing.Size(16, 16)
        Flag8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag8.TabIndex = 215
        Flag8.TabStop = False
        ToolTip1.SetToolTip(Flag8, "Only long positions")
        Flag7.Image = My.Resources.Resources.LongBis16
        Flag7.Location = New System.Drawing.Point(294, 20)
        Flag7.Name = "Flag7"
        Flag7.Size = New System.Drawing.Size(16, 16)
        Flag7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag7.TabIndex = 214
        Flag7.TabStop = False
        ToolTip1.SetToolTip(Flag7, "Only long positions")
        Flag6.Image = My.Resources.Resources.LongBis16
        Flag6.Location = New System.Drawing.Point(294, 20)
        Flag6.Name = "Flag6"
        Flag6.Size = New System.Drawing.Size(16, 16)
        Flag6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag6.TabIndex = 213
        Flag6.TabStop = False
        ToolTip1.SetToolTip(Flag6, "Only long positions")
        Flag5.Image = My.Resources.Resources.LongBis16
        Flag5.Location = New System.Drawing.Point(294, 20)
        Flag5.Name = "Flag5"
        Flag5.Size = New System.Drawing.Size(16, 16)
        Flag5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag5.TabIndex = 212
        Flag5.TabStop = False
        ToolTip1.SetToolTip(Flag5, "Only long positions")
        Flag4.Image = My.Resources.Resources.LongBis16
        Flag4.Location = New System.Drawing.Point(294, 20)
        Flag4.Name = "Flag4"
        Flag4.Size = New System.Drawing.Size(16, 16)
        Flag4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag4.TabIndex = 211
        Flag4.TabStop = False
        ToolTip1.SetToolTip(Flag4, "Only long positions")
        Flag3.Image = My.Resources.Resources.LongBis16
        Flag3.Location = New System.Drawing.Point(294, 20)
        Flag3.Name = "Flag3"
        Flag3.Size = New System.Drawing.Size(16, 16)
        Flag3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag3.TabIndex = 210
        Flag3.TabStop = False
        ToolTip1.SetToolTip(Flag3, "Only long positions")
        Flag2.Image = My.Resources.Resources.LongBis16
        Flag2.Location = New System.Drawing.Point(294, 21)
        Flag2.Name = "Flag2"
        Flag2.Size = New System.Drawing.Size(16, 16)
        Flag2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag2.TabIndex = 209
        Flag2.TabStop = False
        ToolTip1.SetToolTip(Flag2, "Only long positions")
        Flag1.Image = My.Resources.Resources.LongBis16
        Flag1.Location = New System.Drawing.Point(294, 20)
        Flag1.Name = "Flag1"
        Flag1.Size = New System.Drawing.Size(16, 16)
        Flag1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Flag1.TabIndex = 208
        Flag1.TabStop = False
        ToolTip1.SetToolTip(Flag1, "Only long positions")
        PB_Auto1.Image = My.Resources.Resources.recycle_16
        PB_Auto1.Location = New System.Drawing.Point(180, 68)
        PB_Auto1.Name = "PB_Auto1"
        PB_Auto1.Size = New System.Drawing.Size(16, 16)
        PB_Auto1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PB_Auto1.TabIndex = 184
        PB_Auto1.TabStop = False
        ToolTip1.SetToolTip(PB_Auto1, "Download autocorrelation coefficient")
        PictureBox1.Image = My.Resources.Resources.recycle_16
        PictureBox1.Location = New System.Drawing.Point(160, 26)
        PictureBox1.MinimumSize = New System.Drawing.Size(0, 16)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New System.Drawing.Size(16, 16)
        PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        PictureBox1.TabIndex = 180
        PictureBox1.TabStop = False
        ToolTip1.SetToolTip(PictureBox1, "Reload 1 year expected return")
        PictureBox13.Location = New System.Drawing.Point(160, 46)
        PictureBox13.Name = "PictureBox13"
        PictureBox13.Size = New System.Drawing.Size(16, 16)
        PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox13.TabIndex = 181
        PictureBox13.TabStop = False
        ToolTip1.SetToolTip(PictureBox13, "Reload 1 week expected volatility")
        Button1.Image = My.Resources.Resources.wheel24
        Button1.Location = New System.Drawing.Point(226, 89)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(80, 35)
        Button1.TabIndex = 212
        Button1.Text = "Avvia analisi"
        Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(Button1, "Start searching optimal markets for diversifying" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "portfolio exposure to user selected fixed markets")
        Button1.UseVisualStyleBackColor = True
        PictureBox25.Image = My.Resources.Resources.info_16
        PictureBox25.Location = New System.Drawing.Point(264, 31)
        PictureBox25.Name = "PictureBox25"
        PictureBox25.Size = New System.Drawing.Size(16, 16)
        PictureBox25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        PictureBox25.TabIndex = 209
        PictureBox25.TabStop = False
        ToolTip1.SetToolTip(PictureBox25, "Strumento per la correzione del cambio di base temporale della" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "volatilità in funzione dell'autocorrelazione storica del m" &
        "ercato.")
        SubAllocation.Image = My.Resources.Resources.SAA_sub32
        SubAllocation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        SubAllocation.Location = New System.Drawing.Point(-1, 44)
        SubAllocation.Name = "SubAllocation"
        SubAllocation.Size = New System.Drawing.Size(95, 38)
        SubAllocation.TabIndex = 5
        SubAllocation.Text = "Sub allocation"
        SubAllocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SubAllocation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(SubAllocation, "Costruire una sub-allocazione a partire dal portafoglio" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selezionato o dal portafoglio medio a seconda della" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "scelta fatta nel" &
        " menù qui sopra")
        SubAllocation.UseVisualStyleBackColor = True
        btnPrintReport.Image = My.Resources.Resources.pdf
        btnPrintReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        btnPrintReport.Location = New System.Drawing.Point(2, 174)
        btnPrintReport.Name = "btnPrintReport"
        btnPrintReport.Size = New System.Drawing.Size(95, 32)
        btnPrintReport.TabIndex = 64
        btnPrintReport.Text = "Print report"
        btnPrintReport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ToolTip1.SetToolTip(btnPrintReport, "Stampa il rapporto relativo all'asset allocation selezionata")
        btnPrintReport.UseVisualStyleBackColor = True
        BtnSaveFrontier.Image = My.Resources.Resources.save_16
        BtnSaveFrontier.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BtnSaveFrontier.Location = New System.Drawing.Point(2, 87)
        BtnSaveFrontier.Name = "BtnSaveFrontier"
        BtnSaveFrontier.Size = New System.Drawing.Size(95, 30)
        BtnSaveFrontier.TabIndex = 2
        BtnSaveFrontier.Text = "Save frontier"
        BtnSaveFrontier.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ToolTip1.SetToolTip(BtnSaveFrontier, "Salva l'intera frontiera efficiente visualizzata per analisi successive")
        BtnSaveFrontier.UseVisualStyleBackColor = True
        BtnLoadFrontier.Image = My.Resources.Resources.Open16
        BtnLoadFrontier.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BtnLoadFrontier.Location = New System.Drawing.Point(2, 116)
        BtnLoadFrontier.Name = "BtnLoadFrontier"
        BtnLoadFrontier.Size = New System.Drawing.Size(95, 30)
        BtnLoadFrontier.TabIndex = 3
        BtnLoadFrontier.Text = "Apri frontiera"
        BtnLoadFrontier.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ToolTip1.SetToolTip(BtnLoadFrontier, "Carica una frontiera salvata in precedenza")
        BtnLoadFrontier.UseVisualStyleBackColor = True
        BtnXls.Image = My.Resources.Resources.xls24bis
        BtnXls.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BtnXls.Location = New System.Drawing.Point(2, 145)
        BtnXls.Name = "BtnXls"
        BtnXls.Size = New System.Drawing.Size(95, 30)
        BtnXls.TabIndex = 4
        BtnXls.Text = "Export to xls"
        BtnXls.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ToolTip1.SetToolTip(BtnXls, "Apre i risultati dell'ottimizzazione in un foglio Excel." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Occorre avere Excel installato nel computer locale.")
        BtnXls.UseVisualStyleBackColor = True
        RemoveFromAvg.Image = My.Resources.Resources.remove
        RemoveFromAvg.Location = New System.Drawing.Point(353, 4)
        RemoveFromAvg.Name = "RemoveFromAvg"
        RemoveFromAvg.Size = New System.Drawing.Size(73, 24)
        RemoveFromAvg.TabIndex = 284
        RemoveFromAvg.Text = "Remove"
        RemoveFromAvg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        RemoveFromAvg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(RemoveFromAvg, "Remove currently selected portfolio to the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "list of selected allocations")
        RemoveFromAvg.UseVisualStyleBackColor = True
        AddToAvg.Image = My.Resources.Resources.add
        AddToAvg.Location = New System.Drawing.Point(296, 4)
        AddToAvg.Name = "AddToAvg"
        AddToAvg.Size = New System.Drawing.Size(57, 24)
        AddToAvg.TabIndex = 283
        AddToAvg.Text = "Add"
        AddToAvg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        AddToAvg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(AddToAvg, "Add currently selected portfolio to the list of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selected allocations")
        AddToAvg.UseVisualStyleBackColor = True
        ComboPrevisioni.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        ComboPrevisioni.FormattingEnabled = True
        ComboPrevisioni.Items.AddRange(New Object() {"Quantalys", "Quantalys + consensus", "Long Term", "Long Term + consensus", "Trend following (nonsolofondi.it)"})
        ComboPrevisioni.Location = New System.Drawing.Point(102, 438)
        ComboPrevisioni.Name = "ComboPrevisioni"
        ComboPrevisioni.Size = New System.Drawing.Size(151, 21)
        ComboPrevisioni.TabIndex = 220
        ComboPrevisioni.Text = "Quantalys + consensus"
        ToolTip1.SetToolTip(ComboPrevisioni, "Scegliere il set di rendimenti da impiegare per l'ottimizzazione")
        PortVAR.BackColor = System.Drawing.Color.Beige
        PortVAR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PortVAR.Location = New System.Drawing.Point(134, 29)
        PortVAR.Name = "PortVAR"
        PortVAR.Size = New System.Drawing.Size(48, 20)
        PortVAR.TabIndex = 271
        SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        SplitContainer1.Location = New System.Drawing.Point(0, 0)
        SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        SplitContainer1.Panel1.AutoScroll = True
        SplitContainer1.Panel1.AutoScrollMinSize = New System.Drawing.Size(300, 0)
        SplitContainer1.Panel1.Controls.Add(Me.Button2)
        SplitContainer1.Panel1.Controls.Add(Me.Label23)
        SplitContainer1.Panel1.Controls.Add(Me.ComboPrevisioni)
        SplitContainer1.Panel1.Controls.Add(Me.Label31)
        SplitContainer1.Panel1.Controls.Add(Me.Label29)
        SplitContainer1.Panel1.Controls.Add(Me.btnBG)
        SplitContainer1.Panel1.Controls.Add(Me.lblStatus)
        SplitContainer1.Panel1.Controls.Add(Me.GridAllocations)
        SplitContainer1.Panel1.Controls.Add(Me.LblTtlSim)
        SplitContainer1.Panel1.Controls.Add(Me.AutoStep)
        SplitContainer1.Panel1.Controls.Add(Me.DataGridAuto)
        SplitContainer1.Panel1.Controls.Add(Me.DataGridRisk)
        SplitContainer1.Panel1.Controls.Add(Me.TxtSimulazioni)
        SplitContainer1.Panel1.Controls.Add(Me.TxtNumOfMkts)
        SplitContainer1.Panel1.Controls.Add(Me.Label15)
        SplitContainer1.Panel1.Controls.Add(Me.DataGridMarkets)
        SplitContainer1.Panel1.Controls.Add(Me.TxtStepSize)
        SplitContainer1.Panel1.Controls.Add(Me.Label37)
        SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        SplitContainer1.Panel1.Controls.Add(Me.GroupBox3)
        '
        'SplitContainer1.Panel2
        '
        SplitContainer1.Panel2.AutoScroll = True
        SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        SplitContainer1.Panel2.Controls.Add(Me.TabControl4)
        SplitContainer1.Panel2.Controls.Add(Me.TabControl3)
        SplitContainer1.Size = New System.Drawing.Size(987, 562)
        SplitContainer1.SplitterDistance = 442
        SplitContainer1.TabIndex = 60
        ' 
        ' Button2
        ' 
        Button2.Image = My.Resources.Resources.Users
        Button2.Location = New System.Drawing.Point(311, 434)
        Button2.Name = "Button2"
        Button2.Size = New System.Drawing.Size(96, 39)
        Button2.TabIndex = 222
        Button2.Text = "Consenso analisti"
        Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Button2.UseVisualStyleBackColor = True
        Button2.Visible = False
        ' 
        ' Label23
        ' 
        Label23.AutoSize = True
        Label23.Location = New System.Drawing.Point(11, 442)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(88, 13)
        Label23.TabIndex = 221
        Label23.Text = "Rendimenti attesi"
        ' 
        ' Label31
        ' 
        Label31.AutoSize = True
        Label31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label31.Location = New System.Drawing.Point(293, 536)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(56, 13)
        Label31.TabIndex = 219
        Label31.Text = "Completati"
        ' 
        ' Label29
        ' 
        Label29.AutoSize = True
        Label29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label29.Location = New System.Drawing.Point(7, 536)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(79, 13)
        Label29.TabIndex = 218
        Label29.Text = "Tot. simulazioni"
        ' 
        ' btnBG
        ' 
        btnBG.Font = New System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnBG.ForeColor = System.Drawing.Color.DimGray
        btnBG.Image = My.Resources.Resources.play_32
        btnBG.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        btnBG.Location = New System.Drawing.Point(311, 471)
        btnBG.Name = "btnBG"
        btnBG.Size = New System.Drawing.Size(96, 41)
        btnBG.TabIndex = 217
        btnBG.Text = "START"
        btnBG.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        btnBG.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        btnBG.UseVisualStyleBackColor = True
        ' 
        ' lblStatus
        ' 
        lblStatus.AutoSize = True
        lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblStatus.Location = New System.Drawing.Point(312, 520)
        lblStatus.Name = "lblStatus"
        lblStatus.Size = New System.Drawing.Size(37, 13)
        lblStatus.TabIndex = 216
        lblStatus.Text = "Status"
        ' 
        ' GridAllocations
        ' 
        GridAllocations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GridAllocations.Location = New System.Drawing.Point(6, 760)
        GridAllocations.Name = "GridAllocations"
        GridAllocations.RowHeadersWidth = 82
        GridAllocations.Size = New System.Drawing.Size(401, 200)
        GridAllocations.TabIndex = 1
        GridAllocations.Visible = False
        ' 
        ' LblTtlSim
        ' 
        LblTtlSim.AutoSize = True
        LblTtlSim.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        LblTtlSim.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        LblTtlSim.Location = New System.Drawing.Point(96, 536)
        LblTtlSim.Name = "LblTtlSim"
        LblTtlSim.Size = New System.Drawing.Size(13, 13)
        LblTtlSim.TabIndex = 215
        LblTtlSim.Text = "0"
        ' 
        ' AutoStep
        ' 
        AutoStep.AutoSize = True
        AutoStep.Checked = True
        AutoStep.CheckState = System.Windows.Forms.CheckState.Checked
        AutoStep.Location = New System.Drawing.Point(159, 536)
        AutoStep.Name = "AutoStep"
        AutoStep.Size = New System.Drawing.Size(48, 17)
        AutoStep.TabIndex = 213
        AutoStep.Text = "Auto"
        AutoStep.UseVisualStyleBackColor = True
        ' 
        ' DataGridAuto
        ' 
        DataGridAuto.AllowUserToAddRows = False
        DataGridAuto.AllowUserToDeleteRows = False
        DataGridAuto.AllowUserToResizeRows = False
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        DataGridAuto.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        DataGridAuto.ColumnHeadersHeight = 21
        DataGridAuto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridAuto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn3, DataGridViewTextBoxColumn5, DataGridViewTextBoxColumn6, DataGridViewTextBoxColumn7, Domestic, FX})
        DataGridAuto.Dock = System.Windows.Forms.DockStyle.Bottom
        DataGridAuto.GridColor = System.Drawing.Color.Gainsboro
        DataGridAuto.Location = New System.Drawing.Point(0, 960)
        DataGridAuto.MultiSelect = False
        DataGridAuto.Name = "DataGridAuto"
        DataGridAuto.RowHeadersWidth = 25
        DataGridAuto.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridAuto.Size = New System.Drawing.Size(423, 235)
        DataGridAuto.TabIndex = 212
        DataGridAuto.Visible = False
        ' 
        ' DataGridViewTextBoxColumn3
        ' 
        DataGridViewTextBoxColumn3.HeaderText = "Asset class"
        DataGridViewTextBoxColumn3.MinimumWidth = 10
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.Width = 102
        ' 
        ' DataGridViewTextBoxColumn5
        ' 
        DataGridViewTextBoxColumn5.HeaderText = "Duration"
        DataGridViewTextBoxColumn5.MinimumWidth = 10
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.ReadOnly = True
        DataGridViewTextBoxColumn5.Width = 70
        ' 
        ' DataGridViewTextBoxColumn6
        ' 
        DataGridViewTextBoxColumn6.HeaderText = "Rating"
        DataGridViewTextBoxColumn6.MinimumWidth = 10
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.ReadOnly = True
        DataGridViewTextBoxColumn6.Width = 70
        ' 
        ' DataGridViewTextBoxColumn7
        ' 
        DataGridViewTextBoxColumn7.HeaderText = "Mkt Type"
        DataGridViewTextBoxColumn7.MinimumWidth = 10
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.ReadOnly = True
        DataGridViewTextBoxColumn7.Width = 70
        ' 
        ' Domestic
        ' 
        Domestic.HeaderText = "Client crncy"
        Domestic.MinimumWidth = 10
        Domestic.Name = "Domestic"
        Domestic.Width = 90
        ' 
        ' FX
        ' 
        FX.HeaderText = "Fx"
        FX.MinimumWidth = 10
        FX.Name = "FX"
        FX.Width = 90
        ' 
        ' DataGridRisk
        ' 
        DataGridRisk.AllowUserToAddRows = False
        DataGridRisk.AllowUserToDeleteRows = False
        DataGridRisk.AllowUserToResizeRows = False
        DataGridRisk.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        DataGridRisk.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        DataGridRisk.ColumnHeadersHeight = 21
        DataGridRisk.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridRisk.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {MarketCode, Description, AssetClass, Crncy, Risk, Dur, Rtg, MktType})
        DataGridRisk.Dock = System.Windows.Forms.DockStyle.Bottom
        DataGridRisk.GridColor = System.Drawing.Color.Gainsboro
        DataGridRisk.Location = New System.Drawing.Point(0, 1195)
        DataGridRisk.MultiSelect = False
        DataGridRisk.Name = "DataGridRisk"
        DataGridRisk.RowHeadersWidth = 25
        DataGridRisk.Size = New System.Drawing.Size(423, 172)
        DataGridRisk.TabIndex = 211
        DataGridRisk.Visible = False
        ' 
        ' MarketCode
        ' 
        MarketCode.HeaderText = "Code"
        MarketCode.MinimumWidth = 10
        MarketCode.Name = "MarketCode"
        MarketCode.ReadOnly = True
        MarketCode.Width = 50
        ' 
        ' Description
        ' 
        Description.HeaderText = "Market description"
        Description.MinimumWidth = 10
        Description.Name = "Description"
        Description.ReadOnly = True
        Description.Width = 190
        ' 
        ' AssetClass
        ' 
        AssetClass.HeaderText = "Asset class"
        AssetClass.MinimumWidth = 10
        AssetClass.Name = "AssetClass"
        AssetClass.ReadOnly = True
        AssetClass.Width = 102
        ' 
        ' Crncy
        ' 
        Crncy.HeaderText = "Crncy"
        Crncy.MinimumWidth = 10
        Crncy.Name = "Crncy"
        Crncy.ReadOnly = True
        Crncy.Width = 50
        ' 
        ' Risk
        ' 
        Risk.HeaderText = "Market risk"
        Risk.MinimumWidth = 10
        Risk.Name = "Risk"
        Risk.Width = 70
        ' 
        ' Dur
        ' 
        Dur.HeaderText = "Duration"
        Dur.MinimumWidth = 10
        Dur.Name = "Dur"
        Dur.ReadOnly = True
        Dur.Width = 70
        ' 
        ' Rtg
        ' 
        Rtg.HeaderText = "Rating"
        Rtg.MinimumWidth = 10
        Rtg.Name = "Rtg"
        Rtg.ReadOnly = True
        Rtg.Width = 70
        ' 
        ' MktType
        ' 
        MktType.HeaderText = "Market Type"
        MktType.MinimumWidth = 10
        MktType.Name = "MktType"
        MktType.ReadOnly = True
        MktType.Width = 70
        ' 
        ' TxtSimulazioni
        ' 
        TxtSimulazioni.AutoSize = True
        TxtSimulazioni.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        TxtSimulazioni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        TxtSimulazioni.Location = New System.Drawing.Point(355, 536)
        TxtSimulazioni.Name = "TxtSimulazioni"
        TxtSimulazioni.Size = New System.Drawing.Size(13, 13)
        TxtSimulazioni.TabIndex = 210
        TxtSimulazioni.Text = "0"
        ' 
        ' TxtNumOfMkts
        ' 
        TxtNumOfMkts.AutoSize = True
        TxtNumOfMkts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        TxtNumOfMkts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        TxtNumOfMkts.Location = New System.Drawing.Point(96, 520)
        TxtNumOfMkts.Name = "TxtNumOfMkts"
        TxtNumOfMkts.Size = New System.Drawing.Size(13, 13)
        TxtNumOfMkts.TabIndex = 209
        TxtNumOfMkts.Text = "0"
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label15.Location = New System.Drawing.Point(7, 520)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(82, 13)
        Label15.TabIndex = 208
        Label15.Text = "N. mercati scelti"
        ' 
        ' DataGridMarkets
        ' 
        DataGridMarkets.AllowUserToAddRows = False
        DataGridMarkets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridMarkets.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Column1, Column2, Column3, Column4, Column5, Column6, Column7, Column10, Column8, Column9})
        DataGridMarkets.Location = New System.Drawing.Point(6, 582)
        DataGridMarkets.Name = "DataGridMarkets"
        DataGridMarkets.RowHeadersVisible = False
        DataGridMarkets.RowHeadersWidth = 82
        DataGridMarkets.Size = New System.Drawing.Size(291, 172)
        DataGridMarkets.TabIndex = 57
        DataGridMarkets.Visible = False
    End Sub

End Class
