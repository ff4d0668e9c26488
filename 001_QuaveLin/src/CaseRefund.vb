''' <summary>
''' Reads case refund documents and returns each result as a DataTable, or Nothing after an error
''' message box: headers over a date range, optionally for one salesperson, and the detail lines of
''' one document. Statements are assembled in cmdText, which stores into the inherited sSqlCmdText
''' that Fill_DataTable uses, so each method must finish its text before filling. Header queries
''' choose MySQL or SQL Server syntax from LANRERO.DB_DRIVER and add a dd/mm/yyyy DocDate_Display
''' column. The Friend filter methods append branch or salesperson limits for users outside the
''' admin groups.
''' </summary>
Public Class CaseRefund
    Inherits Database
    ''' <summary>
    ''' Private alias for the inherited sSqlCmdText; each assignment replaces the whole statement.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Function GetCaseRefundHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            cmdText = "SELECT h.DocNo, h.DocDate, h.SalesNo, h.CustNo, c.CustName, h.VanNo, h.TotalAmount, h.DocStatus, h.RefNo"
            ' Any driver value other than the exact "MySQL ODBC" falls to the SQL Server CONVERT,
            ' where style 103 gives dd/mm/yyyy.
            If (LANRERO.DB_DRIVER = "MySQL ODBC") Then
                cmdText += " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDate_Display"
            Else
                cmdText += ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDate_Display"
            End If
            cmdText += " FROM CaseRefundHeader h INNER JOIN Customer c ON h.CustNo = c.CustNo"
            ' By document, the stored DocDate text is compared; otherwise last_modified is turned
            ' into yyyy/mm/dd text first, so both bounds must be yyyy/mm/dd strings for Between to
            ' order correctly.
            If xByDocument Then
                cmdText += " WHERE h.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                If (LANRERO.DB_DRIVER = "MySQL ODBC") Then
                    cmdText += " WHERE date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Else
                    cmdText += " WHERE CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End If
            End If

            '' FILTER SECURITY
            Filter_Security_Branch(cmdText, False, "c.")
            ' Here the branch filter uses the c. prefix, the Customer alias, and the sales filter
            ' gets no prefix, while the insurance headers use h. for both; both pass False because
            ' WHERE is already present.
            Filter_Security_Sales(cmdText, False)

            cmdText += " ORDER BY h.DocNo"

            Dim aTable As New DataTable("CaseRefundHeader")
            Me.Fill_DataTable(aTable, "CaseRefundHeader")

            Return aTable
        Catch ex As Exception
            ' Any failure, including one from the filters, returns Nothing, so callers must test
            ' for it.
            MessageBox.Show("Could not read CaseRefundHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetCaseRefundHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            cmdText = "SELECT h.DocNo, h.DocDate, h.SalesNo, h.CustNo, c.CustName, h.VanNo, h.TotalAmount, h.DocStatus, h.RefNo"
            If (LANRERO.DB_DRIVER = "MySQL ODBC") Then
                cmdText += " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDate_Display"
            Else
                cmdText += ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDate_Display"
            End If
            ' SalesNo opens the WHERE clause, so the date conditions below begin with AND, and no
            ' security filter is added in this variant.
            cmdText += " FROM CaseRefundHeader h INNER JOIN Customer c ON h.CustNo = c.CustNo WHERE h.SalesNo = " & CSQ(iSalesNo)
            If xByDocument Then
                cmdText += " AND h.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                If (LANRERO.DB_DRIVER = "MySQL ODBC") Then
                    cmdText += " AND date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Else
                    cmdText += " AND CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End If
            End If
            cmdText += " ORDER BY h.DocNo"

            Dim aTable As New DataTable("CaseRefundHeader")
            Me.Fill_DataTable(aTable, "CaseRefundHeader")

            Return aTable
        Catch ex As Exception
            MessageBox.Show("Could not read CaseRefundHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetCaseRefundDetail(ByVal iDocNo As String) As DataTable
        Try
            ' CaseQty_Display is CaseQty divided by UnitFactor, so 36 with a factor of 12 shows 3;
            ' the inner joins drop lines with an unmatched ItemCode or UnitCode, and Seq keeps the
            ' line order.
            cmdText = "SELECT d.DocNo, d.Seq, d.ItemCode, i.ItemDesc, (d.CaseQty / d.UnitFactor) As CaseQty_Display, u.UnitName, d.Price, d.Amount FROM CaseRefundDetail d INNER JOIN Item i ON d.ItemCode = i.ItemCode INNER JOIN Unit u ON d.UnitCode = u.UnitCode WHERE d.DocNo = " & CSQ(iDocNo) & " ORDER BY d.Seq"

            Dim aTable As New DataTable("CaseRefundDetail")
            Me.Fill_DataTable(aTable, "CaseRefundDetail")

            Return aTable
        Catch ex As Exception
            MessageBox.Show("Could not read CaseRefundDetail data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

#Region "Utilities"
    ''' <summary>
    ''' Adds a branch limit for non-admin groups, both through the ByRef icmdtext and as the return
    ''' value. WHERE_Condition chooses WHERE or AND, and the unprefixed BranchCode must resolve to
    ''' one column in the caller's query.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        '//-------------------------------------------
        '// Filter by UserLogin (USER = INTERNAL MODE)
        '//-------------------------------------------
        Try
            ' Trimming and lower-casing make the admin group match regardless of case or
            ' surrounding spaces.
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    '!!! DO NOTHING !!!
                Case Else
                    '// Prepare "WHERE/AND" stmt
                    If WHERE_Condition Then icmdtext += " WHERE" Else icmdtext += " AND"

                    '// Append Filter
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        icmdtext += " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        ' Without both a UserID and an EmpCode, the appended condition can never
                        ' be true, so no rows come back.
                        icmdtext += " 1 = 0"
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return icmdtext
    End Function

    Friend Function Filter_Security_Sales1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        '//-------------------------------------------
        '// Filter by UserLogin (USER = INTERNAL MODE)
        '//-------------------------------------------
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    '!!! DO NOTHING !!!
                Case Else
                    '// Prepare "WHERE/AND" stmt
                    If WHERE_Condition Then icmdtext += " WHERE" Else icmdtext += " AND"

                    '// Append Filter
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        ' Keeps rows of the user's own EmpCode and of employees who list the user
                        ' as ManagerNo, one level down only.
                        icmdtext += " SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        icmdtext += " 1 = 0"
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return icmdtext
    End Function


#End Region
End Class
