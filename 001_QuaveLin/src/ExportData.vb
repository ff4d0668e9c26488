' Declares the AffectRow structure, a tally of one process's outcome: its name, a result flag, row
' counts per action and error text.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class ExportData
    Public Structure AffectRow
        Friend Result As Boolean
        Friend ProcessName As String
        Friend Total As Integer
        Friend Inserted As Integer
        Friend Updated As Integer
        Friend Deleted As Integer
        Friend Count As Integer
        Friend Verified As Integer
        Friend ERR As String
    End Structure
End Class
