Partial Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Portfolio_analyser))
        Dim ChartArea13 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend13 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series13 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea21 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend21 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series21 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea22 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend22 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series22 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea23 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend23 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series23 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea24 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend24 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series24 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        '
        'BtnAddFnd
        '
        Me.BtnAddFnd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnAddFnd.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblPtfActual)
        Me.TabPage2.Controls.Add(Me.Label73)
        Me.TabPage2.Controls.Add(Me.Label64)
        Me.TabPage2.Controls.Add(Me.VarChart)
        Me.TabPage2.Controls.Add(Me.lblPtfVol)
        Me.TabPage2.Controls.Add(Me.lblPtfRet)
        Me.TabPage2.Controls.Add(Me.lblPtfVal)
        Me.TabPage2.Controls.Add(Me.Label69)
        Me.TabPage2.Controls.Add(Me.Label68)
        Me.TabPage2.Controls.Add(Me.Label67)
        Me.TabPage2.Controls.Add(Me.Label63)
        Me.TabPage2.Controls.Add(Me.Label62)
        Me.TabPage2.Controls.Add(Me.Label60)
        Me.TabPage2.Controls.Add(Me.Label59)
        Me.TabPage2.Controls.Add(Me.GeoChart)
        Me.TabPage2.Controls.Add(Me.CrncyChart)
        Me.TabPage2.Controls.Add(Me.ClassChart)
        Me.TabPage2.Controls.Add(Me.GridAA)
        Me.TabPage2.Controls.Add(Me.BtnRefresh)
        Me.TabPage2.Controls.Add(Me.PictureBox3)
        Me.TabPage2.ImageIndex = 8
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage2.Size = New System.Drawing.Size(794, 583)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Analizza"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblPtfActual
        '
        Me.lblPtfActual.AutoSize = True
        Me.lblPtfActual.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPtfActual.Location = New System.Drawing.Point(621, 55)
        Me.lblPtfActual.Name = "lblPtfActual"
        Me.lblPtfActual.Size = New System.Drawing.Size(103, 13)
        Me.lblPtfActual.TabIndex = 38
        Me.lblPtfActual.Text = "Total portfolio value:"
        Me.ToolTip1.SetToolTip(Me.lblPtfActual, "Actual portfolio value expressed in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "portfolio's reference currency")
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(492, 55)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(70, 13)
        Me.Label73.TabIndex = 37
        Me.Label73.Text = "Controvalore:"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.DimGray
        Me.Label64.Location = New System.Drawing.Point(487, 135)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(129, 13)
        Me.Label64.TabIndex = 36
        Me.Label64.Text = "Analisi del VAR (95%)"
        '
        'VarChart
        '
        ChartArea13.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea13.AxisY.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea13.AxisY.LabelStyle.Enabled = False
        ChartArea13.Name = "ChartArea1"
        Me.VarChart.ChartAreas.Add(ChartArea13)
        Legend13.Name = "Legend1"
        Me.VarChart.Legends.Add(Legend13)
        Me.VarChart.Location = New System.Drawing.Point(482, 150)
        Me.VarChart.Name = "VarChart"
        Series13.ChartArea = "ChartArea1"
        Series13.Legend = "Legend1"
        Series13.Name = "Series1"
        Me.VarChart.Series.Add(Series13)
        Me.VarChart.Size = New System.Drawing.Size(283, 195)
        Me.VarChart.TabIndex = 35
        Me.VarChart.Text = "Chart1"
        '
        'lblPtfVol
        '
        Me.lblPtfVol.AutoSize = True
        Me.lblPtfVol.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPtfVol.Location = New System.Drawing.Point(596, 109)
        Me.lblPtfVol.Name = "lblPtfVol"
        Me.lblPtfVol.Size = New System.Drawing.Size(95, 13)
        Me.lblPtfVol.TabIndex = 34
        Me.lblPtfVol.Text = "Expected volatility:"
        '
        'lblPtfRet
        '
        Me.lblPtfRet.AutoSize = True
        Me.lblPtfRet.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPtfRet.Location = New System.Drawing.Point(596, 91)
        Me.lblPtfRet.Name = "lblPtfRet"
        Me.lblPtfRet.Size = New System.Drawing.Size(105, 13)
        Me.lblPtfRet.TabIndex = 33
        Me.lblPtfRet.Text = "Expected return (1y):"
        '
        'lblPtfVal
        '
        Me.lblPtfVal.AutoSize = True
        Me.lblPtfVal.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPtfVal.Location = New System.Drawing.Point(621, 73)
        Me.lblPtfVal.Name = "lblPtfVal"
        Me.lblPtfVal.Size = New System.Drawing.Size(103, 13)
        Me.lblPtfVal.TabIndex = 32
        Me.lblPtfVal.Text = "Total portfolio value:"
        Me.ToolTip1.SetToolTip(Me.lblPtfVal, "Exposure to global financial markets adjusted by beta of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "actual port" &
        "folio holdings against relevant benchmark markets")
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.DimGray
        Me.Label69.Location = New System.Drawing.Point(546, 351)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(173, 13)
        Me.Label69.TabIndex = 31
        Me.Label69.Text = "ESPOSIZIONE GEOGRAFICA"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.DimGray
        Me.Label68.Location = New System.Drawing.Point(295, 351)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(182, 13)
        Me.Label68.TabIndex = 30
        Me.Label68.Text = "COMPOSIZIONE PER VALUTE"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.DimGray
        Me.Label67.Location = New System.Drawing.Point(22, 351)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(217, 13)
        Me.Label67.TabIndex = 29
        Me.Label67.Text = "COMPOSIZIONE PER ASSET CLASS"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(492, 109)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(81, 13)
        Me.Label63.TabIndex = 25
        Me.Label63.Text = "Volatilità attesa:"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(492, 91)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(96, 13)
        Me.Label62.TabIndex = 24
        Me.Label62.Text = "Ritorno atteso (1y):"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.DimGray
        Me.Label60.Location = New System.Drawing.Point(487, 35)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(196, 13)
        Me.Label60.TabIndex = 23
        Me.Label60.Text = "STATISTICHE DI PORTAFOGLIO"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(492, 73)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(121, 13)
        Me.Label59.TabIndex = 22
        Me.Label59.Text = "Esposiz. in base al beta:"
        '
        'GeoChart
        '
        Me.GeoChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.GeoChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea21.Name = "ChartArea1"
        Me.GeoChart.ChartAreas.Add(ChartArea21)
        Legend21.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend21.Name = "Legend1"
        Me.GeoChart.Legends.Add(Legend21)
        Me.GeoChart.Location = New System.Drawing.Point(511, 367)
        Me.GeoChart.Name = "GeoChart"
        Series21.ChartArea = "ChartArea1"
        Series21.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series21.Legend = "Legend1"
        Series21.Name = "Series1"
        Me.GeoChart.Series.Add(Series21)
        Me.GeoChart.Size = New System.Drawing.Size(252, 215)
        Me.GeoChart.TabIndex = 21
        Me.GeoChart.Text = "Chart2"
        '
        'CrncyChart
        '
        Me.CrncyChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.CrncyChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea22.Name = "ChartArea1"
        Me.CrncyChart.ChartAreas.Add(ChartArea22)
        Legend22.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend22.Name = "Legend1"
        Me.CrncyChart.Legends.Add(Legend22)
        Me.CrncyChart.Location = New System.Drawing.Point(258, 367)
        Me.CrncyChart.Name = "CrncyChart"
        Series22.ChartArea = "ChartArea1"
        Series22.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series22.Legend = "Legend1"
        Series22.Name = "Series1"
        Me.CrncyChart.Series.Add(Series22)
        Me.CrncyChart.Size = New System.Drawing.Size(252, 215)
        Me.CrncyChart.TabIndex = 20
        Me.CrncyChart.Text = "Chart1"
        '
        'ClassChart
        '
        Me.ClassChart.BorderlineColor = System.Drawing.Color.LightGray
        Me.ClassChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea23.Name = "ChartArea1"
        Me.ClassChart.ChartAreas.Add(ChartArea23)
        Legend23.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend23.Name = "Legend1"
        Me.ClassChart.Legends.Add(Legend23)
        Me.ClassChart.Location = New System.Drawing.Point(5, 367)
        Me.ClassChart.Name = "ClassChart"
        Series23.ChartArea = "ChartArea1"
        Series23.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series23.Legend = "Legend1"
        Series23.Name = "Series1"
        Me.ClassChart.Series.Add(Series23)
        Me.ClassChart.Size = New System.Drawing.Size(252, 215)
        Me.ClassChart.TabIndex = 19
        Me.ClassChart.Text = "Chart1"
        '
        'GridAA
        '
        Me.GridAA.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.GridAA.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.GridAA.Header.Height = 16
        Me.GridAA.Location = New System.Drawing.Point(5, 35)
        Me.GridAA.Name = "GridAA"
        Me.GridAA.Size = New System.Drawing.Size(475, 303)
        Me.GridAA.TabIndex = 16
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Image = My.Resources.Resources.Portfolio_analyzer_16
        Me.BtnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRefresh.Location = New System.Drawing.Point(35, 4)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(165, 25)
        Me.BtnRefresh.TabIndex = 17
        Me.BtnRefresh.Text = "ANALISI DI PORTAFOGLIO"
        Me.BtnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnRefresh, "Repeats analysis of currently loaded portfolio")
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.Number_Two_24
        Me.PictureBox3.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox3.TabIndex = 6
        Me.PictureBox3.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel4)
        Me.TabPage3.Controls.Add(Me.LblOptimization)
        Me.TabPage3.Controls.Add(Me.TabControl5)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.PictureBox4)
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.ImageIndex = 7
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(794, 583)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Ottimizza"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.Controls.Add(Me.ComboMaxMkts)
        Me.Panel4.Controls.Add(Me.Label65)
        Me.Panel4.Location = New System.Drawing.Point(174, 6)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(132, 25)
        Me.Panel4.TabIndex = 235
        '
        'ComboMaxMkts
        '
        Me.ComboMaxMkts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ComboMaxMkts.FormattingEnabled = True
        Me.ComboMaxMkts.Items.AddRange(New Object() {"5", "6", "7", "8", "9", "10", "11", "12"})
        Me.ComboMaxMkts.Location = New System.Drawing.Point(84, 2)
        Me.ComboMaxMkts.Name = "ComboMaxMkts"
        Me.ComboMaxMkts.Size = New System.Drawing.Size(43, 21)
        Me.ComboMaxMkts.TabIndex = 233
        Me.ComboMaxMkts.Text = "8"
        Me.ToolTip1.SetToolTip(Me.ComboMaxMkts, "Define how many markets the Smart Asset Picker" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can add to current optimiz" &
        "ation. Setting 12 could" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "take up to 6 minutes to perform optimization.")
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(21, 5)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(59, 13)
        Me.Label65.TabIndex = 234
        Me.Label65.Text = "N° mercati:"
        '
        'LblOptimization
        '
        Me.LblOptimization.AutoSize = True
        Me.LblOptimization.BackColor = System.Drawing.Color.Cornsilk
        Me.LblOptimization.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblOptimization.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblOptimization.Location = New System.Drawing.Point(321, 10)
        Me.LblOptimization.MinimumSize = New System.Drawing.Size(0, 17)
        Me.LblOptimization.Name = "LblOptimization"
        Me.LblOptimization.Size = New System.Drawing.Size(2, 17)
        Me.LblOptimization.TabIndex = 231
        '
        'TabControl5
        '
        Me.TabControl5.Controls.Add(Me.TabPage21)
        Me.TabControl5.Controls.Add(Me.TabPage22)
        Me.TabControl5.Controls.Add(Me.TabPage20)
        Me.TabControl5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl5.ImageList = Me.ImageList1
        Me.TabControl5.Location = New System.Drawing.Point(0, 51)
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.SelectedIndex = 0
        Me.TabControl5.Size = New System.Drawing.Size(794, 532)
        Me.TabControl5.TabIndex = 229
        '
        'TabPage21
        '
        Me.TabPage21.Controls.Add(Me.PtfCompo)
        Me.TabPage21.Controls.Add(Me.Label76)
        Me.TabPage21.Controls.Add(Me.Label74)
        Me.TabPage21.Controls.Add(Me.Label1)
        Me.TabPage21.Controls.Add(Me.lblOptRetVol)
        Me.TabPage21.Controls.Add(Me.lblRetVol)
        Me.TabPage21.Controls.Add(Me.Label75)
        Me.TabPage21.Controls.Add(Me.lblOptExpVol)
        Me.TabPage21.Controls.Add(Me.lblExpOptRet)
        Me.TabPage21.Controls.Add(Me.BtnSaveOptimalAllocation)
        Me.TabPage21.Controls.Add(Me.lblExpVol)
        Me.TabPage21.Controls.Add(Me.lblExpRet)
        Me.TabPage21.Controls.Add(Me.Label71)
        Me.TabPage21.Controls.Add(Me.Label70)
        Me.TabPage21.Controls.Add(Me.Label66)
        Me.TabPage21.Controls.Add(Me.EFChart)
        Me.TabPage21.ImageIndex = 14
        Me.TabPage21.Location = New System.Drawing.Point(4, 23)
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage21.Size = New System.Drawing.Size(786, 505)
        Me.TabPage21.TabIndex = 1
        Me.TabPage21.Text = "Grafico"
        Me.TabPage21.UseVisualStyleBackColor = True
        '
        'PtfCompo
        '
        Me.PtfCompo.Header.Height = 16
        Me.PtfCompo.Location = New System.Drawing.Point(492, 130)
        Me.PtfCompo.Name = "PtfCompo"
        Me.PtfCompo.SelCellsBackColor = System.Drawing.Color.Empty
        Me.PtfCompo.SelCellsForeColor = System.Drawing.Color.Empty
        Me.PtfCompo.Size = New System.Drawing.Size(265, 336)
        Me.PtfCompo.TabIndex = 235
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label76.Location = New System.Drawing.Point(628, 21)
        Me.Label76.MinimumSize = New System.Drawing.Size(40, 0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(40, 13)
        Me.Label76.TabIndex = 249
        Me.Label76.Text = "YES"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.Red
        Me.Label74.Location = New System.Drawing.Point(582, 21)
        Me.Label74.MinimumSize = New System.Drawing.Size(40, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(40, 13)
        Me.Label74.TabIndex = 248
        Me.Label74.Text = "NO"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(494, 21)
        Me.Label1.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 247
        Me.Label1.Text = "Sub-allocation"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOptRetVol
        '
        Me.lblOptRetVol.AutoSize = True
        Me.lblOptRetVol.BackColor = System.Drawing.Color.White
        Me.lblOptRetVol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOptRetVol.Location = New System.Drawing.Point(629, 84)
        Me.lblOptRetVol.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblOptRetVol.Name = "lblOptRetVol"
        Me.lblOptRetVol.Size = New System.Drawing.Size(40, 15)
        Me.lblOptRetVol.TabIndex = 246
        Me.lblOptRetVol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRetVol
        '
        Me.lblRetVol.AutoSize = True
        Me.lblRetVol.BackColor = System.Drawing.Color.White
        Me.lblRetVol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRetVol.Location = New System.Drawing.Point(582, 84)
        Me.lblRetVol.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblRetVol.Name = "lblRetVol"
        Me.lblRetVol.Size = New System.Drawing.Size(40, 15)
        Me.lblRetVol.TabIndex = 245
        Me.lblRetVol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(494, 84)
        Me.Label75.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(80, 13)
        Me.Label75.TabIndex = 244
        Me.Label75.Text = "Ret/Vol ratio"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOptExpVol
        '
        Me.lblOptExpVol.AutoSize = True
        Me.lblOptExpVol.BackColor = System.Drawing.Color.White
        Me.lblOptExpVol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOptExpVol.Location = New System.Drawing.Point(629, 63)
        Me.lblOptExpVol.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblOptExpVol.Name = "lblOptExpVol"
        Me.lblOptExpVol.Size = New System.Drawing.Size(40, 15)
        Me.lblOptExpVol.TabIndex = 243
        Me.lblOptExpVol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExpOptRet
        '
        Me.lblExpOptRet.AutoSize = True
        Me.lblExpOptRet.BackColor = System.Drawing.Color.White
        Me.lblExpOptRet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExpOptRet.Location = New System.Drawing.Point(629, 42)
        Me.lblExpOptRet.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblExpOptRet.Name = "lblExpOptRet"
        Me.lblExpOptRet.Size = New System.Drawing.Size(40, 15)
        Me.lblExpOptRet.TabIndex = 242
        Me.lblExpOptRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnSaveOptimalAllocation
        '
        Me.BtnSaveOptimalAllocation.Image = My.Resources.Resources.save_16
        Me.BtnSaveOptimalAllocation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveOptimalAllocation.Location = New System.Drawing.Point(491, 468)
        Me.BtnSaveOptimalAllocation.Name = "BtnSaveOptimalAllocation"
        Me.BtnSaveOptimalAllocation.Size = New System.Drawing.Size(161, 25)
        Me.BtnSaveOptimalAllocation.TabIndex = 241
        Me.BtnSaveOptimalAllocation.Text = "Salva allocazione efficiente"
        Me.BtnSaveOptimalAllocation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnSaveOptimalAllocation, "Save above listed asset allocation")
        Me.BtnSaveOptimalAllocation.UseVisualStyleBackColor = True
        '
        'lblExpVol
        '
        Me.lblExpVol.AutoSize = True
        Me.lblExpVol.BackColor = System.Drawing.Color.White
        Me.lblExpVol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExpVol.Location = New System.Drawing.Point(582, 63)
        Me.lblExpVol.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblExpVol.Name = "lblExpVol"
        Me.lblExpVol.Size = New System.Drawing.Size(40, 15)
        Me.lblExpVol.TabIndex = 240
        Me.lblExpVol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExpRet
        '
        Me.lblExpRet.AutoSize = True
        Me.lblExpRet.BackColor = System.Drawing.Color.White
        Me.lblExpRet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExpRet.Location = New System.Drawing.Point(582, 42)
        Me.lblExpRet.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblExpRet.Name = "lblExpRet"
        Me.lblExpRet.Size = New System.Drawing.Size(40, 15)
        Me.lblExpRet.TabIndex = 239
        Me.lblExpRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.Color.DimGray
        Me.Label71.Location = New System.Drawing.Point(543, 113)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(160, 13)
        Me.Label71.TabIndex = 238
        Me.Label71.Text = "PORTAFOGLIO OTTIMALE"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(494, 63)
        Me.Label70.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(80, 13)
        Me.Label70.TabIndex = 237
        Me.Label70.Text = "1y Exp volatility"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(494, 42)
        Me.Label66.MinimumSize = New System.Drawing.Size(80, 0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(80, 13)
        Me.Label66.TabIndex = 236
        Me.Label66.Text = "1y Exp return"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EFChart
        '
        Me.EFChart.BorderlineColor = System.Drawing.Color.Gray
        Me.EFChart.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea5.AxisX.LabelAutoFitMaxFontSize = 8
        ChartArea5.AxisX.Title = "1y Volatility"
        ChartArea5.AxisX2.LabelAutoFitMaxFontSize = 8
        ChartArea5.AxisY.Title = "1y Expected Return"
        ChartArea5.CursorX.IsUserEnabled = True
        ChartArea5.CursorX.IsUserSelectionEnabled = True
        ChartArea5.CursorY.IsUserEnabled = True
        ChartArea5.CursorY.IsUserSelectionEnabled = True
        ChartArea5.Name = "ChartArea1"
        Me.EFChart.ChartAreas.Add(ChartArea5)
        Me.EFChart.Dock = System.Windows.Forms.DockStyle.Left
        Legend5.Enabled = False
        Legend5.Name = "Legend1"
        Me.EFChart.Legends.Add(Legend5)
        Me.EFChart.Location = New System.Drawing.Point(3, 3)
        Me.EFChart.Name = "EFChart"
        Series5.ChartArea = "ChartArea1"
        Series5.IsVisibleInLegend = False
        Series5.LabelFormat = "0.00%"
        Series5.Legend = "Legend1"
        Series5.Name = "Series1"
        Me.EFChart.Series.Add(Series5)
        Me.EFChart.Size = New System.Drawing.Size(485, 499)
        Me.EFChart.TabIndex = 1
        Me.EFChart.Text = "Chart1"
        '
        'TabPage22
        '
        Me.TabPage22.Controls.Add(Me.iGridPtfs)
        Me.TabPage22.ImageIndex = 11
        Me.TabPage22.Location = New System.Drawing.Point(4, 23)
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.Size = New System.Drawing.Size(786, 505)
        Me.TabPage22.TabIndex = 2
        Me.TabPage22.Text = "Elenco portafogli"
        Me.TabPage22.UseVisualStyleBackColor = True
        '
        'iGridPtfs
        '
        Me.iGridPtfs.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle1
        Me.iGridPtfs.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle1
        Me.iGridPtfs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridPtfs.Header.Height = 16
        Me.iGridPtfs.Location = New System.Drawing.Point(0, 0)
        Me.iGridPtfs.Name = "iGridPtfs"
        Me.iGridPtfs.RowHeader.Appearance = EvteRio.Windows.iGridLib.iGControlPaintAppearance.Raised
        Me.iGridPtfs.RowHeader.Visible = True
        Me.iGridPtfs.Size = New System.Drawing.Size(786, 505)
        Me.iGridPtfs.TabIndex = 0
        '
        'TabPage20
        '
        Me.TabPage20.Controls.Add(Me.iGridGap)
        Me.TabPage20.Controls.Add(Me.GridRegroup)
        Me.TabPage20.ImageIndex = 15
        Me.TabPage20.Location = New System.Drawing.Point(4, 23)
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage20.Size = New System.Drawing.Size(786, 505)
        Me.TabPage20.TabIndex = 0
        Me.TabPage20.Text = "Gap analysis"
        Me.TabPage20.UseVisualStyleBackColor = True
        '
        'iGridGap
        '
        Me.iGridGap.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle3
        Me.iGridGap.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle3
        Me.iGridGap.Dock = System.Windows.Forms.DockStyle.Left
        Me.iGridGap.Header.Height = 16
        Me.iGridGap.Location = New System.Drawing.Point(3, 3)
        Me.iGridGap.Name = "iGridGap"
        Me.iGridGap.RowHeader.Visible = True
        Me.iGridGap.Size = New System.Drawing.Size(567, 499)
        Me.iGridGap.TabIndex = 25
        '
        'GridRegroup
        '
        Me.GridRegroup.Header.Height = 16
        Me.GridRegroup.Location = New System.Drawing.Point(416, 321)
        Me.GridRegroup.Name = "GridRegroup"
        Me.GridRegroup.Size = New System.Drawing.Size(348, 168)
        Me.GridRegroup.TabIndex = 24
        Me.GridRegroup.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(617, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 232
        Me.Button1.Text = "Plot"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.Number_Three_24
        Me.PictureBox4.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox4.TabIndex = 230
        Me.PictureBox4.TabStop = False
        '
        'Button2
        '
        Me.Button2.ImageIndex = 14
        Me.Button2.ImageList = Me.ImageList1
        Me.Button2.Location = New System.Drawing.Point(34, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(129, 29)
        Me.Button2.TabIndex = 228
        Me.Button2.Text = "Frontiera Avanzata"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.btnPrintReport)
        Me.TabPage5.Controls.Add(Me.Label72)
        Me.TabPage5.Controls.Add(Me.ComboRebalance)
        Me.TabPage5.Controls.Add(Me.BackTime)
        Me.TabPage5.Controls.Add(Me.lblBacktest)
        Me.TabPage5.Controls.Add(Me.TabControl6)
        Me.TabPage5.Controls.Add(Me.btnBackTest)
        Me.TabPage5.Controls.Add(Me.PictureBox5)
        Me.TabPage5.ImageIndex = 5
        Me.TabPage5.Location = New System.Drawing.Point(4, 23)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(794, 583)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Backtest"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'btnPrintReport
        '
        Me.btnPrintReport.Image = My.Resources.Resources.PDF_24
        Me.btnPrintReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintReport.Location = New System.Drawing.Point(659, 2)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(103, 35)
        Me.btnPrintReport.TabIndex = 238
        Me.btnPrintReport.Text = " Crea report"
        Me.btnPrintReport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrintReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrintReport.UseVisualStyleBackColor = True
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(192, 12)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(76, 13)
        Me.Label72.TabIndex = 237
        Me.Label72.Text = "Ribilancia ogni"
        '
        'ComboRebalance
        '
        Me.ComboRebalance.FormattingEnabled = True
        Me.ComboRebalance.Items.AddRange(New Object() {"1 month", "3 months", "6 months", "1 year", "Never"})
        Me.ComboRebalance.Location = New System.Drawing.Point(274, 8)
        Me.ComboRebalance.Name = "ComboRebalance"
        Me.ComboRebalance.Size = New System.Drawing.Size(72, 21)
        Me.ComboRebalance.TabIndex = 236
        Me.ComboRebalance.Text = "3 months"
        Me.ToolTip1.SetToolTip(Me.ComboRebalance, "Set how often this portfolio will be rebalanced to its" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "initial weights du" &
        "ring the full backtest." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Setting ""Never"" no rebalce will take place")
        '
        'BackTime
        '
        Me.BackTime.FormattingEnabled = True
        Me.BackTime.Items.AddRange(New Object() {"1Y", "3Y", "5Y", "7Y", "10Y"})
        Me.BackTime.Location = New System.Drawing.Point(123, 8)
        Me.BackTime.Name = "BackTime"
        Me.BackTime.Size = New System.Drawing.Size(48, 21)
        Me.BackTime.TabIndex = 235
        Me.BackTime.Text = "5Y"
        Me.ToolTip1.SetToolTip(Me.BackTime, "Number of past years for backtest simulation")
        '
        'lblBacktest
        '
        Me.lblBacktest.AutoSize = True
        Me.lblBacktest.BackColor = System.Drawing.Color.Cornsilk
        Me.lblBacktest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBacktest.Location = New System.Drawing.Point(352, 13)
        Me.lblBacktest.Name = "lblBacktest"
        Me.lblBacktest.Size = New System.Drawing.Size(0, 13)
        Me.lblBacktest.TabIndex = 234
        '
        'TabControl6
        '
        Me.TabControl6.Controls.Add(Me.TabPage4)
        Me.TabControl6.Controls.Add(Me.TabPage24)
        Me.TabControl6.Controls.Add(Me.TabPage23)
        Me.TabControl6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl6.ImageList = Me.ImageList1
        Me.TabControl6.Location = New System.Drawing.Point(0, 37)
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.SelectedIndex = 0
        Me.TabControl6.Size = New System.Drawing.Size(794, 546)
        Me.TabControl6.TabIndex = 233
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.BTChart)
        Me.TabPage4.ImageIndex = 17
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage4.Size = New System.Drawing.Size(786, 519)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Grafico"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'BTChart
        '
        ChartArea24.Name = "ChartArea1"
        Me.BTChart.ChartAreas.Add(ChartArea24)
        Me.BTChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend24.Name = "Legend1"
        Me.BTChart.Legends.Add(Legend24)
        Me.BTChart.Location = New System.Drawing.Point(3, 3)
        Me.BTChart.Name = "BTChart"
        Series24.ChartArea = "ChartArea1"
        Series24.Legend = "Legend1"
        Series24.Name = "Series1"
        Me.BTChart.Series.Add(Series24)
        Me.BTChart.Size = New System.Drawing.Size(780, 513)
        Me.BTChart.TabIndex = 0
        Me.BTChart.Text = "Chart1"
        '
        'TabPage24
        '
        Me.TabPage24.Controls.Add(Me.iGridBacktest)
        Me.TabPage24.ImageIndex = 18
        Me.TabPage24.Location = New System.Drawing.Point(4, 23)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Size = New System.Drawing.Size(786, 519)
        Me.TabPage24.TabIndex = 2
        Me.TabPage24.Text = "Dettagli"
        Me.TabPage24.UseVisualStyleBackColor = True
        '
        'iGridBacktest
        '
        Me.iGridBacktest.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle5
        Me.iGridBacktest.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle5
        Me.iGridBacktest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridBacktest.Header.Height = 16
        Me.iGridBacktest.Location = New System.Drawing.Point(0, 0)
        Me.iGridBacktest.Name = "iGridBacktest"
        Me.iGridBacktest.Size = New System.Drawing.Size(786, 519)
        Me.iGridBacktest.TabIndex = 0
        '
        'TabPage23
        '
        Me.TabPage23.Controls.Add(Me.iGridHP)
        Me.TabPage23.ImageIndex = 19
        Me.TabPage23.Location = New System.Drawing.Point(4, 23)
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabPage23.Size = New System.Drawing.Size(786, 519)
        Me.TabPage23.TabIndex = 1
        Me.TabPage23.Text = "Prezzi storici"
        Me.TabPage23.UseVisualStyleBackColor = True
        '
        'iGridHP
        '
        Me.iGridHP.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle4
        Me.iGridHP.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle4
        Me.iGridHP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridHP.Header.Height = 16
        Me.iGridHP.Location = New System.Drawing.Point(3, 3)
        Me.iGridHP.Name = "iGridHP"
        Me.iGridHP.Size = New System.Drawing.Size(780, 513)
        Me.iGridHP.TabIndex = 0
        '
        'btnBackTest
        '
        Me.btnBackTest.Image = My.Resources.Resources.Backtest_241
        Me.btnBackTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackTest.Location = New System.Drawing.Point(34, 2)
        Me.btnBackTest.Name = "btnBackTest"
        Me.btnBackTest.Size = New System.Drawing.Size(83, 30)
        Me.btnBackTest.TabIndex = 231
        Me.btnBackTest.Text = "Backtest"
        Me.btnBackTest.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackTest.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBackTest.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.Number_Four_24
        Me.PictureBox5.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox5.TabIndex = 232
        Me.PictureBox5.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 7000
        Me.ToolTip1.BackColor = System.Drawing.Color.LemonChiffon
        Me.ToolTip1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'OpenFilePortfolios
        '
        Me.OpenFilePortfolios.DefaultExt = "cptf"
        Me.OpenFilePortfolios.Filter = "Portfolios db file (*.cptf)|*.cptf"
        Me.OpenFilePortfolios.InitialDirectory = "c:\"
        Me.OpenFilePortfolios.Title = "Select a valid Portfolios DB file"
        '
        'SaveFilePortfolios
        '
        Me.SaveFilePortfolios.Filter = "Portfolios db file (*.cptf)|*.cptf"
        '
        'OpenFileCldb
        '
        Me.OpenFileCldb.DefaultExt = "cldb"
        Me.OpenFileCldb.FileName = "Customers.cldb"
        Me.OpenFileCldb.Filter = "Clisent database (*.cldb)|*.cldb"
        Me.OpenFileCldb.InitialDirectory = "c:\"
        Me.OpenFileCldb.Title = "Select a valid client database file"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(27, 37)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(206, 21)
        Me.ComboBox1.TabIndex = 51
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowSomePages = True
        Me.PrintDialog1.UseEXDialog = True
        '
        'BgWorker
        '
        Me.BgWorker.WorkerReportsProgress = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(180, 289)
        Me.Label44.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(88, 13)
        Me.Label44.TabIndex = 256
        Me.Label44.Text = "Rendimenti attesi"
        '
        'ComboPrevisioni
        '
        Me.ComboPrevisioni.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboPrevisioni.FormattingEnabled = True
        Me.ComboPrevisioni.Items.AddRange(New Object() {"Quantalys", "Quantalys + consensus", "Long Term", "Long Term + consensus", "Trend following (nonsolofondi.it)"})
        Me.ComboPrevisioni.Location = New System.Drawing.Point(271, 286)
        Me.ComboPrevisioni.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboPrevisioni.Name = "ComboPrevisioni"
        Me.ComboPrevisioni.Size = New System.Drawing.Size(138, 21)
        Me.ComboPrevisioni.TabIndex = 255
        Me.ComboPrevisioni.Text = "Quantalys + consensus"
        '
        'Portfolio_analyser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(802, 610)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Portfolio_analyser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Analizzatore di portafoglio"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.LoadPanel.ResumeLayout(False)
        Me.LoadPanel.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage18.ResumeLayout(False)
        CType(Me.DataGridClients, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage19.ResumeLayout(False)
        CType(Me.GridPtfNames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LoadImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.SavePanel.ResumeLayout(False)
        Me.SavePanel.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.SaveImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iGholdings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BtnGetEtpInfo.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.PanelCompanyProfile.ResumeLayout(False)
        Me.PanelCompanyProfile.PerformLayout()
        Me.FrameRicerca.ResumeLayout(False)
        Me.FrameRicerca.PerformLayout()
        Me.AV_panel_IT.ResumeLayout(False)
        Me.AV_panel_IT.PerformLayout()
        CType(Me.iGridBorsaItaliana, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AV_panel.ResumeLayout(False)
        Me.AV_panel.PerformLayout()
        CType(Me.gridResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resize1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabEquityBench.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        CType(Me.GridEqtyMkts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        CType(Me.GridAllMkts1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage16.PerformLayout()
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage17.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        CType(Me.GrigliaBenchmark, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.gridFunds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.VarChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GeoChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CrncyChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClassChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridAA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabControl5.ResumeLayout(False)
        Me.TabPage21.ResumeLayout(False)
        Me.TabPage21.PerformLayout()
        CType(Me.PtfCompo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EFChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage22.ResumeLayout(False)
        CType(Me.iGridPtfs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage20.ResumeLayout(False)
        CType(Me.iGridGap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridRegroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabControl6.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.BTChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage24.ResumeLayout(False)
        CType(Me.iGridBacktest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage23.ResumeLayout(False)
        CType(Me.iGridHP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
