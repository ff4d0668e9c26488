''' <summary>
''' Declares a class with no members beyond what Database provides.
''' </summary>
Public Class SalesOfBranch
    Inherits Database

End Class
