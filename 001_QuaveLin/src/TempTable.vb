''' <summary>
''' Extends Database with a ClearTemporyTable method returning a Boolean.
''' </summary>
Public Class TempTable
    Inherits Database

    Public Function ClearTemporyTable() As Boolean

    End Function
End Class
