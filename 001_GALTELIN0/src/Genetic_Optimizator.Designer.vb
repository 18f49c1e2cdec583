<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Genetic_Optimizator
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CBstepSize = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PopulationSize = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CBlimit2 = New System.Windows.Forms.ComboBox()
        Me.CBlimit1 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CBSurvival = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CBpopulations = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.iGpop = New EvteRio.Windows.iGridLib.iGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SharpeChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.VolChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.SharpeWgh = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnXlsExport = New System.Windows.Forms.Button()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboPrevisioni = New System.Windows.Forms.ComboBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.iGpop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.SharpeChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.VolChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Incremento"
        '
        'CBstepSize
        '
        Me.CBstepSize.FormattingEnabled = True
        Me.CBstepSize.Items.AddRange(New Object() {"2", "5", "10", "20", "25", "50"})
        Me.CBstepSize.Location = New System.Drawing.Point(75, 16)
        Me.CBstepSize.Name = "CBstepSize"
        Me.CBstepSize.Size = New System.Drawing.Size(53, 21)
        Me.CBstepSize.TabIndex = 1
        Me.CBstepSize.Text = "10"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(134, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "AVVIO"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PopulationSize
        '
        Me.PopulationSize.FormatString = "N0"
        Me.PopulationSize.FormattingEnabled = True
        Me.PopulationSize.Items.AddRange(New Object() {"100", "200", "500", "750", "1000"})
        Me.PopulationSize.Location = New System.Drawing.Point(91, 43)
        Me.PopulationSize.Name = "PopulationSize"
        Me.PopulationSize.Size = New System.Drawing.Size(63, 21)
        Me.PopulationSize.TabIndex = 4
        Me.PopulationSize.Text = "10000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "# individui"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(199, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Soglie per le probabilità di sopravvivenza"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Seconda soglia"
        '
        'CBlimit2
        '
        Me.CBlimit2.FormattingEnabled = True
        Me.CBlimit2.Items.AddRange(New Object() {"30%", "40%", "50%", "60%", "70%", "75%", "80%", "85%", "90%", "95%"})
        Me.CBlimit2.Location = New System.Drawing.Point(109, 133)
        Me.CBlimit2.Name = "CBlimit2"
        Me.CBlimit2.Size = New System.Drawing.Size(46, 21)
        Me.CBlimit2.TabIndex = 7
        Me.CBlimit2.Text = "50%"
        '
        'CBlimit1
        '
        Me.CBlimit1.FormattingEnabled = True
        Me.CBlimit1.Items.AddRange(New Object() {"10%", "15%", "20%", "25%", "30%", "45%", "50%", "55%", "60%", "65%", "70%"})
        Me.CBlimit1.Location = New System.Drawing.Point(109, 110)
        Me.CBlimit1.Name = "CBlimit1"
        Me.CBlimit1.Size = New System.Drawing.Size(46, 21)
        Me.CBlimit1.TabIndex = 9
        Me.CBlimit1.Text = "25%"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Prima soglia"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label6.Location = New System.Drawing.Point(161, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(194, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Sotto questa soglia gli individui muoiono"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label9.Location = New System.Drawing.Point(161, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(210, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Sopra questa soglia gli individui si replicano"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label10.Location = New System.Drawing.Point(161, 159)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(267, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Quota di soggetti tra le due soglie che sopravviveranno"
        '
        'CBSurvival
        '
        Me.CBSurvival.FormattingEnabled = True
        Me.CBSurvival.Items.AddRange(New Object() {"20%", "30%", "40%"})
        Me.CBSurvival.Location = New System.Drawing.Point(109, 156)
        Me.CBSurvival.Name = "CBSurvival"
        Me.CBSurvival.Size = New System.Drawing.Size(46, 21)
        Me.CBSurvival.TabIndex = 16
        Me.CBSurvival.Text = "30%"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 159)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "% di sopravvivenza"
        '
        'CBpopulations
        '
        Me.CBpopulations.FormattingEnabled = True
        Me.CBpopulations.Items.AddRange(New Object() {"2", "4", "6", "8", "10", "20", "30", "40", "50", "100"})
        Me.CBpopulations.Location = New System.Drawing.Point(109, 188)
        Me.CBpopulations.Name = "CBpopulations"
        Me.CBpopulations.Size = New System.Drawing.Size(46, 21)
        Me.CBpopulations.TabIndex = 19
        Me.CBpopulations.Text = "2"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(40, 191)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Fermati dopo"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(161, 191)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "generazioni"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl1.Location = New System.Drawing.Point(0, 215)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(637, 385)
        Me.TabControl1.TabIndex = 22
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.iGpop)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(629, 359)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Popolazioni"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'iGpop
        '
        Me.iGpop.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.iGpop.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.iGpop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGpop.Header.Height = 16
        Me.iGpop.Location = New System.Drawing.Point(3, 3)
        Me.iGpop.Name = "iGpop"
        Me.iGpop.RowMode = True
        Me.iGpop.RowTextVisible = True
        Me.iGpop.SelectionMode = EvteRio.Windows.iGridLib.iGSelectionMode.One
        Me.iGpop.Size = New System.Drawing.Size(623, 353)
        Me.iGpop.TabIndex = 22
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SharpeChart)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(629, 359)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Evoluzione dello Sharpe"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SharpeChart
        '
        ChartArea1.Name = "ChartArea1"
        Me.SharpeChart.ChartAreas.Add(ChartArea1)
        Me.SharpeChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Name = "Legend1"
        Me.SharpeChart.Legends.Add(Legend1)
        Me.SharpeChart.Location = New System.Drawing.Point(3, 3)
        Me.SharpeChart.Name = "SharpeChart"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.SharpeChart.Series.Add(Series1)
        Me.SharpeChart.Size = New System.Drawing.Size(623, 353)
        Me.SharpeChart.TabIndex = 0
        Me.SharpeChart.Text = "Chart1"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.VolChart)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(629, 359)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Evoluzione della volatilità"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'VolChart
        '
        ChartArea2.Name = "ChartArea1"
        Me.VolChart.ChartAreas.Add(ChartArea2)
        Me.VolChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend2.Name = "Legend1"
        Me.VolChart.Legends.Add(Legend2)
        Me.VolChart.Location = New System.Drawing.Point(0, 0)
        Me.VolChart.Name = "VolChart"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.VolChart.Series.Add(Series2)
        Me.VolChart.Size = New System.Drawing.Size(629, 359)
        Me.VolChart.TabIndex = 2
        Me.VolChart.Text = "Chart1"
        '
        'SharpeWgh
        '
        Me.SharpeWgh.FormattingEnabled = True
        Me.SharpeWgh.Items.AddRange(New Object() {"0%", "10%", "20%", "30%", "40%", "50%", "60%", "70%", "80%", "90%", "100%"})
        Me.SharpeWgh.Location = New System.Drawing.Point(325, 23)
        Me.SharpeWgh.Name = "SharpeWgh"
        Me.SharpeWgh.Size = New System.Drawing.Size(46, 21)
        Me.SharpeWgh.TabIndex = 24
        Me.SharpeWgh.Text = "50%"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(257, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 13)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Peso Sharpe"
        '
        'btnXlsExport
        '
        Me.btnXlsExport.Location = New System.Drawing.Point(158, 41)
        Me.btnXlsExport.Name = "btnXlsExport"
        Me.btnXlsExport.Size = New System.Drawing.Size(44, 23)
        Me.btnXlsExport.TabIndex = 25
        Me.btnXlsExport.Text = "xls"
        Me.btnXlsExport.UseVisualStyleBackColor = True
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(265, 63)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(31, 13)
        Me.lblStart.TabIndex = 26
        Me.lblStart.Text = "Inizio"
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(265, 78)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(27, 13)
        Me.lblEnd.TabIndex = 27
        Me.lblEnd.Text = "Fine"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(340, 191)
        Me.Label23.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 13)
        Me.Label23.TabIndex = 254
        Me.Label23.Text = "Rendimenti attesi"
        '
        'ComboPrevisioni
        '
        Me.ComboPrevisioni.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboPrevisioni.FormattingEnabled = True
        Me.ComboPrevisioni.Items.AddRange(New Object() {"Quantalys", "Quantalys + consensus", "Long Term", "Long Term + consensus", "Trend following (nonsolofondi.it)"})
        Me.ComboPrevisioni.Location = New System.Drawing.Point(430, 188)
        Me.ComboPrevisioni.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboPrevisioni.Name = "ComboPrevisioni"
        Me.ComboPrevisioni.Size = New System.Drawing.Size(170, 21)
        Me.ComboPrevisioni.TabIndex = 253
        Me.ComboPrevisioni.Text = "Quantalys + consensus"
        '
        'Genetic_Optimizator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(637, 600)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.ComboPrevisioni)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.btnXlsExport)
        Me.Controls.Add(Me.SharpeWgh)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CBpopulations)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CBSurvival)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CBlimit1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CBlimit2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PopulationSize)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CBstepSize)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Genetic_Optimizator"
        Me.Text = "Algoritmo genetico di ottimizzazione"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.iGpop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.SharpeChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.VolChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CBstepSize As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PopulationSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CBlimit2 As System.Windows.Forms.ComboBox
    Friend WithEvents CBlimit1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CBSurvival As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CBpopulations As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents IGrid1DefaultCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents iGpop As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents SharpeChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SharpeWgh As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents VolChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents btnXlsExport As System.Windows.Forms.Button
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ComboPrevisioni As System.Windows.Forms.ComboBox
End Class
