''' <summary>
''' Declares a public class that defines no fields, methods or behaviour of its own.
''' </summary>
Public Class frmMaintainVisitPlan

End Class
