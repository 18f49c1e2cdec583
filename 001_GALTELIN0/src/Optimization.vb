' Designer-side partial class of a Windows Forms window, holding its designer component container
' and an OptimChild form field.
Imports Microsoft.Office
Imports Excel = Microsoft.Office.Interop.Excel
Imports iGrid = EvteRio.Windows.iGridLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Optimization
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Form-level reference to an OptimChild child form.
    ''' </summary>
    Private EFChildForm As OptimChild

End Class
