''' <summary>
''' Declares the class; no members, fields or event handlers are defined here.
''' </summary>
Public Class SubmitETP

End Class
