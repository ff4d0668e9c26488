' Wraps reads and writes of the Outstanding table, where each row is keyed by customer number and
' invoice number and carries an invoice date, a balance, a paid total and a Completely status.
' Every method builds its SQL text into sqlStr and then calls a base-class execute or fill routine
' that takes no SQL argument, so sqlStr must be assigned before each such call. The interactive
' add, edit and delete methods show a message box on failure and call LANRERO.Save_Log after a
' successful change. The _Import variants instead stay silent, keep the error text in ERR and
' return True or False. The shared _flag field holds the result of whichever Boolean-returning
' method ran last.
Imports QuaveLin.mFunction

Public Class Outstanding : Inherits Database
    ''' <summary>
    ''' Reads and writes sSqlCmdText from the base class; setting it is how each method hands its
    ''' query to Execute_Scalar_Integer, Execute_NonQuery, Execute_Reader or Fill_DataSet.
    ''' </summary>
    Private Property sqlStr() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared by several methods below; each one resets or sets it before returning it, so its
    ''' value only describes the most recent call.
    ''' </summary>
    Private _flag As Boolean
    ''' <summary>
    ''' Written only by the _Import methods when they catch an exception; the other methods report
    ''' errors in a message box and leave it unchanged.
    ''' </summary>
    Private _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return Me._ERR
        End Get
    End Property
    ''' <summary>
    ''' One Outstanding row as passed to the add and edit methods and filled by Get_Outstanding;
    ''' IsRecord is not a column and is set only by Get_Outstanding to show whether a row was found.
    ''' </summary>
    Structure OutstandingType
        Friend IsRecord As Boolean
        Dim CustNo As String
        Dim InvNumber As String
        Dim InvDate As String
        Dim Balance As Double
        Dim PayTotal As Double
        Dim Completely As Short
    End Structure
    ''' <summary>
    ''' Counts the rows that match both the customer and the invoice number. If the query throws, i
    ''' stays at its default of 0 and the result is False, the same as when no row exists.
    ''' </summary>
    Public Function IsExistOutstanding(ByVal _custNo As String, ByVal _InvNumber As String) As Boolean
        Dim i As Integer
        Try
            sqlStr = "select count(*) from Outstanding "
            sqlStr += " where CustNo = " & CSQ(_custNo)
            sqlStr += " and InvNumber = " & CSQ(_InvNumber)
            i = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsExistOutstanding")
        End Try
        Return i <> 0
    End Function
    ''' <summary>
    ''' Inserts every field of record except IsRecord and returns the number of rows affected, which
    ''' is 1 on success. On an exception it shows an error box and returns 0. A log entry is written
    ''' only when at least one row was inserted.
    ''' </summary>
    Public Function AddOutstanding(ByVal record As OutstandingType) As Short
        Try
            sqlStr = "INSERT INTO Outstanding(CustNo, InvNumber, InvDate, Balance, PayTotal, Completely)"

            sqlStr += " VALUES("
            sqlStr += CSQ(record.CustNo)
            sqlStr += ", " & CSQ(record.InvNumber)
            sqlStr += ", " & CSQ(record.InvDate)
            sqlStr += ", " & record.Balance
            sqlStr += ", " & record.PayTotal
            ' Completely is a Short; CInt writes it as a plain integer literal, for example 1 or
            ' 0.
            sqlStr += ", " & CInt(record.Completely)
            sqlStr += ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' The 1 is in the fifth argument here, in the sixth for edits and in the seventh
                ' for deletes; the argument position is what sets these log calls apart.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlStr, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not add new record to outstanding!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Runs the same INSERT as AddOutstanding but shows no dialog and writes no log entry. It
    ''' returns True only when a row was inserted. On an exception the message is kept in ERR and
    ''' the result is False.
    ''' </summary>
    Public Function AddOutstanding_Import(ByVal record As OutstandingType) As Boolean
        Try
            sqlStr = "INSERT INTO Outstanding(CustNo, InvNumber, InvDate, Balance, PayTotal, Completely)"

            sqlStr += " VALUES("
            sqlStr += CSQ(record.CustNo)
            sqlStr += ", " & CSQ(record.InvNumber)
            sqlStr += ", " & CSQ(record.InvDate)
            sqlStr += ", " & record.Balance
            sqlStr += ", " & record.PayTotal
            sqlStr += ", " & CInt(record.Completely)
            sqlStr += ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                _flag = True
            Else
                _flag = False
            End If
        Catch ex As Exception
            Me._ERR = ex.Message
            _flag = False
        End Try
        Return _flag
    End Function
    ''' <summary>
    ''' Updates the date, balance, paid total and status of the row matching record.CustNo and
    ''' record.InvNumber; those two fields pick the row and are never changed here. If no row
    ''' matches, the result is 0 and nothing is logged.
    ''' </summary>
    Public Function EditOutstanding(ByVal record As OutstandingType) As Short
        Try
            sqlStr = "UPDATE Outstanding SET"
            sqlStr += " InvDate = " & CSQ(record.InvDate)
            sqlStr += ", Balance = " & record.Balance
            sqlStr += ", PayTotal = " & record.PayTotal
            sqlStr += ", Completely = " & CInt(record.Completely)
            sqlStr += " WHERE CustNo = " & CSQ(record.CustNo)
            sqlStr += " AND InvNumber = " & CSQ(record.InvNumber)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlStr, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not edit record to outstanding!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Runs the same UPDATE as EditOutstanding without a dialog or log entry. It returns False both
    ''' when no row matched and when an exception occurred; only the exception case writes ERR.
    ''' </summary>
    Public Function EditOutstanding_Import(ByVal record As OutstandingType) As Boolean
        Try
            sqlStr = "UPDATE Outstanding SET"
            sqlStr += " InvDate = " & CSQ(record.InvDate)
            sqlStr += ", Balance = " & record.Balance
            sqlStr += ", PayTotal = " & record.PayTotal
            sqlStr += ", Completely = " & CInt(record.Completely)
            sqlStr += " WHERE CustNo = " & CSQ(record.CustNo)
            sqlStr += " AND InvNumber = " & CSQ(record.InvNumber)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                _flag = True
            Else
                _flag = False
            End If
        Catch ex As Exception
            Me._ERR = ex.Message
            _flag = False
        End Try
        Return _flag
    End Function
    ''' <summary>
    ''' Removes every invoice row of the customer and returns the count deleted. Unlike the
    ''' single-invoice delete, it writes no log entry.
    ''' </summary>
    Public Function DeleteOutstandingByCust(ByVal iCustNo As String) As Short
        Try
            sqlStr = "DELETE FROM Outstanding"
            sqlStr += " WHERE CustNo = " & CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not delete record from outstanding!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Deletes at most the rows matching both keys. A log entry is written only if something was
    ''' removed.
    ''' </summary>
    Public Function DeleteOutstandingByCustByInv(ByVal iCustNo As String, ByVal iInvNo As String) As Short
        Try
            sqlStr = "DELETE FROM Outstanding"
            sqlStr += " WHERE CustNo = " & CSQ(iCustNo)
            sqlStr += " AND InvNumber = " & CSQ(iInvNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sqlStr, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not delete record from outstanding!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Moves one invoice from iOldCustNo to iNewCustNo by rewriting the key column. The row must
    ''' still be under the old customer number, or nothing changes and the result is 0. No log entry
    ''' is written.
    ''' </summary>
    Public Function EditCustNoOfOutstanding(ByVal iInvNo As String, ByVal iOldCustNo As String,
                                            ByVal iNewCustNo As String) As Short
        Try
            sqlStr = "UPDATE Outstanding SET "
            sqlStr += " CustNo = " & CSQ(iNewCustNo)
            sqlStr += " WHERE CustNo = " & CSQ(iOldCustNo)
            sqlStr += " AND InvNumber = " & CSQ(iInvNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not edit record to Outstanding!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Returns a new DataSet with one table named "Outstanding" holding all six stored columns for
    ''' the customer. On an exception it returns Nothing, so callers must test for Nothing before
    ''' using the table.
    ''' </summary>
    Public Function GetOutstandingByCust(ByVal iCustNo As String) As DataSet
        Try
            sqlStr = "SELECT CustNo, InvNumber, InvDate, Balance, PayTotal, Completely"
            sqlStr += " FROM Outstanding"
            sqlStr += " WHERE CustNo = " & CSQ(iCustNo)
            Dim mData As New DataSet
            Fill_DataSet(mData, "Outstanding")
            Return mData
        Catch ex As Exception
            MessageBox.Show("Could not read outstanding data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Function GetOutstandingByCustByInv(ByVal iCustNo As String, ByVal iInvNo As String) As DataSet
        Try
            sqlStr = "SELECT CustNo, InvNumber, InvDate, Balance, PayTotal, Completely"
            sqlStr += " FROM Outstanding"
            sqlStr += " WHERE CustNo = " & CSQ(iCustNo)
            sqlStr += " AND InvNumber = " & CSQ(iInvNo)
            Dim mData As New DataSet
            Fill_DataSet(mData, "Outstanding")
            Return mData
        Catch ex As Exception
            MessageBox.Show("Could not read outstanding data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The join adds the customer name. The IN subquery keeps only customers whose RouteNo equals
    ''' iRouteNo.
    ''' </summary>
    Public Function GetOutstandingByRoute(ByVal iRouteNo As String) As DataSet
        Try
            sqlStr = "SELECT o.CustNo, c.CustName, o.InvNumber, o.InvDate, o.Balance, o.PayTotal, o.Completely"
            sqlStr += " FROM Outstanding o"
            sqlStr += " INNER JOIN Customer c ON o.CustNo = c.CustNo"
            sqlStr += " WHERE o.CustNo IN (SELECT c.CustNo FROM Customer c WHERE RouteNo = " & CSQ(iRouteNo) & ")"
            Dim mData As New DataSet
            Fill_DataSet(mData, "Outstanding")
            Return mData
        Catch ex As Exception
            MessageBox.Show("Could not read outstanding data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Limits rows to customers in the given group whose InvDate lies between the two bounds, both
    ''' included. The bounds are compared as quoted strings against InvDate, so they must be in the
    ''' same form as the stored dates. Rows come back ordered by invoice number.
    ''' </summary>
    Public Function GetOutstandingByTripGroupByDate(ByVal iGroupCode As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            sqlStr = "SELECT o.CustNo, c.CustName, c.OneTime, o.InvNumber, o.InvDate, o.Balance, o.PayTotal, o.Completely " &
                     "FROM Outstanding o " &
                     "INNER JOIN Customer c ON o.CustNo = c.CustNo " &
                     "WHERE o.CustNo IN (SELECT c.CustNo FROM Customer c WHERE GroupCode = " & CSQ(iGroupCode) & ") " &
                     "AND o.InvDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & " " &
                     "ORDER BY InvNumber"
            Dim mData As New DataSet
            Fill_DataSet(mData, "Outstanding")
            Return mData
        Catch ex As Exception
            MessageBox.Show("Could not read outstanding data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same as the method above, with one extra condition on Completely. For example, iStatus = 0
    ''' adds "AND o.Completely = 0".
    ''' </summary>
    Public Function GetOutstandingByTripGroupByDateByStatus(ByVal iGroupCode As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iStatus As Short) As DataSet
        Try
            sqlStr = "SELECT o.CustNo, c.CustName, c.OneTime, o.InvNumber, o.InvDate, o.Balance, o.PayTotal, o.Completely " &
                     "FROM Outstanding o " &
                     "INNER JOIN Customer c ON o.CustNo = c.CustNo " &
                     "WHERE o.CustNo IN (SELECT c.CustNo FROM Customer c WHERE GroupCode = " & CSQ(iGroupCode) & ") " &
                     "AND o.InvDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & " " &
                     "AND o.Completely = " & CInt(iStatus) & " " &
                     "ORDER BY InvNumber"
            Dim mData As New DataSet
            Fill_DataSet(mData, "Outstanding")
            Return mData
        Catch ex As Exception
            MessageBox.Show("Could not read outstanding data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Picks customers through CustomerRoute, using the RouteNo that RouteInfo lists for the
    ''' salesman. It filters on when the row was last modified, not on the invoice date.
    ''' </summary>
    Public Function GetOutstandingBySalesByTime(ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            sqlStr = "SELECT o.CustNo, c.CustName, c.OneTime, o.InvNumber, o.InvDate, o.Balance, o.PayTotal, o.Completely"
            sqlStr += " FROM Outstanding o"
            sqlStr += " INNER JOIN Customer c ON o.CustNo = c.CustNo"
            sqlStr += " WHERE o.CustNo IN (SELECT CustNo FROM CustomerRoute " &
                                        "WHERE RouteNo = (SELECT RouteNo FROM RouteInfo " &
                                                        "WHERE SalesNo = " & CSQ(iSalesNo) & "))"
            ' left(..., 10) keeps only the first ten characters of last_modified, so the bounds
            ' must be ten-character date text in the same layout for the string BETWEEN to compare
            ' correctly.
            sqlStr += " AND left(o.last_modified, 10) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            sqlStr += " ORDER BY o.InvNumber"
            Dim mData As New DataSet
            Fill_DataSet(mData, "Outstanding")
            Return mData
        Catch ex As Exception
            MessageBox.Show("Could not read payment data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same last-modified date window as GetOutstandingBySalesByTime, with no salesman filter.
    ''' </summary>
    Public Function GetOutstandingByTime(ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            sqlStr = "SELECT o.CustNo, c.CustName, c.OneTime, o.InvNumber, o.InvDate, o.Balance, o.PayTotal, o.Completely"
            sqlStr += " FROM Outstanding o"
            sqlStr += " INNER JOIN Customer c ON o.CustNo = c.CustNo"
            sqlStr += " WHERE left(o.last_modified, 10) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            sqlStr += " ORDER BY o.InvNumber"
            Dim mData As New DataSet
            Fill_DataSet(mData, "Outstanding")
            Return mData
        Catch ex As Exception
            MessageBox.Show("Could not read payment data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


#Region "Write ..."
    ''' <summary>
    ''' Fills the caller's DataSet with a table named "Lookup_Outstanding" listing the customer's
    ''' rows that are not completed and match the temporary flag, with balance replaced by what is
    ''' still owed. For example, balance 100 and paytotal 40 give 60. It returns True when the fill
    ''' ran without an exception.
    ''' </summary>
    Friend Function Lookup_Outstanding(ByRef dsData As DataSet, ByVal xCustNo As String, ByVal xIsTemporary As Boolean) As Boolean
        _flag = False
        Try
            sqlStr = " select invnumber,invdate,(balance-paytotal) as balance, billingno " & vbNewLine &
                    "from outstanding " & vbNewLine &
                    "where completely = false " & vbNewLine &
                    "and custno = " & CSQ(xCustNo) & " and istemporary = " & xIsTemporary.ToString & " " & vbNewLine &
                    "order by invdate,invnumber "
            Fill_DataSet(dsData, "Lookup_Outstanding")
            _flag = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Lookup_Outstanding", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _flag
    End Function
    ''' <summary>
    ''' Same as the overload above, with an optional invoice-date window. The window is applied only
    ''' when xFromDate is not blank after trimming; xToDate is used as given.
    ''' </summary>
    Friend Function Lookup_Outstanding(ByRef dsData As DataSet, ByVal xCustNo As String, ByVal xIsTemporary As Boolean, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        _flag = False
        Try
            sqlStr = " select invnumber,invdate,(balance-paytotal) as balance, billingno " & vbNewLine & _
                    "from outstanding " & vbNewLine & _
                    "where completely = false " & vbNewLine & _
                    "and custno = " & CSQ(xCustNo) & " and istemporary = " & xIsTemporary.ToString
            If xFromDate.Trim.Length > 0 Then
                sqlStr += " and invdate between " & CSQ(xFromDate) & " and " & CSQ(xToDate)
            End If
            ' Added after the optional date clause so that ORDER BY always ends the statement.
            sqlStr += " order by invdate,invnumber "
            Fill_DataSet(dsData, "Lookup_Outstanding")
            _flag = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Lookup_Outstanding", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _flag
    End Function
    ''' <summary>
    ''' Loads only the caller-chosen invoices of the customer that are still not completed, into a
    ''' table named "Outstanding" in the caller's DataSet. xSelected_DocNo is a comma-separated list
    ''' that QuoteList rebuilds item by item.
    ''' </summary>
    Friend Function Select_Outstanding(ByRef dsData As DataSet, ByVal xCustNo As String, ByVal xSelected_DocNo As String) As Boolean
        _flag = False
        Try
            sqlStr = " select invnumber,invdate,(balance-paytotal) as balance, billingno " & vbNewLine & _
                    "from outstanding " & vbNewLine & _
                    "where completely = false " & vbNewLine & _
                    "and custno = " & CSQ(xCustNo) & " and invnumber in (" & QuoteList(xSelected_DocNo) & ") " & vbNewLine & _
                    "order by invdate,invnumber "
            Fill_DataSet(dsData, "Outstanding")
            _flag = True
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Select_Outstanding", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _flag
    End Function

    ''' <summary>
    ''' Splits xList on commas and trims each item. An item already wrapped in single quotes has
    ''' those quotes removed and each doubled quote turned back into one, so it is not quoted twice.
    ''' Each item is then passed through CSQ and the results are joined with ", ". For example,
    ''' "'A1', B2" becomes the two items A1 and B2, each passed through CSQ. Nothing is treated as
    ''' an empty list.
    ''' </summary>
    Private Function QuoteList(ByVal xList As String) As String
        Dim items As New System.Collections.Generic.List(Of String)
        For Each part As String In If(xList, "").Split(","c)
            Dim item As String = part.Trim
            If item.Length >= 2 AndAlso item.StartsWith("'") AndAlso item.EndsWith("'") Then
                item = item.Substring(1, item.Length - 2).Replace("''", "'")
            End If
            items.Add(CSQ(item))
        Next
        Return String.Join(", ", items)
    End Function

    ''' <summary>
    ''' Reads one row into rOutstanding by its two keys. If the row is found, IsRecord is True and
    ''' all fields are filled. If not, IsRecord is False, only the two key fields are set and the
    ''' other fields keep whatever the caller passed in. It returns True in both cases and False
    ''' only when an exception occurs.
    ''' </summary>
    Friend Function Get_Outstanding(ByRef rOutstanding As Outstanding.OutstandingType, ByVal xCustNo As String, ByVal xInvNumber As String) As Boolean
        Try
            sqlStr = " SELECT *  FROM Outstanding " & _
                    " WHERE CustNo = " & CSQ(xCustNo) & " AND InvNumber = " & CSQ(xInvNumber)
            Execute_Reader()
            ' Only the "ODBC" connection type (compared in upper case) reads from the reader. For
            ' any other value, no case runs, rOutstanding is left as passed in, and the method
            ' still returns True.
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read Then
                        rOutstanding.IsRecord = True
                        rOutstanding.CustNo = xCustNo
                        rOutstanding.InvNumber = xInvNumber
                        rOutstanding.InvDate = CV.String(Odbc_Dr.Item("InvDate"))
                        rOutstanding.Balance = CV.Double(Odbc_Dr.Item("Balance"))
                        rOutstanding.PayTotal = CV.Double(Odbc_Dr.Item("PayTotal"))
                        rOutstanding.Completely = CV.Short(Odbc_Dr.Item("Completely"))
                    Else
                        rOutstanding.IsRecord = False
                        rOutstanding.CustNo = xCustNo
                        rOutstanding.InvNumber = xInvNumber
                    End If
                    ' Closed inside the ODBC branch after reading; it is not closed if an
                    ' exception is thrown before this line.
                    Odbc_Dr.Close()
            End Select
            _flag = True
        Catch ex As Exception
            _flag = False
            MessageBox.Show(ex.Message, "Get_Outstanding", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _flag
    End Function

#End Region


End Class
