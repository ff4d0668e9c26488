Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic

Partial Public Class frmComboSet_Wizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Write-only: the caller passes the value in, but nothing can read it back through this
    ''' property. The value is stored as given, with no check, so Nothing or an empty string is kept
    ''' unchanged.
    ''' </summary>
    Friend WriteOnly Property TaskID As String
        Set(value As String)
            _TaskID = value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as TaskID: stored without any check and readable only through the backing field.
    ''' </summary>
    Friend WriteOnly Property GroupID As String
        Set(value As String)
            _GroupID = value
        End Set
    End Property
End Class
