' Declares the controls of a Windows Forms form as Friend WithEvents fields: text boxes, labels,
' tab controls and pages, a button, check and combo boxes, an image list, and iGrid grids with
' their style objects. Partial lets other declarations of ManageCustomers add members to this same
' class. WithEvents lets methods attach to these controls' events through Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ManageCustomers
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly, not only from this
    ''' form.
    ''' </summary>
    Friend WithEvents CCphone As TextBox
    Friend WithEvents CCemail As TextBox
    Friend WithEvents CCsurname As TextBox
    Friend WithEvents CCname As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents txtCurrentCode As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnCockpit As Button
    ''' <summary>
    ''' Each grid is a control from the iGrid library.
    ''' </summary>
    Friend WithEvents iGridPortfolios As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents chk_m2m As CheckBox
    Friend WithEvents lblLoading As Label
    Friend WithEvents TabControl3 As TabControl
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lblCrpCa As Label
    Friend WithEvents lblScoreCa As Label
    Friend WithEvents lblCrpTo As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents lblScoreTo As Label
    Friend WithEvents lblScoreCo As Label
    Friend WithEvents lblCrpCo As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents lblTtlScore As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents lblLastCrp As Label
    Friend WithEvents TabPage8 As TabPage
    ''' <summary>
    ''' An ImageList holds images that other controls can use by index or key.
    ''' </summary>
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents iGridAnswers As EvteRio.Windows.iGridLib.iGrid
    ''' <summary>
    ''' Cell, column-header and row-text style objects from the iGrid library. The sets ending in 1
    ''' and 2 are separate instances of the same three style types.
    ''' </summary>
    Friend WithEvents IGrid1DefaultCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents lblDate As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents iGridOld As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle1 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle1 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle1 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents Label34 As Label
    Friend WithEvents SrcProfile As ComboBox
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents iGridListaClienti As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle2 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle2 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle2 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents Label37 As Label
    Friend WithEvents ComboPrevisioni As ComboBox

    ''' <summary>
    ''' Dim at class level makes this field Private. As a Boolean it starts False in each new
    ''' instance of the form.
    ''' </summary>
    Dim RecordChanged As Boolean

End Class
