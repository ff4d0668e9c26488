''' <summary>
''' Declares a class that has no members, fields or behaviour of its own.
''' </summary>
Public Class frmCreateIR_Wizard

End Class
