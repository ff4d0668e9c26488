''' <summary>
''' Reads and flags money-transfer documents. Each document is one TransMoneyHeader row plus
''' TransMoneyDetail lines that share its DocNo. Every method first builds its SQL in the shared
''' command text through cmdText, and only then calls the inherited fill or execute routine, so the
''' text must be complete before that call. The screen reads return DataTables with dd/mm/yyyy
''' display columns, built per DB_DRIVER. The export path reads unexported headers with
''' Select_TransMoneyHeader, reads their lines, then marks the same headers with Update_ExportFlag.
''' Failures show a message box and return Nothing, False or -1 instead of throwing.
''' </summary>
Public Class TransferMoney : Inherits Database
    ''' <summary>
    ''' Private wrapper over the inherited sSqlCmdText field. Each method overwrites it with "=" on
    ''' its first SQL line and extends it with "&amp;=", so no text from an earlier call carries
    ''' into the next query.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' One header record's values, named after the TransMoneyHeader columns. DocDate and
    ''' TransferDate are strings, matching the yyyy/mm/dd text that the queries below parse.
    ''' </summary>
    Public Structure HEADER
        Friend IsRecord As Boolean

        Friend DocNo As String


        Friend DocDate As String
        Friend DocTime As String

        Friend SalesNo As String
        Friend TransferNo As String
        Friend TransferDate As String


        Friend BankCode As String
        Friend PaymentCode As String
        Friend NetTotal As Double
        Friend TransferTotal As Double
        Friend DocStatus As String
        Friend Note As String

        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend PrefixCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String

    End Structure

    ''' <summary>
    ''' One detail line. DocNo ties it to its HEADER, and Seq is the order that SelectDetail and
    ''' Select_TransMoneyDetail sort by.
    ''' </summary>
    Public Structure DETAIL
        Friend IsRecord As Boolean

        Friend DocNo As String
        Friend Seq As Integer

        Friend InvNo As String
        Friend InvDate As String
        Friend NetAmt As Double
        Friend TransferAmt As Double

        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
    End Structure

    ''' <summary>
    ''' Lists headers for a date range, taken either from the document date or from the date part of
    ''' last_modified. It then narrows them with the branch and sales security filters.
    ''' </summary>
    Public Function SelectHeader(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            cmdText = " SELECT h.DocNo, h.DocDate, h.DocTime"
            cmdText &= ", h.SalesNo, h.TransferNo, h.TransferDate"
            cmdText &= ", h.BankCode, h.NetTotal, h.TransferTotal, h.DocStatus"
            cmdText &= ", h.last_modified, h.Note, h.PaymentCode"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    ' Dates are stored as yyyy/mm/dd text; this reparses them and emits
                    ' dd/mm/yyyy, so a stored value with month 03 and day 15 comes back as 15/03
                    ' followed by the year.
                    cmdText &= " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDate_Display"
                    ' A blank TransferDate is passed through as '' rather than parsed, so the
                    ' display column stays blank when no transfer date is stored.
                    cmdText &= " , (CASE TransferDate WHEN '' then '' ELSE date_format(STR_TO_DATE(TransferDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS TransferDate_Display"
                Case Else
                    ' Style 103 is the dd/mm/yyyy output of SQL Server CONVERT, the same display
                    ' format as the MySQL branch.
                    cmdText &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DocDate_Display"
                    cmdText &= ", (CASE TransferDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(TransferDate AS DATETIME), 103) END ) AS TransferDate_Display"
            End Select

            cmdText &= " FROM TransMoneyHeader h"
            If xByDocument = True Then
                ' The bounds are compared as strings with the stored yyyy/mm/dd text, so they must
                ' use that format. Between includes both ends, and the order is correct only if
                ' the values are zero-padded.
                cmdText &= " WHERE h.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        ' The timestamp is cut to its yyyy/mm/dd date, so a change made at any
                        ' time on iToDate still falls inside the range.
                        cmdText &= " WHERE date_format(last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        ' Style 111 gives yyyy/mm/dd, matching the MySQL branch and the format of
                        ' the bounds.
                        cmdText &= " WHERE CONVERT(VARCHAR(10), last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select

            End If

            ' Both filters run while the text still ends in the WHERE clause and before ORDER BY
            ' is added, so anything they append becomes part of the condition.
            Filter_Security_Branch(cmdText, False)
            Filter_Security_Sales(cmdText, False)

            cmdText &= " ORDER BY h.DocNo"

            Dim dtData As New DataTable("TransMoneyHeader")
            ' No SQL is passed here, so the query must already be complete in cmdText.
            Fill_DataTable(dtData, "TransMoneyHeader")
            SelectHeader = dtData
        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyHeader data!" & vbNewLine & ex.Message, "SelectHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SelectHeader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same listing, restricted to one trimmed SalesNo. Unlike the other overload, it applies no
    ''' security filter. A null iSalesNo makes Trim throw, which ends in the error message and
    ''' Nothing.
    ''' </summary>
    Public Function SelectHeader(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            cmdText = " SELECT h.DocNo, h.DocDate, h.DocTime"
            cmdText &= ", h.SalesNo, h.TransferNo, h.TransferDate"
            cmdText &= ", h.BankCode, h.PaymentCode, h.NetTotal, h.TransferTotal, h.DocStatus"
            cmdText &= ", h.last_modified, h.Note"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText &= " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDate_Display"
                    cmdText &= " , (CASE TransferDate WHEN '' then '' ELSE date_format(STR_TO_DATE(TransferDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS TransferDate_Display"
                Case Else
                    cmdText &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DocDate_Display"
                    cmdText &= ", (CASE TransferDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(TransferDate AS DATETIME), 103) END ) AS TransferDate_Display"
            End Select

            cmdText &= " FROM TransMoneyHeader h"

            cmdText &= " WHERE h.Salesno = " & CSQ(iSalesNo.Trim)
            If xByDocument = True Then
                cmdText &= " AND h.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        ' A WHERE already exists for SalesNo, so the date condition joins it with
                        ' AND.
                        cmdText &= " AND date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        cmdText &= " AND CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If

            cmdText &= " ORDER BY h.DocNo"

            Dim dtData As New DataTable("TransMoneyHeader")
            Fill_DataTable(dtData, "TransMoneyHeader")
            SelectHeader = dtData
        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyHeader data!" & vbNewLine & ex.Message, "SelectHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SelectHeader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns one document's lines with a dd/mm/yyyy InvDate_Display column. A null iDocNo throws
    ''' on Trim, is reported, and gives Nothing.
    ''' </summary>
    Public Function SelectDetail(ByVal iDocNo As String) As DataTable
        Try
            cmdText = " SELECT d.DocNo, d.Seq, d.InvNo, d.InvDate"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText &= " , date_format(STR_TO_DATE(InvDate,'%Y/%m/%d'),'%d/%m/%Y') AS InvDate_Display"
                Case Else
                    cmdText &= ", CONVERT(VARCHAR(10), CAST(InvDate AS DATETIME), 103) AS InvDate_Display"
            End Select
            cmdText &= ", d.NetAmt, d.TransferAmt"
            cmdText &= " FROM TransMoneyDetail d"
            cmdText &= " WHERE d.DocNo = " & CSQ(iDocNo.Trim)
            ' DocNo is fixed by the WHERE, so the rows come out in Seq order.
            cmdText &= " ORDER BY d.DocNo,d.Seq"

            Dim dtData As New DataTable("TransMoneyDetail")
            Fill_DataTable(dtData, "TransMoneyDetail")
            SelectDetail = dtData
        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyDetail data!" & vbNewLine & ex.Message, "SelectDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SelectDetail = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills the TransMoneyHeader table of dsData with the headers of one DocStatus and returns
    ''' that same DataSet. With iModifiedOnly set, only rows whose Export is 0 or NULL are read, the
    ''' same condition Update_ExportFlag checks.
    ''' </summary>
    Friend Function Select_TransMoneyHeader(ByRef dsData As DataSet, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            cmdText = " SELECT DocNo,DocDate,DocTime,SalesNo,TransferNo,TransferDate,BankCode,PaymentCode,NetTotal,TransferTotal,DocStatus,Note"
            cmdText &= " FROM TransMoneyHeader"
            cmdText &= " WHERE DocStatus = " & CSQ(iDocStatus)
            If iModifiedOnly Then cmdText &= " AND (Export = 0 Or Export IS NULL)"
            cmdText &= " ORDER BY DocNo"

            Fill_DataSet(dsData, "TransMoneyHeader")
            Select_TransMoneyHeader = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyHeader data!" & vbNewLine & ex.Message, "Select_TransMoneyHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_TransMoneyHeader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads one document's lines into the caller's DataSet without display columns. iDocNo is not
    ''' trimmed, so DocNo values taken from header rows match as stored.
    ''' </summary>
    Friend Function Select_TransMoneyDetail(ByRef dsData As DataSet, ByVal iDocNo As String) As DataSet
        Try
            cmdText = " SELECT d.DocNo, d.Seq, d.InvNo, d.InvDate, d.NetAmt, d.TransferAmt"
            cmdText &= " FROM TransMoneyDetail d"
            cmdText &= " WHERE d.DocNo = " & CSQ(iDocNo)
            cmdText &= " ORDER BY d.Seq"

            Fill_DataSet(dsData, "TransMoneyDetail")
            Select_TransMoneyDetail = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyDetail data!" & vbNewLine & ex.Message, "Select_TransMoneyDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_TransMoneyDetail = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs one parameterised UPDATE per header row. If dsData has no TransMoneyHeader table,
    ''' Tables returns Nothing, the loop throws, and the method reports the error and returns False.
    ''' </summary>
    Friend Function Update_ExportFlag(ByVal dsData As DataSet, ByVal iExport As Short) As Boolean
        Try
            ' Assigning last_modified to itself keeps its stored value, so marking a document
            ' exported does not move it into a different last_modified range in SelectHeader.
            cmdText = " UPDATE TransMoneyHeader SET Export = " & iExport & ", last_modified = last_modified WHERE DocNo = ? AND (Export = 0 OR Export IS NULL)"
            ' Marks only the rows Select_TransMoneyHeader read into dsData. Returns True even when
            ' no row matched. Rows already flagged keep their Export value.
            For Each Row As DataRow In dsData.Tables("TransMoneyHeader").Rows
                Set_Parameters(Row("DocNo"))
                ' recordAffect is overwritten on each pass, so afterwards it holds only the last
                ' row's count.
                recordAffect = Execute_NonQuery(False)
            Next
            Set_Parameters()

            Update_ExportFlag = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbNewLine & ex.Message, "Update_ExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Update_ExportFlag = False
        End Try
    End Function

    ''' <summary>
    ''' Single-document form of the flag update. Like the DataSet form, it skips a header whose
    ''' Export is already nonzero and still returns True when nothing changed.
    ''' </summary>
    Friend Function Update_ExportFlag(ByVal iDocNo As String, ByVal iExport As Short) As Boolean
        Try
            cmdText = " UPDATE TransMoneyHeader SET Export = " & iExport & ", last_modified = last_modified WHERE DocNo = " & CSQ(iDocNo) & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)

            Update_ExportFlag = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbNewLine & ex.Message, "Update_ExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Update_ExportFlag = False
        End Try
    End Function

    ''' <summary>
    ''' Sets Export on every header dated within the range, whatever its current value, so it can
    ''' also reset flags. For example, iExport 0 makes those documents readable again with
    ''' iModifiedOnly. Returns the affected-row count, or -1 after an error.
    ''' </summary>
    Friend Function Update_Export_TransMoneyHeader(ByVal iFromDate As String, ByVal iToDate As String, ByVal iExport As Short) As Short
        Try
            cmdText = " UPDATE TransMoneyHeader SET Export = " & iExport & ", last_modified = last_modified WHERE DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = -1
            MessageBox.Show("Could not update Export Flag!" & vbNewLine & ex.Message, "Update_Export_TransMoneyHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Update_Export_TransMoneyHeader = recordAffect
    End Function

    ''' <summary>
    ''' Appends a branch condition for groups outside the listed ones and returns the same text it
    ''' changed through ByRef. WHERE_Condition True starts a WHERE clause; False joins an existing
    ''' one with AND.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            ' Group names are compared lower-cased and trimmed; these groups get no condition at
            ' all.
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If WHERE_Condition = True Then
                        icmdtext &= " WHERE"
                    Else
                        icmdtext &= " AND"
                    End If

                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        ' Limits rows to branches listed for the logged-in employee in
                        ' EmpOfBranch, so an employee with no listed branch sees nothing.
                        icmdtext &= " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        ' Without both a user ID and an employee code, the condition is always
                        ' false, so the query returns no rows rather than all rows.
                        icmdtext &= " 1 = 0"
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Filter_Security_Branch1 = icmdtext
    End Function

    ''' <summary>
    ''' Same pattern as the branch filter, but it restricts SalesNo instead.
    ''' </summary>
    Friend Function Filter_Security_Sales1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If WHERE_Condition = True Then
                        icmdtext &= " WHERE"
                    Else
                        icmdtext &= " AND"
                    End If

                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        ' Allows the employee's own documents plus those of employees whose
                        ' ManagerNo is this employee. It reaches only one level down.
                        icmdtext &= " SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        icmdtext &= " 1 = 0"
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Filter_Security_Sales1 = icmdtext
    End Function


End Class
