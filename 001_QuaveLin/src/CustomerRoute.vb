''' <summary>
''' Reads and writes rows of the CustomerRoute table, which links a customer number to a route with
''' visit-pattern and per-weekday values. Each method first assigns the command text through sSQL
''' and then calls an inherited Execute_NonQuery or Fill_DataSet, so the text it assigns must be the
''' text that is run. Inserts and deletes build their SQL by joining strings, return recordAffect,
''' and show a message box on failure instead of throwing. The readers return a DataSet table named
''' "CustomerRoute", or for one customer a filled CustRouteType.
''' </summary>
Public Class CustomerRoute
    Inherits Database
    ''' <summary>
    ''' The inherited calls take no command text, so this field is the only way a method hands them
    ''' its SQL. Any new method must set it before calling them.
    ''' </summary>
    Private Property sSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' There is one field per CustomerRoute column. The text fields are passed through CSQ when SQL
    ''' is built, and the Short fields are added as plain numbers.
    ''' </summary>
    Public Structure CustRouteType
        Public CustNo As String
        Public RouteNo As String
        Public VisitPattern As String
        Public OftenPattern As String
        Public OftenNum As Short
        Public VisitDayOfWeek As Short
        Public VisitDaySeq As Short
        Public Sunday As Short
        Public Monday As Short
        Public Tuesday As Short
        Public Wednesday As Short
        Public Thursday As Short
        Public Friday As Short
        Public Saturday As Short
    End Structure

    ''' <summary>
    ''' The column list and the values list must stay in the same order, because values are matched
    ''' to columns by position.
    ''' </summary>
    Public Function AddCustomerRoute(ByVal record As CustRouteType) As Short
        Try
            sSQL = "INSERT INTO CustomerRoute(CustNo, RouteNo"
            sSQL &= (", VisitPattern, OftenPattern, OftenNum, VisitDayOfWeek, VisitDaySeq")
            sSQL &= (", Sunday, Monday, Tuesday, Wednesday, Thursday, Friday, Saturday)")
            sSQL &= (" VALUES(")
            sSQL &= (CSQ(record.CustNo))
            sSQL &= (", " & CSQ(record.RouteNo))
            sSQL &= (", " & CSQ(record.VisitPattern))
            sSQL &= (", " & CSQ(record.OftenPattern))
            ' Numbers are joined as their text, so an OftenNum of 2 adds ", 2" with no quotes
            ' around it.
            sSQL &= (", " & record.OftenNum)
            sSQL &= (", " & record.VisitDayOfWeek)
            sSQL &= (", " & record.VisitDaySeq)
            sSQL &= (", " & record.Sunday)
            sSQL &= (", " & record.Monday)
            sSQL &= (", " & record.Tuesday)
            sSQL &= (", " & record.Wednesday)
            sSQL &= (", " & record.Thursday)
            sSQL &= (", " & record.Friday)
            sSQL &= (", " & record.Saturday)
            sSQL &= (")")

            ' If an earlier line throws, this assignment is skipped and the function returns
            ' whatever recordAffect held from the previous call.
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to CustomerRoute!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    'Neu So Luong Record xoa >0 thi la da xoa thanh cong
    Public Function DeleteCustomerRouteByCust(ByVal iCustNo As String) As Short
        ' Removes every route row for the customer, whatever its route.
        Try
            sSQL = "DELETE FROM CustomerRoute"
            sSQL &= (" WHERE CustNo = " & CSQ(iCustNo))
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of CustomerRoute!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    Public Function DeleteCustomerRouteByRoute(ByVal iRouteNo As String) As Short
        Try
            sSQL = "Delete CustomerRoute"
            sSQL &= (" WHERE RouteNo = " & CSQ(iRouteNo))
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of CustomerRoute!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    Public Function DeleteCustomerRouteByCustByRoute(ByVal iCustNo As String, ByVal iRouteNo As String) As Short
        Try
            sSQL = "Delete CustomerRoute"
            sSQL &= (" WHERE CustNo = " & CSQ(iCustNo))
            sSQL &= (" AND RouteNo = " & CSQ(iRouteNo))
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of CustomerRoute!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Because of the inner join, a customer row whose RouteNo has no match in Route is left out.
    ''' On error the result is Nothing, so callers must test for it before reading the table.
    ''' </summary>
    Public Function GetCustomerRouteByCust(ByVal iCustNo As String) As DataSet
        Try
            sSQL = "SELECT c.CustNo, c.RouteNo, r.RouteDesc, c.VisitPattern, c.OftenPattern, c.OftenNum, c.VisitDayOfWeek, c.VisitDaySeq, c.Sunday, c.Monday, c.Tuesday, c.Wednesday, c.Thursday, c.Friday, c.Saturday "
            sSQL &= "FROM CustomerRoute c INNER JOIN Route r ON c.RouteNo = r.RouteNo WHERE c.CustNo = " & CSQ(iCustNo) & " ORDER BY c.RouteNo"
            Dim ds As New DataSet
            Fill_DataSet(ds, "CustomerRoute")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read CustomerRoute data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetCustomerRouteByRoute(ByVal iRouteNo As String) As DataSet
        Try
            ' The aliases here are the reverse of GetCustomerRouteByCust: r is CustomerRoute and c
            ' is Customer. Keep this in mind when editing either query.
            sSQL = "SELECT r.CustNo, c.CustName, r.RouteNo, r.VisitPattern, r.OftenPattern, r.OftenNum, r.VisitDayOfWeek, r.VisitDaySeq, r.Sunday, r.Monday, r.Tuesday, r.Wednesday, r.Thursday, r.Friday, r.Saturday "
            sSQL &= "FROM CustomerRoute r INNER JOIN Customer c ON r.CustNo = c.CustNo WHERE r.RouteNo = " & CSQ(iRouteNo) & " ORDER BY r.CustNo"
            Dim ds As New DataSet
            Fill_DataSet(ds, "CustomerRoute")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read CustomerRoute data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The customer's visit pattern (its first route row). With none, VisitPattern is "N".
    ''' </summary>
    Public Function Get_CustomerRoute(ByVal iCustNo As String) As CustRouteType
        ' The defaults are set before the query, so a customer with no rows, or a failed read,
        ' still comes back with CustNo set and VisitPattern "N".
        Dim r As New CustRouteType
        r.CustNo = iCustNo
        r.VisitPattern = "N"
        Try
            sSQL = "SELECT * FROM CustomerRoute WHERE CustNo = ? ORDER BY RouteNo"
            ' Stale parameters left on the shared command are cleared first, because the single
            ' "?" placeholder is matched to parameters by position.
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("?", iCustNo)
            Dim ds As New DataSet
            Fill_DataSet(ds, "CustomerRoute")
            ' Only the first row by RouteNo is used. For example, if a customer has rows for
            ' routes R02 and R01, the values come from R01.
            If ds.Tables("CustomerRoute").Rows.Count > 0 Then
                With ds.Tables("CustomerRoute").Rows(0)
                    r.RouteNo = CV.String(.Item("RouteNo")) : r.VisitPattern = CV.String(.Item("VisitPattern"))
                    r.OftenPattern = CV.String(.Item("OftenPattern")) : r.OftenNum = CV.Short(.Item("OftenNum"))
                    r.VisitDayOfWeek = CV.Short(.Item("VisitDayOfWeek")) : r.VisitDaySeq = CV.Short(.Item("VisitDaySeq"))
                    r.Sunday = CV.Short(.Item("Sunday")) : r.Monday = CV.Short(.Item("Monday")) : r.Tuesday = CV.Short(.Item("Tuesday"))
                    r.Wednesday = CV.Short(.Item("Wednesday")) : r.Thursday = CV.Short(.Item("Thursday"))
                    r.Friday = CV.Short(.Item("Friday")) : r.Saturday = CV.Short(.Item("Saturday"))
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("Could not read CustomerRoute data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Clearing the parameter here keeps it from being attached to the next command, which
            ' the other methods build with no parameters.
            ODBC_Command.Parameters.Clear()
        End Try
        ' After an error, the other fields keep their default values: Nothing for the strings and
        ' 0 for the Shorts.
        Return r
    End Function

End Class
