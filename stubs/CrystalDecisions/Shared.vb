' Stand-in for CrystalDecisions.Shared: own code written from the callers in 001_QuaveLin/src, not the vendor's.
' Log-on and export settings, kept as the code sets them.

Namespace CrystalDecisions.Shared

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
    End Enum

    Public Enum ExportFormatType
        NoFormat = 0
        Excel = 4
        PortableDocFormat = 5
        CharacterSeparatedValues = 10
    End Enum

    Public Class ConnectionInfo
        Public Property ServerName() As String
        Public Property DatabaseName() As String
        Public Property UserID() As String
        Public Property Password() As String
    End Class

    Public Class TableLogOnInfo
        Private ReadOnly _connectionInfo As New ConnectionInfo()

        Public ReadOnly Property ConnectionInfo() As ConnectionInfo
            Get
                Return _connectionInfo
            End Get
        End Property
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName() As String
    End Class

    Public Class ExportOptions
        Public Property DestinationOptions() As Object
        Public Property ExportDestinationType() As ExportDestinationType
        Public Property ExportFormatType() As ExportFormatType
    End Class

End Namespace
