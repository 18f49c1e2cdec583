Partial Class Portfolio_analyser
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents lblPtfVol As System.Windows.Forms.Label
    Friend WithEvents lblPtfRet As System.Windows.Forms.Label
    Friend WithEvents lblPtfVal As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents VarChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl5 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage21 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage20 As System.Windows.Forms.TabPage
    Friend WithEvents EFChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage22 As System.Windows.Forms.TabPage
    Friend WithEvents IGrid1DefaultCellStyle1 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle1 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents LblOptimization As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents ComboMaxMkts As System.Windows.Forms.ComboBox
    Friend WithEvents lblExpVol As System.Windows.Forms.Label
    Friend WithEvents lblExpRet As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents lblPtfActual As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents IGrid1DefaultCellStyle3 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle3 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents btnBackTest As System.Windows.Forms.Button
    Friend WithEvents TabControl6 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage23 As System.Windows.Forms.TabPage
    Friend WithEvents IGrid1DefaultCellStyle4 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle4 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents lblBacktest As System.Windows.Forms.Label
    Friend WithEvents BackTime As System.Windows.Forms.ComboBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents ComboRebalance As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage24 As System.Windows.Forms.TabPage
    Friend WithEvents IGrid1DefaultCellStyle5 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle5 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents BTChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents btnPrintReport As System.Windows.Forms.Button

    Private WithEvents GridAA As EvteRio.Windows.iGridLib.iGrid

    Private WithEvents GridRegroup As EvteRio.Windows.iGridLib.iGrid

    Private WithEvents iGridPtfs As EvteRio.Windows.iGridLib.iGrid

    Private WithEvents iGridGap As EvteRio.Windows.iGridLib.iGrid

    Private WithEvents iGridHP As EvteRio.Windows.iGridLib.iGrid

    Private WithEvents iGridBacktest As EvteRio.Windows.iGridLib.iGrid

    Friend WithEvents txtEtpName As System.Windows.Forms.TextBox
    Friend WithEvents txtEtpCur As System.Windows.Forms.TextBox
    Friend WithEvents txtIsinEtp As System.Windows.Forms.TextBox
    Friend WithEvents lblFndName As System.Windows.Forms.TextBox
    Friend WithEvents lblFndIsin As System.Windows.Forms.TextBox
    Friend WithEvents lblFndCrncy As System.Windows.Forms.TextBox
    Friend WithEvents BtnSaveOptimalAllocation As System.Windows.Forms.Button
    Friend WithEvents lblEtpAmt1 As System.Windows.Forms.Label
    Friend WithEvents lblEtpAmt2 As System.Windows.Forms.Label
    Friend WithEvents DesEtpAmt2 As System.Windows.Forms.Label
    Friend WithEvents DesEtpAmt1 As System.Windows.Forms.Label
    Friend WithEvents lblEtpFx As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents lblOptExpVol As System.Windows.Forms.Label
    Friend WithEvents lblExpOptRet As System.Windows.Forms.Label
    Friend WithEvents lblOptRetVol As System.Windows.Forms.Label
    Friend WithEvents lblRetVol As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
End Class
