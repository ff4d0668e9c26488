' Reads and maintains the CashDisc table, which pairs a credit term with a cash discount. It works
' the same way as the other Database subclasses: each method sets Sql and then calls an inherited
' Execute_ or Fill_ helper. The methods that change or count rows return the inherited
' RecordAffect value as a Short. Read errors are reported in a message box rather than thrown.
Imports System.Data.Odbc
Public Class Credit
    Inherits Database
    Private Property Sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' One CashDisc row, used by the add, edit and existence methods.
    ''' </summary>
    Public Structure CreditType
        Public CreditTerm As Short
        Public Discount As Double
    End Structure

    ''' <summary>
    ''' The term is passed through CSQ here, while the other lookups parse it as an integer.
    ''' </summary>
    Public Function GetCashDiscByCreditTerm(ByVal iCreditTerm As String) As Double
        Dim lstrDiscount As String = ""

        Try
            Sql = "SELECT Discount FROM CashDisc"
            Sql += " WHERE CreditTerm = " & CSQ(iCreditTerm)
            ' The Double result goes through a String local and is converted back to Double on
            ' return.
            lstrDiscount = Execute_Scalar_Double()

        Catch ex As Exception
            MessageBox.Show("Could not get cash discount value!" & vbNewLine & ex.Message, _
                 "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lstrDiscount
    End Function



    Public Function GetCreditAll() As DataSet
        Try
            Sql = "SELECT CreditTerm, Discount"
            Sql += " FROM CashDisc"
            Sql += " ORDER BY CreditTerm"
            Dim ds As New DataSet
            Fill_DataSet(ds, "CreditTerm")
            GetCreditAll = ds
        Catch ex As Exception
            MessageBox.Show("Could not read credit term data!" & vbNewLine & ex.Message, _
                 "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetCreditAll = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Integer.Parse lets only a number into the WHERE clause. For example, "30" gives "WHERE
    ''' CreditTerm = 30". Text that is not numeric throws, which leads to the message box and a
    ''' return value of Nothing.
    ''' </summary>
    Public Function GetCreditByCreditTerm(ByVal iCreditTerm As String) As DataSet
        Try
            Sql = "SELECT CreditTerm, Discount"
            Sql += " FROM CashDisc"
            Sql += " WHERE CreditTerm = " & Integer.Parse(iCreditTerm)
            Dim ds As New DataSet
            Fill_DataSet(ds, "CreditTerm")
            GetCreditByCreditTerm = ds
        Catch ex As Exception
            MessageBox.Show("Could not read credit term data!" & vbNewLine & ex.Message, _
                 "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetCreditByCreditTerm = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the affected-row count reported by Execute_NonQuery, which is 1 when the insert
    ''' succeeds.
    ''' </summary>
    Public Function AddCreditTerm(ByVal [record] As CreditType) As Short
        Try
            Sql = "INSERT INTO CashDisc(CreditTerm, Discount)"
            Sql += " VALUES("
            Sql += "" & [record].CreditTerm
            Sql += ", " & [record].Discount
            Sql += ")"
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to credit term!" & vbNewLine & ex.Message, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return RecordAffect
    End Function
    ''' <summary>
    ''' Only Discount changes; CreditTerm selects the row. A result of 0 means no row had that term.
    ''' </summary>
    Public Function EditCreditTerm(ByVal [record] As CreditType) As Short
        Try
            Sql = "UPDATE CashDisc SET"
            Sql += " Discount = " & [record].Discount
            Sql += " WHERE CreditTerm = " & [record].CreditTerm
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to credit term!" & vbNewLine & ex.Message, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return RecordAffect
    End Function
    ''' <summary>
    ''' Returns the number of rows holding the term, so 0 means the term does not exist yet.
    ''' </summary>
    Public Function Is_ExistCreditTerm(ByVal [record] As CreditType) As Short
        Try
            Sql = "SELECT count(*) FROM CashDisc "
            Sql += " WHERE CreditTerm = " & [record].CreditTerm
            RecordAffect = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to credit term!" & vbNewLine & ex.Message, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return RecordAffect
    End Function

    ''' <summary>
    ''' Parses the term like GetCreditByCreditTerm, so a term that is not numeric fails before any
    ''' SQL runs.
    ''' </summary>
    Public Function DeleteCreditTerm(ByVal iCreditTerm As String) As Short
        Try
            Sql = "DELETE FROM CashDisc"
            Sql += " WHERE CreditTerm = " & Integer.Parse(iCreditTerm)
            RecordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from credit term!" & vbNewLine & ex.Message, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return RecordAffect
    End Function

End Class
