''' <summary>
''' Builds SQL text for case insurance documents, runs it through the inherited Database helpers and
''' returns the rows as DataTables, or Nothing after showing an error box. Every method writes its
''' statement into cmdText, which stores it in the inherited sSqlCmdText. Fill_DataTable and
''' Execute_NonQuery receive no command text, so the statement must be complete before they are
''' called. Header queries switch SQL dialect on LANRERO.DB_DRIVER so that both engines yield a
''' dd/mm/yyyy DocDate_Display column and yyyy/mm/dd strings for date ranges. The end-period update
''' flags insurance headers first and refund headers only after that, while the two Friend filter
''' methods append branch or salesperson limits taken from Login_Account.
''' </summary>
Public Class CaseInsurance
    Inherits Database
    ''' <summary>
    ''' Private alias for the inherited sSqlCmdText, so each assignment here replaces the statement
    ''' that the inherited helpers work on.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Function GetCaseInsuranceHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            cmdText = "SELECT h.DocNo, h.DocDate, h.SalesNo, h.CustNo, c.CustName, h.VanNo, h.TotalAmount, h.DocStatus, h.RefNo"
            ' Only the exact driver string "MySQL ODBC" selects MySQL syntax, and any other value
            ' gets the SQL Server form; both give dd/mm/yyyy, since style 103 is day/month/year.
            If (LANRERO.DB_DRIVER = "MySQL ODBC") Then
                cmdText += " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDate_Display"
            Else
                cmdText += ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDate_Display"
            End If
            cmdText += " FROM CaseInsuranceHeader h INNER JOIN Customer c ON h.CustNo = c.CustNo"
            ' True filters on the stored DocDate text; False filters on last_modified rendered as
            ' yyyy/mm/dd text (format '%Y/%m/%d' or CONVERT style 111), so iFromDate and iToDate
            ' must be yyyy/mm/dd strings for the string Between to follow date order.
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
            Filter_Security_Branch(cmdText, False, "h.")
            ' The filters come after the date clause has already opened WHERE, hence False so they
            ' add AND, and both use the h. prefix; ORDER BY has to be appended after them.
            Filter_Security_Sales(cmdText, False, "h.")

            cmdText += " ORDER BY h.DocNo"

            Dim aTable As New DataTable("CaseInsuranceHeader")
            Me.Fill_DataTable(aTable, "CaseInsuranceHeader")

            Return aTable
        Catch ex As Exception
            ' Any failure, including one raised while adding the filters, ends here and returns
            ' Nothing, so callers must check for Nothing before using the table.
            MessageBox.Show("Could not read CaseInsuranceHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetCaseInsuranceHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            cmdText = "SELECT h.DocNo, h.DocDate, h.SalesNo, h.CustNo, c.CustName, h.VanNo, h.TotalAmount, h.DocStatus, h.RefNo"
            If (LANRERO.DB_DRIVER = "MySQL ODBC") Then
                cmdText += ", date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDate_Display"
            Else
                cmdText += ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDate_Display"
            End If
            ' The salesperson condition opens WHERE here, so the date clauses below start with
            ' AND; no security filter is appended in this variant, and only iSalesNo limits the
            ' rows.
            cmdText += " FROM CaseInsuranceHeader h INNER JOIN Customer c ON h.CustNo = c.CustNo WHERE h.SalesNo = " & CSQ(iSalesNo)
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

            Dim aTable As New DataTable("CaseInsuranceHeader")
            Me.Fill_DataTable(aTable, "CaseInsuranceHeader")

            Return aTable
        Catch ex As Exception
            MessageBox.Show("Could not read CaseInsuranceHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetCaseInsuranceDetail(ByVal iDocNo As String) As DataTable
        Try
            ' CaseQty_Display divides the stored CaseQty by UnitFactor, so CaseQty 24 with
            ' UnitFactor 12 shows 2; lines come in Seq order, and the inner joins drop lines whose
            ' ItemCode or UnitCode has no match.
            cmdText = "SELECT d.DocNo, d.Seq, d.ItemCode, i.ItemDesc, (d.CaseQty / d.UnitFactor) As CaseQty_Display, u.UnitName, d.Price, d.Amount FROM CaseInsuranceDetail d INNER JOIN Item i ON d.ItemCode = i.ItemCode INNER JOIN Unit u ON d.UnitCode = u.UnitCode WHERE d.DocNo = " & CSQ(iDocNo) & " ORDER BY d.Seq"

            Dim aTable As New DataTable("CaseInsuranceDetail")
            Me.Fill_DataTable(aTable, "CaseInsuranceDetail")

            Return aTable
        Catch ex As Exception
            MessageBox.Show("Could not read CaseInsuranceDetail data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetCaseTransac(ByVal iPeriod As String) As DataTable
        Try
            ' Left(docdate,7) keeps the yyyy/mm part of a yyyy/mm/dd date, so iPeriod must use
            ' that same 7-character form; documents with status 'C' are left out, and rows are
            ' sorted by date, then by document type.
            cmdText = "SELECT * FROM Case_Insure_Refund where docstatus <> 'C' and left(docdate,7) = " & CSQ(iPeriod) & " order by docdate, doctype"

            Dim aTable As New DataTable("CaseTransac")
            Me.Fill_DataTable(aTable, "CaseTransac")

            Return aTable
        Catch ex As Exception
            MessageBox.Show("Could not read CaseTransac data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function UpdateCaseTransac_EndPeriodFlag(ByVal iPeriod As String, ByVal Flag As Short) As Short
        ' Reset before the Try so that a failed first update leaves 0 and the refund update is
        ' skipped.
        recordAffect = 0
        Try
            ' Setting last_modified to itself writes EndPeriod while leaving the modification time
            ' as it was, so flagging a period does not move documents into the last_modified
            ' searches above.
            cmdText = "UPDATE CaseInsuranceHeader SET EndPeriod = " & CStr(Flag) & ", last_modified = last_modified WHERE Left(DocDate,7)=" & CSQ(iPeriod) & " AND DocStatus <> 'C'"
            recordAffect = Me.Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not update EndPeriod Flag (CaseInsuranceHeader)!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Refund headers are flagged only when at least one insurance header of the period
        ' changed; the result is then the refund count, or still the insurance count if the second
        ' update throws.
        If (recordAffect > 0) Then
            cmdText = "UPDATE CaseRefundHeader SET EndPeriod = " & CStr(Flag) & ", last_modified = last_modified WHERE Left(DocDate,7)=" & CSQ(iPeriod) & " AND DocStatus <> 'C'"
            Try
                recordAffect = Me.Execute_NonQuery(False)
            Catch ex As Exception
                MessageBox.Show("Could not update EndPeriod Flag (CaseRefundHeader)!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        ' CShort runs outside both Try blocks, so a count above 32767 would raise an
        ' OverflowException to the caller.
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' For groups outside the admin list, appends a branch restriction, changing icmdtext by
    ''' reference and also returning it. WHERE_Condition picks WHERE for a statement that has none
    ''' and AND otherwise. BranchCode is unprefixed, so it must be unambiguous in the caller's
    ''' query.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        '//-------------------------------------------
        '// Filter by UserLogin (USER = INTERNAL MODE)
        '//-------------------------------------------
        Try
            ' Group names are compared trimmed and lower-cased, so "Admin " also skips filtering.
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
                        ' A blank UserID or EmpCode gives a condition that is never true, so the
                        ' query returns no rows instead of running unfiltered.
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
                        ' Matches the user's own EmpCode and those of employees whose ManagerNo is
                        ' the user, one level down only.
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


End Class
