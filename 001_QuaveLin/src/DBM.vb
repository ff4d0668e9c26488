''' <summary>
''' Holds three private shared fields for command text, an outcome flag and an affected count, plus
''' two Friend shared permission functions that each return a Boolean.
''' </summary>
Public Class DBM

    Private Shared cmdtext As String
    Private Shared Result As Boolean
    Private Shared RecordAffect As Integer

    Friend Shared Function Verify_Permission() As Boolean
        Dim e As Boolean
        Return e
    End Function

    Friend Shared Function Initial_Permission() As Boolean
        Dim e As Boolean
        Return e
    End Function

End Class
