Imports System.ComponentModel
Imports EvteRio.Windows.iGridLib

Partial Public Class OptimChild
    Inherits System.Windows.Forms.Form

End Class
